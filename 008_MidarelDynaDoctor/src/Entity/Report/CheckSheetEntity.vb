' A check sheet, identified by a key made of type and system number, with a display name and its
' check items. Items is read-only, but the collection inside can be filled, which is how Clone and
' XmlSerializer populate it. Sheets order by Identifier only. Equality and hashing also include
' Name and the items, which compare regardless of order.
Imports System.ComponentModel
Imports System.Xml.Serialization
Namespace Entity.Report
''' <summary>
''' チェックシートエンティティクラス
''' </summary>
Public Class CheckSheetEntity
    Implements ICloneable, IComparable, IComparable(Of CheckSheetEntity), IEquatable(Of CheckSheetEntity)

    ''' <summary>
    ''' The collection is created with the entity, so Items is never Nothing, and callers add to it
    ''' instead of replacing it.
    ''' </summary>
    Private _items As New CheckItemCollection

#Region " Properties "
    ''' <summary>キー（種類＋系統No）</summary>
    <DefaultValue("")>
    Public Property Identifier As String = String.Empty
    ''' <summary>名称</summary>
    <DefaultValue("")>
    Public Property Name As String = String.Empty
    ''' <summary>チェック項目コレクション</summary>
    <XmlArrayItem(GetType(CheckItemEntity))>
    Public ReadOnly Property Items As CheckItemCollection
        Get
            ' Having no setter means deserialization and copying must add to this same instance.
            Return _items
        End Get
    End Property
#End Region

#Region " ICloneable "
    Public Shadows Function Clone() As CheckSheetEntity
        Return DirectCast(ICloneable_Clone(), CheckSheetEntity)
    End Function

    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        ' Only Identifier and Name are set in the initializer, because Items cannot be assigned.
        Dim copy As New CheckSheetEntity With
            {
                .Identifier = _Identifier,
                .Name = _Name
            }
        ' The items are cloned first and then added, so the copy's items are separate objects from
        ' this sheet's items.
        copy.Items.AddRange(_items.Clone())

        Return copy
    End Function
#End Region

#Region " IComparable "
    Public Function CompareTo(obj As Object) As Integer Implements System.IComparable.CompareTo
        If Not TypeOf obj Is CheckSheetEntity Then
            Throw New ArgumentException("obj")
        End If

        Return CompareTo(DirectCast(obj, CheckSheetEntity))
    End Function

    Public Function CompareTo(other As CheckSheetEntity) As Integer Implements IComparable(Of CheckSheetEntity).CompareTo
        If other Is Nothing Then
            Throw New ArgumentNullException("other")
        End If
        ' Name and items do not affect ordering. Sheets with the same Identifier compare as 0.
        Dim result As Integer = Identifier.CompareTo(other.Identifier)

        Return result
    End Function
#End Region

#Region " IEquatable "
    Public Overrides Function Equals(obj As Object) As Boolean
        If Not TypeOf obj Is CheckSheetEntity Then
            Return False
        End If

        Return Equals(DirectCast(obj, CheckSheetEntity))
    End Function

    Public Overloads Function Equals(other As CheckSheetEntity) As Boolean Implements IEquatable(Of CheckSheetEntity).Equals
        If other Is Nothing Then
            Return False
        End If

        ' Items compare through CheckItemCollection.Equals, so the same items in a different order
        ' still count as equal.
        Return _
            _Identifier.Equals(other._Identifier) And
            _Name.Equals(other._Name) And
            _items.Equals(other._items)
    End Function
#End Region

#Region " Method "
    Public Overrides Function GetHashCode() As Integer
        ' The items part is the collection's order-independent XOR hash, which keeps this hash
        ' consistent with Equals.
        Return _Identifier.GetHashCode() Xor
               _Name.GetHashCode() Xor
               _items.GetHashCode()
    End Function
#End Region

End Class
End Namespace
