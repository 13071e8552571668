' Builds column header captions by adding a unit in parentheses, and by adding or removing the "
' (*)" marker for required fields.
Namespace Sheets
Public Class SheetHeaderHelper
    Private Const RequiredFieldsSuffix As String = "(*)"

    ''' <summary>
    ''' 指定された初期テキスト及び単位テキストに単位テキストを付加する
    ''' </summary>
    Public Function GetTextWithUnit(ByVal baseText As String, ByVal unit As String) As String
        Return GetTextWithUnit(baseText, unit, "{0}({1})")
    End Function

    ''' <summary>
    ''' 指定された初期テキスト及び単位テキストを、指定した書式形式で結合する。
    ''' </summary>
    Public Function GetTextWithUnit(ByVal baseText As String, ByVal unit As String, ByVal format As String) As String

        Dim header As String = baseText
        ' Everything from the last "(" on is treated as an old unit and dropped: "Speed(km/h)"
        ' with unit "rpm" gives "Speed(rpm)". The check only needs both parentheses to appear
        ' somewhere, and a required marker is cut off the same way.
        If (baseText.Contains("(") AndAlso baseText.Contains(")")) Then
            Dim index As Integer = baseText.LastIndexOf("("c)
            header = baseText.Substring(0, index)
        End If

        If (String.IsNullOrEmpty(unit)) Then
            Return header
        Else
            Return String.Format(format, header, unit)
        End If

    End Function

    ''' <summary>
    ''' ヘッダー文末が必須項目を表す文字列で終わっていない場合、
    ''' 必須項目を表す文字列を追加したものを返します。
    ''' </summary>
    Public Function AddRequiredFieldsSuffix(ByVal baseText As String) As String
        If (baseText Is Nothing) Then
            Throw New ArgumentNullException("baseText")
        End If

        If (baseText.EndsWith(RequiredFieldsSuffix)) Then
            Return baseText
        End If

        ' "Name" becomes "Name (*)". Text that already ends in "(*)" is returned unchanged, so
        ' repeated calls still leave only one marker.
        Return baseText + " " & RequiredFieldsSuffix

    End Function

    Public Function RemoveRequiredFieldsSuffix(ByVal baseText As String) As String

        If (baseText Is Nothing) Then
            Throw New ArgumentNullException("baseText")
        End If
        If (Not baseText.EndsWith(RequiredFieldsSuffix)) Then
            Return baseText
        End If
        Dim suffixIndex As Integer = baseText.LastIndexOf(RequiredFieldsSuffix)
        ' "Name (*)" is cut at the marker and trailing spaces are trimmed, giving "Name".
        Return baseText.Substring(0, suffixIndex).TrimEnd()

    End Function

End Class
End Namespace
