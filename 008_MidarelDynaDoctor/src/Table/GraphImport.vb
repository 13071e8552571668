' Defines a record keyed by report number, display type, graph section text and graph item number.
' Ordering compares those four fields in that order, and equality and hashing use the same four
' fields. The = and <> operators delegate to the typed Equals.
Namespace Table

    Public Class GraphImport : Inherits AbstractRecord(Of GraphImport)

        Implements IComparable, IComparable(Of GraphImport), IEquatable(Of GraphImport)

#Region "プロパティ"

        Public Property ReportNo As Integer

        Public Property DisplayType As Integer

        Public Property GraphSection As String

        Public Property GraphItemNo As Integer

#End Region

#Region "コンストラクタ"

        Public Sub New()
            MyBase.New()

            ' Only GraphSection needs a start value, because the integers default to 0. The empty
            ' string lets CompareTo, Equals and GetHashCode call instance methods on it.
            GraphSection = String.Empty
        End Sub

#End Region

#Region "IComparable"

        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            If Not TypeOf obj Is GraphImport Then Throw New ArgumentException("obj")

            Return Me.CompareTo(CType(obj, GraphImport))
        End Function

        Public Function CompareTo(other As GraphImport) As Integer Implements IComparable(Of GraphImport).CompareTo
            If other Is Nothing Then Throw New ArgumentNullException("other")

            ' For example, (2, 1, "A", 9) against (2, 1, "B", 0) ties on ReportNo and DisplayType,
            ' so the section text decides and GraphItemNo is not reached.
            Dim result As Integer = Me.ReportNo.CompareTo(other.ReportNo)
            If result = 0 Then
                result = Me.DisplayType.CompareTo(other.DisplayType)
            End If
            If result = 0 Then
                ' String.CompareTo is culture-sensitive, while Equals below compares ordinally, so
                ' the two can judge some pairs of section texts differently.
                result = Me.GraphSection.CompareTo(other.GraphSection)
            End If
            If result = 0 Then
                result = Me.GraphItemNo.CompareTo(other.GraphItemNo)
            End If

            Return result
        End Function

#End Region

#Region "IEquatable"

        Public Overrides Function Equals(obj As Object) As Boolean
            If Not TypeOf obj Is GraphImport Then Return False
            Return Me.Equals(CType(obj, GraphImport))
        End Function

        Public Overloads Function Equals(other As GraphImport) As Boolean Implements IEquatable(Of GraphImport).Equals
            If other Is Nothing Then Return False

            Return _
                Me.ReportNo.Equals(other.ReportNo) And
                Me.DisplayType.Equals(other.DisplayType) And
                Me.GraphSection.Equals(other.GraphSection) And
                Me.GraphItemNo.Equals(other.GraphItemNo)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return _
                Me.ReportNo.GetHashCode Xor
                Me.DisplayType.GetHashCode Xor
                Me.GraphSection.GetHashCode Xor
                Me.GraphItemNo.GetHashCode
        End Function

        ''' <summary>
        ''' A Nothing left operand equals only Nothing. Otherwise the typed Equals decides, and it
        ''' returns False for a Nothing right operand.
        ''' </summary>
        Public Shared Operator =(x As GraphImport, y As GraphImport) As Boolean
            If x Is Nothing Then Return y Is Nothing

            Return x.Equals(y)
        End Operator

        Public Shared Operator <>(x As GraphImport, y As GraphImport) As Boolean
            Return Not x = y
        End Operator

#End Region

    End Class

End Namespace
