' Describes worksheet cells by sheet, column, row and name, each holding a nested list of linked
' cells, in a form XmlSerializer can read and write. The collection finds entries by binary search
' over the cells' ordering, which ranks by column and then row. Equality also compares sheet, name
' and the linked list.
Imports System.Xml.Serialization

Namespace Entity
    <XmlInclude(GetType(StatusCellEntity))>
    Public Class StatusCellCollection
        Inherits VALRIVIA.Framework.Collections.GenericCollection(Of StatusCellEntity)

        ''' <summary>
        ''' Searches for a probe entity that carries only the coordinates, and a negative index
        ''' returns Nothing. The ordering ignores Sheet, so the sheet argument takes no part in
        ''' finding the entry.
        ''' </summary>
        Public Function GetEntity(sheet As String, column As Integer, row As Integer) As StatusCellEntity
            Dim index = Me.BinarySearch(New StatusCellEntity(sheet, column, row))
            If index < 0 Then
                Return Nothing
            Else
                Return Me.Item(index)
            End If
        End Function
    End Class

    Public Class StatusCellEntity
        Inherits VALRIVIA.Framework.AbstractEntity
        Implements IComparable
        Implements IComparable(Of StatusCellEntity)
        Implements IEquatable(Of StatusCellEntity)

        Private ReadOnly _enabledLink As StatusCellCollection = New StatusCellCollection

        Public Property Sheet As String = String.Empty
        Public Property Column As Integer = 0
        Public Property Row As Integer = 0
        Public Property Name As String

        ''' <summary>
        ''' Serialized as repeated Link elements. The property has no setter, so it always exposes
        ''' the collection created with the instance.
        ''' </summary>
        <XmlArrayItem("Link", GetType(StatusCellEntity))>
        Public ReadOnly Property EnabledLink As StatusCellCollection
            Get
                Return Me._enabledLink
            End Get
        End Property

        ''' <summary>
        ''' XmlSerializer needs this parameterless constructor to create instances.
        ''' </summary>
        Public Sub New()

        End Sub

        Public Sub New(ByVal sheet As String, ByVal column As Integer, ByVal row As Integer)
            Me._Sheet = sheet
            Me._Column = column
            Me._Row = row
        End Sub

        ''' <summary>
        ''' Throws ArgumentException when obj is Nothing or is not a StatusCellEntity, rather than
        ''' ordering it.
        ''' </summary>
        Public Overloads Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            Dim other As StatusCellEntity = TryCast(obj, StatusCellEntity)
            If Equals(other, Nothing) Then Throw New ArgumentException("obj")
            Return Me.CompareTo(other)
        End Function

        ''' <summary>
        ''' Column decides first and Row breaks ties, so (column 2, row 9) sorts before (column 3,
        ''' row 1).
        ''' </summary>
        Public Overloads Function CompareTo(other As StatusCellEntity) As Integer Implements IComparable(Of StatusCellEntity).CompareTo
            If Equals(other, Nothing) Then Throw New ArgumentNullException("other")
            Dim ret As Integer = Me.Column.CompareTo(other.Column)
            If ret = 0 Then ret = Me.Row.CompareTo(other.Row)
            Return ret
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim other As StatusCellEntity = TryCast(obj, StatusCellEntity)
            If Equals(other, Nothing) Then Return False Else Return Equals(other)
        End Function

        Public Overloads Function Equals(other As StatusCellEntity) As Boolean Implements IEquatable(Of StatusCellEntity).Equals
            If Equals(other, Nothing) Then
                Return False
            Else
                ' Name goes through the shared String.Equals, so a Nothing name compares without
                ' throwing.
                Return Me.Sheet.Equals(other.Sheet) And Me.Column.Equals(other.Column) And Me.Row.Equals(other.Row) And String.Equals(Me.Name, other.Name) And Me.EnabledLink.Equals(other.EnabledLink)
            End If
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' If() puts an empty string in place of a Nothing name before hashing.
            Return Me.Sheet.GetHashCode Xor Me.Column.GetHashCode Xor Me.Row.GetHashCode Xor If(Me.Name, String.Empty).GetHashCode Xor Me.EnabledLink.GetHashCode
        End Function

        Public Shared Operator =(x As StatusCellEntity, y As StatusCellEntity) As Boolean
            If Equals(x, Nothing) Then Return Equals(y, Nothing)
            Return x.Equals(y)
        End Operator

        Public Shared Operator <>(x As StatusCellEntity, y As StatusCellEntity) As Boolean
            Return (Not (x = y))
        End Operator
    End Class
End Namespace
