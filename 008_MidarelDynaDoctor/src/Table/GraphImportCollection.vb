' Wraps a generic collection of GraphImport records. It adds lookup by display type and section,
' equality through the base HasSameItems, an XOR hash that ignores element order, and a clone
' built from each element's own Clone.
Imports VALRIVIA.Framework.Collections

Namespace Table

    Public Class GraphImportCollection : Inherits GenericCollection(Of GraphImport)
        Implements ICloneable, IEquatable(Of GraphImportCollection)

#Region "コンストラクタ"

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(collection As IEnumerable(Of GraphImport))
            MyBase.New(collection)
        End Sub

#End Region

        ''' <summary>
        ''' Returns the first record in enumeration order that matches both values, or Nothing.
        ''' ReportNo and GraphItemNo are ignored, so a record that differs only in those can be
        ''' hidden by an earlier one. VB's string = treats Nothing and empty text as equal, so
        ''' passing Nothing as the section finds a record whose section is empty.
        ''' </summary>
        Public Function GetEntity(displayType As Integer, section As String) As GraphImport
            For Each entity As GraphImport In Me
                If entity.DisplayType = displayType AndAlso entity.GraphSection = section Then Return entity
            Next

            Return Nothing
        End Function

#Region "IEquatable"

        Public Overrides Function Equals(obj As Object) As Boolean
            If Not TypeOf obj Is GraphImportCollection Then Return False
            Return Me.Equals(CType(obj, GraphImportCollection))
        End Function

        Public Overloads Function Equals(other As GraphImportCollection) As Boolean Implements IEquatable(Of GraphImportCollection).Equals
            If other Is Nothing Then Return False
            Return Me.HasSameItems(other)
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' Starting at 0 means an empty collection hashes to 0, and XOR makes the result
            ' independent of element order.
            Dim result As Integer = 0

            For Each entity As GraphImport In Me
                result = result Xor entity.GetHashCode
            Next

            Return result
        End Function

#End Region

#Region "ICloneable"

        Public Shadows Function Clone() As GraphImportCollection
            Return DirectCast(CloneableClone(), GraphImportCollection)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            Dim result As New GraphImportCollection

            For Each entity As GraphImport In Me
                ' Each copy comes from the element's own Clone and is added in the source order.
                result.Add(entity.Clone)
            Next

            Return result
        End Function

#End Region

    End Class

End Namespace
