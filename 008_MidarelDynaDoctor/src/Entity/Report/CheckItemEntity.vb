' Describes one check item on a report: where its value is copied from on the sequential graph,
' where it is written on the check sheet, and its display settings. The DefaultValue attributes
' match the initial values, and XmlSerializer omits any member equal to its DefaultValue. If an
' attribute and its initializer disagree, an omitted member is restored to the wrong value.
' Ordering uses Type and then Name, while equality and hashing cover all ten properties.
Imports System.ComponentModel
Namespace Entity.Report
''' <summary>
''' チェック項目エンティティクラス
''' </summary>
Public Class CheckItemEntity
    Implements ICloneable, IComparable, IComparable(Of CheckItemEntity), IEquatable(Of CheckItemEntity)

#Region " Properties "
    ''' <summary>種類</summary>
    <DefaultValue("")>
    Public Property Type As String = String.Empty
    ''' <summary>項目</summary>
    <DefaultValue("")>
    Public Property Name As String = String.Empty
    ''' <summary>系統No</summary>
    <DefaultValue(0)>
    Public Property UnitNo As Integer = 0
    ''' <summary>項目No</summary>
    <DefaultValue(-1)>
    Public Property ItemNo As Integer = -1
    ''' <summary>項目の並び順（１から始まる）</summary>
    <DefaultValue(-1)>
    Public Property Index As Integer = -1
    ''' <summary>逐次グラフからコピーする項目位置</summary>
    Public Property SourcePosition As New ItemPosition
    ''' <summary>チェックシートを設定する項目位置</summary>
    Public Property DestinationPosition As New ItemPosition
    ''' <summary>表示</summary>
    <DefaultValue(True)>
    Public Property Visible As Boolean = True
    ''' <summary>メーカー略称</summary>
    Public Property Manufacture As New ManufactureSetting
    ''' <summary>画像項目（ここにはアプリケーション固有の項目を設定する）</summary>
    Public Property Image As New ImageSetting
#End Region

#Region " ICloneable "
    ''' <summary>
    ''' Shadows hides any inherited Clone and returns the typed copy.
    ''' </summary>
    Public Shadows Function Clone() As CheckItemEntity
        Return DirectCast(ICloneable_Clone(), CheckItemEntity)
    End Function

    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        ' Scalar properties are copied directly. Each nested position, manufacturer and image
        ' setting is replaced with the result of its own Clone(), not the shared object.
        Return New CheckItemEntity With
            {
                .Type = _Type,
                .Name = _Name,
                .UnitNo = _UnitNo,
                .ItemNo = _ItemNo,
                .Index = _Index,
                .SourcePosition = _SourcePosition.Clone(),
                .DestinationPosition = _DestinationPosition.Clone(),
                .Visible = _Visible,
                .Manufacture = _Manufacture.Clone(),
                .Image = _Image.Clone()
            }
    End Function
#End Region

#Region " IComparable "
    Public Function CompareTo(obj As Object) As Integer Implements System.IComparable.CompareTo
        If Not TypeOf obj Is CheckItemEntity Then
            Throw New ArgumentException("obj")
        End If

        Return CompareTo(DirectCast(obj, CheckItemEntity))
    End Function

    ''' <summary>
    ''' A Nothing other is rejected explicitly, while the Object overload turns Nothing into
    ''' ArgumentException through its TypeOf test.
    ''' </summary>
    Public Function CompareTo(other As CheckItemEntity) As Integer Implements IComparable(Of CheckItemEntity).CompareTo
        If other Is Nothing Then
            Throw New ArgumentNullException("other")
        End If

        ' String.CompareTo is culture-sensitive. Items with equal Type and Name compare as 0 even
        ' when their positions or numbers differ.
        Dim result As Integer = _Type.CompareTo(other._Type)
        If result = 0 Then
            result = _Name.CompareTo(other._Name)
        End If
        Return result
    End Function
#End Region

#Region " IEquatable "
    Public Overrides Function Equals(obj As Object) As Boolean
        If Not TypeOf obj Is CheckItemEntity Then
            Return False
        End If

        Return Equals(DirectCast(obj, CheckItemEntity))
    End Function

    Public Overloads Function Equals(other As CheckItemEntity) As Boolean Implements IEquatable(Of CheckItemEntity).Equals
        If other Is Nothing Then
            Return False
        End If

        ' Equality is decided by field-by-field comparison over all ten fields.
        Return String.Equals(_Type, other._Type) AndAlso
               String.Equals(_Name, other._Name) AndAlso
               _UnitNo = other._UnitNo AndAlso
               _ItemNo = other._ItemNo AndAlso
               _Index = other._Index AndAlso
               Object.Equals(_SourcePosition, other._SourcePosition) AndAlso
               Object.Equals(_DestinationPosition, other._DestinationPosition) AndAlso
               _Visible = other._Visible AndAlso
               Object.Equals(_Manufacture, other._Manufacture) AndAlso
               Object.Equals(_Image, other._Image)
    End Function
#End Region

#Region " Method "
    Public Overrides Function GetHashCode() As Integer
        ' XOR over all ten fields means swapping equal values between two fields leaves the hash
        ' unchanged. For example, UnitNo 3 with ItemNo 5 hashes the same as UnitNo 5 with ItemNo
        ' 3.
        Return _Type.GetHashCode() Xor
               _Name.GetHashCode() Xor
               _UnitNo.GetHashCode() Xor
               _ItemNo.GetHashCode() Xor
               _Index.GetHashCode() Xor
               _SourcePosition.GetHashCode() Xor
               _DestinationPosition.GetHashCode() Xor
               _Visible.GetHashCode() Xor
               _Manufacture.GetHashCode() Xor
               _Image.GetHashCode()
    End Function
#End Region

End Class
End Namespace
