' String helpers that step a trailing number up or down, escape a few URL-reserved characters and
' strip line breaks.
Imports VALRIVIA.Framework.Util

Public Module StringExtensions
    <Runtime.CompilerServices.Extension()> _
    Public Function Increment(value As String) As String
        Return StringUtils.IncrementString(value)
    End Function
    <Runtime.CompilerServices.Extension()> _
    Public Function Decrement(value As String) As String
        ' A Nothing or empty string becomes "1".
        If String.IsNullOrEmpty(value) Then
            Return "1"
        End If

        Dim numString As String = String.Empty
        ' Collects the trailing run of numeric characters, scanning backwards until the first
        ' non-numeric one.
        For i = value.Length - 1 To 0 Step -1
            Dim c = value.Substring(i, 1)
            If Not NumberUtils.IsNumeric(c) Then
                Exit For
            End If
            numString = c & numString
        Next

        ' When there is no numeric tail, "1" is appended, and a tail of zero, such as "A00", comes
        ' back unchanged.
        If Not NumberUtils.IsNumeric(numString) Then
            Return value & "1"
        ElseIf 0 >= Integer.Parse(numString) Then
            Return value.Substring(0, value.Length - numString.Length) & numString
        End If

        Dim ary As New List(Of Integer)
        ' Each character's code minus that of '0' gives its digit, and Insert(0) stores the digits
        ' least significant first.
        For Each c As Char In numString.ToCharArray()
            Dim i As Integer = Convert.ToByte(c) - Convert.ToByte("0"c)
            ary.Insert(0, i)
        Next

        Dim c1 = False
        ' Subtracts 1 from the lowest digit and borrows upward while a digit goes negative. "A10"
        ' gives [0,1], then [9,0], which reads "A09", and "100" gives "099", so the digit count
        ' stays the same.
        For i As Integer = 0 To ary.Count - 1
            Dim n = ary(i)
            If Not c1 Then
                n -= 1
            End If

            If n < 0 Then
                ary(i) = 10 + n
                If ary.Count > i + 1 Then
                    ary(i + 1) -= 1
                    c1 = True
                Else
                    ary.Add(1)
                End If
            Else
                ary(i) = n
                Exit For
            End If
        Next
        ary.Reverse()

        Dim s As String = String.Empty
        For i As Integer = 0 To ary.Count - 1
            s &= ary.Item(i).ToString
        Next

        Return value.Substring(0, value.Length - numString.Length) & s
    End Function

    <Runtime.CompilerServices.Extension()> _
    Public Function URLEncode(value As String) As String
        ' "%" is replaced first, so the percent signs added by the later escapes are not escaped
        ' again.
        Return value.Replace("%", "%25").Replace("=", "%3D").Replace("?", "%3F").Replace("&", "%26").Replace("""", "%22").Replace("#", "%23").Replace(Environment.NewLine, "%0D%0A")
    End Function

    <Runtime.CompilerServices.Extension()> _
    Public Function RemoveNewLines(value As String) As String
        Return value.Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, "")
    End Function
End Module ' StringExtensions
