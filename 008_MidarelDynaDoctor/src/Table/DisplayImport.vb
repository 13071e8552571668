' Defines a small record keyed by report number, display type and data index. Ordering and
' equality use exactly those three values, so CompareTo returns 0 exactly when Equals is True. The
' = and <> operators delegate to the typed Equals and handle Nothing on the left.
Namespace Table

    Public Class DisplayImport : Inherits AbstractRecord(Of DisplayImport)

        Implements IComparable, IComparable(Of DisplayImport), IEquatable(Of DisplayImport)

#Region "プロパティ"

        Public Property ReportNo As Integer

        Public Property DisplayType As Integer

        Public Property DataIndex As Integer

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' A new record starts with ReportNo 0 and with DisplayType and DataIndex at -1. Because
        ''' the comparison is signed, the -1 values sort before any non-negative value.
        ''' </summary>
        Public Sub New()
            MyBase.New()

            DisplayType = -1
            DataIndex = -1
        End Sub

#End Region

#Region "IComparable"

        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            If Not TypeOf obj Is DisplayImport Then Throw New ArgumentException("obj")

            Return Me.CompareTo(CType(obj, DisplayImport))
        End Function

        Public Function CompareTo(other As DisplayImport) As Integer Implements IComparable(Of DisplayImport).CompareTo
            If other Is Nothing Then Throw New ArgumentNullException("other")

            ' Compares field by field and moves to the next field only on a tie. For example, (1,
            ' 2, 5) against (1, 3, 0) ties on ReportNo, then 2 < 3 gives a negative result, and
            ' DataIndex is never consulted.
            Dim result As Integer = Me.ReportNo.CompareTo(other.ReportNo)
            If result = 0 Then
                result = Me.DisplayType.CompareTo(other.DisplayType)
            End If
            If result = 0 Then
                result = Me.DataIndex.CompareTo(other.DataIndex)
            End If

            Return result


        End Function

#End Region

#Region "IEquatable"

        Public Overrides Function Equals(obj As Object) As Boolean
            If Not TypeOf obj Is DisplayImport Then Return False
            Return Me.Equals(CType(obj, DisplayImport))
        End Function

        Public Overloads Function Equals(other As DisplayImport) As Boolean Implements IEquatable(Of DisplayImport).Equals
            If other Is Nothing Then Return False

            Return _
                Me.ReportNo.Equals(other.ReportNo) And
                Me.DisplayType.Equals(other.DisplayType) And
                Me.DataIndex.Equals(other.DataIndex)
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' Int32.GetHashCode returns the value itself, so (1, 1, 0) hashes to 1 Xor 1 Xor 0 =
            ' 0, the same as (0, 0, 0). Colliding hashes like these still work correctly with
            ' Equals.
            Return _
                Me.ReportNo.GetHashCode Xor
                Me.DisplayType.GetHashCode Xor
                Me.DataIndex.GetHashCode
        End Function

        Public Shared Operator =(x As DisplayImport, y As DisplayImport) As Boolean
            If x Is Nothing Then Return y Is Nothing

            Return x.Equals(y)
        End Operator

        Public Shared Operator <>(x As DisplayImport, y As DisplayImport) As Boolean
            Return Not x = y
        End Operator

#End Region

    End Class

End Namespace
