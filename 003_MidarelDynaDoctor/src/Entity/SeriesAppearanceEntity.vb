' Describes how a chart series and its axis appear: series type, custom axis switch, start and end
' positions, minimum, maximum, divisions, title and a list of axis labels. Clone copies every
' field and adds cloned labels. Instances sort by start position alone. Equals, GetHashCode and
' the = and <> operators compare all fields by value.
Imports VALRIVIA.Framework.Collections
Imports System.ComponentModel

Namespace Entity
''' <summary>
''' 轴外观
''' </summary>
Public Class SeriesAppearanceEntity
    Implements ICloneable
    Implements IComparable
    Implements IComparable(Of SeriesAppearanceEntity)
    Implements IEquatable(Of SeriesAppearanceEntity)


#Region " 构造 "

    ''' <summary>
    ''' Sets each property to the value its DefaultValue attribute names; XmlSerializer relies on
    ''' those attributes to skip writing properties that still hold it. Type has no such attribute.
    ''' </summary>
    Public Sub New()
        Type = SeriesType.FastLine
        UseCustomAxis = False
        StartPosition = 0
        EndPosition = 0
        Minimum = 0
        Maximum = 0
        DefaultDivide = 1
        AxisTitle = String.Empty
    End Sub

#End Region

#Region " 属性 "
    ''' <summary>
    ''' 类型
    ''' </summary>
    Public Property Type As SeriesType
    ''' <summary>
    ''' 使用自定义轴
    ''' </summary>
    <DefaultValue(False)> Public Property UseCustomAxis As Boolean
    ''' <summary>
    ''' 开始位置
    ''' </summary>
    <DefaultValue(0)> Public Property StartPosition As Integer

    ''' <summary>
    ''' 结束位置
    ''' </summary>
    <DefaultValue(0)> Public Property EndPosition As Integer

    ''' <summary>
    ''' 最小值
    ''' </summary>
    <DefaultValue(0)> Public Property Minimum As Integer

    ''' <summary>
    ''' 最大值
    ''' </summary>
    <DefaultValue(0)> Public Property Maximum As Integer

    ''' <summary>
    ''' 默认分区
    ''' </summary>
    <DefaultValue(1)> Public Property DefaultDivide As Integer

    ''' <summary>
    ''' 轴标题
    ''' </summary>
    <DefaultValue("")> Public Property AxisTitle As String

    ''' <summary>
    ''' 标签
    ''' </summary>
    <Xml.Serialization.XmlArrayItem(GetType(AxisLabelEntity))> Public ReadOnly Property Labels As New AxisLabelCollection
#End Region

#Region " 方法 "
    ''' <summary>
    ''' 克隆一个新对象
    ''' </summary>
    Public Function Clone() As SeriesAppearanceEntity
        Return CloneableClone()
    End Function

    ''' <summary>
    ''' 克隆一个新对象
    ''' </summary>
    Private Function CloneableClone() As Object Implements System.ICloneable.Clone
        ' Copies the auto-property backing fields directly; integers, the Boolean, the enum and
        ' the immutable string need no deeper copy.
        Dim o As New SeriesAppearanceEntity With {.Type = _Type, .UseCustomAxis = _UseCustomAxis,
                                               .StartPosition = _StartPosition, .EndPosition = _EndPosition,
                                               .Minimum = _Minimum, .Maximum = _Maximum, .DefaultDivide = _DefaultDivide,
                                               .AxisTitle = _AxisTitle}
        ' Labels is read-only, so the new instance's own empty collection is filled from a clone
        ' of this one's labels.
        o.Labels.AddRange(_labels.Clone())
        Return o
    End Function

    ''' <summary>
    ''' 默认升序排列
    ''' </summary>
    Public Overloads Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
        ' TypeOf is False for Nothing, so a Nothing argument throws ArgumentException here and
        ' never reaches the typed overload's ArgumentNullException.
        If Not TypeOf obj Is SeriesAppearanceEntity Then Throw New ArgumentException("obj")
        Return CompareTo(DirectCast(obj, SeriesAppearanceEntity))
    End Function

    Public Overloads Function CompareTo(other As SeriesAppearanceEntity) As Integer Implements IComparable(Of SeriesAppearanceEntity).CompareTo
        If other Is Nothing Then Throw New ArgumentNullException("other")
        ' Only StartPosition decides the order. For example, 2 against 5 gives a negative result.
        ' Entries sharing a StartPosition compare as 0 even when Equals is False.
        Return StartPosition.CompareTo(other.StartPosition)
    End Function

    Public Overrides Function Equals(obj As Object) As Boolean
        ' Nothing and any other type give False.
        If TypeOf obj Is SeriesAppearanceEntity Then Return Equals(DirectCast(obj, SeriesAppearanceEntity)) Else Return False
    End Function
    ''' <summary>
    ''' 是否相等
    ''' </summary>
    Public Overloads Function Equals(other As SeriesAppearanceEntity) As Boolean Implements IEquatable(Of SeriesAppearanceEntity).Equals
        If other Is Nothing Then Return False
        ' And, not AndAlso, is used, so every comparison runs even after one has failed.
        Return Type.Equals(other.Type) And UseCustomAxis.Equals(other.UseCustomAxis) And
            StartPosition.Equals(other.StartPosition) And EndPosition.Equals(other.EndPosition) And
            Minimum.Equals(other.Minimum) And Maximum.Equals(other.Maximum) And DefaultDivide.Equals(other.DefaultDivide) And
            AxisTitle.Equals(other.AxisTitle) And Labels.Equals(other.Labels)
    End Function

    Public Overrides Function GetHashCode() As Integer
        ' XORs the hash of each field Equals compares. Equal integers cancel: StartPosition 3 with
        ' EndPosition 3 contributes 0.
        Return Type.GetHashCode Xor UseCustomAxis.GetHashCode Xor StartPosition.GetHashCode Xor EndPosition.GetHashCode _
         Xor Minimum.GetHashCode Xor Maximum.GetHashCode Xor DefaultDivide.GetHashCode Xor AxisTitle.GetHashCode Xor Labels.GetHashCode
    End Function

    Public Overloads Shared Operator =(ByVal x As SeriesAppearanceEntity, ByVal y As SeriesAppearanceEntity) As Boolean
        ' ReferenceEquals avoids calling this operator recursively. Two Nothing values are equal,
        ' and Nothing on the left against an instance is not. Otherwise Equals decides, and it
        ' returns False for a Nothing y.
        If Object.ReferenceEquals(x, Nothing) Then
            Return Object.ReferenceEquals(y, Nothing)
        Else
            Return x.Equals(y)
        End If
    End Operator

    Public Overloads Shared Operator <>(ByVal x As SeriesAppearanceEntity, ByVal y As SeriesAppearanceEntity) As Boolean
        ' Defined as the negation of =, so both operators stay consistent.
        Return Not (x = y)
    End Operator
#End Region

End Class
End Namespace
