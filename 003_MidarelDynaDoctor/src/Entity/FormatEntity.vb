Imports System.Xml.Serialization

Namespace Entity
    ''' <summary>
    ''' テンプレートの書式一つ分を表します。並び順は領域、列の順で決まります。
    ''' </summary>
    Public Class FormatEntity
        Implements ICloneable
        Implements IComparable
        Implements IComparable(Of FormatEntity)

        Public Sub New()
            ' The default is the Header area with a Nothing column, which String.CompareOrdinal
            ' ranks before any other column in the same area.
            Me.New(FormatArea.Header, Nothing)
        End Sub

        Public Sub New(area As FormatArea, column As String)
            Me.Area = area
            Me.Column = column
            Me.Value = String.Empty
            ' SubValue starts as an empty list, so Clone can copy it without a Nothing check; Type
            ' is left Nothing.
            Me.SubValue = New List(Of String)
        End Sub

        Public Property Area As FormatArea
        Public Property Column As String
        ''' <summary>データ型（boolean, integer, double, string など）</summary>
        Public Property Type As String
        Public Property Value As String
        <XmlArrayItem("Value")>
        Public Property SubValue As List(Of String)

        Public Function Clone() As FormatEntity
            Return DirectCast(Me.CloneableClone, FormatEntity)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            ' The flat copy takes over Area, Column, Type and Value, which are an enum and
            ' immutable strings; only the list needs its own copy below.
            Dim ret As FormatEntity = DirectCast(Me.MemberwiseClone, FormatEntity)
            ' Without a new list both objects would share SubValue, so adding to one would change
            ' the other.
            ret.SubValue = New List(Of String)(Me.SubValue)
            Return ret
        End Function

        Public Overloads Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            ' Any other type makes DirectCast throw InvalidCastException; Nothing reaches the
            ' typed overload and throws ArgumentNullException.
            Return Me.CompareTo(DirectCast(obj, FormatEntity))
        End Function

        Public Overloads Function CompareTo(other As FormatEntity) As Integer Implements IComparable(Of FormatEntity).CompareTo
            If other Is Nothing Then Throw New ArgumentNullException("other")
            ' Area decides first by its enum value; only within one area does Column, compared
            ' ordinally, break the tie, so in the same area column "B" sorts before "a".
            Dim result As Integer = Me.Area.CompareTo(other.Area)
            If result <> 0 Then Return result
            Return String.CompareOrdinal(Me.Column, other.Column)
        End Function
    End Class
End Namespace
