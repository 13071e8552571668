' Describes a pipe by size, standard and the refrigerant it adds, together with that amount's
' weight unit. Pipes order by Size alone, while equality and hashing use all four properties.
Imports System.Xml.Serialization
Imports VALRIVIA.Framework
Imports Midarel.DynaDoctor.Common.Util
Namespace Entity

''' <summary>
''' 配管エンティティクラス
''' </summary>
Public Class PipeEntity
    Inherits AbstractEntity
    Implements IComparable, IComparable(Of PipeEntity), IEquatable(Of PipeEntity)

#Region " Properties "
    ''' <summary>サイズ</summary>
    Public Property Size As SizeEntity
    ''' <summary>規格</summary>
    Public Property Standard As String
    ''' <summary>冷媒追加量</summary>
    Public Property Refrigerant As Double
    ''' <summary>冷媒追加量の単位</summary>
    Public Property RefrigerantUnit As ConvertUtils.GravityUnits

    Public Overrides Function ToString() As String
        ' Produces Size's text followed by Standard in parentheses. A Nothing Standard leaves the
        ' parentheses empty.
        Return $"{Size.ToString}({Standard})"
    End Function

#End Region

#Region " IComparable "
    ''' <summary>
    ''' A Nothing argument fails the TypeOf test and produces ArgumentException.
    ''' </summary>
    Public Function CompareTo(obj As Object) As Integer Implements System.IComparable.CompareTo
        If Not TypeOf obj Is PipeEntity Then
            Throw New ArgumentException("obj")
        End If

        Return CompareTo(DirectCast(obj, PipeEntity))
    End Function

    Public Function CompareTo(other As PipeEntity) As Integer Implements IComparable(Of PipeEntity).CompareTo
        If other Is Nothing Then
            Throw New ArgumentNullException("other")
        End If

        ' Ordering depends only on SizeEntity's own comparison. Two pipes of the same size but
        ' different standards compare as 0.
        Return Size.CompareTo(other.Size)
    End Function
#End Region

#Region " IEquatable "
    Public Overrides Function Equals(obj As Object) As Boolean
        If Not TypeOf obj Is PipeEntity Then
            Return False
        End If

        Return Equals(DirectCast(obj, PipeEntity))
    End Function

    Public Overloads Function Equals(other As PipeEntity) As Boolean Implements IEquatable(Of PipeEntity).Equals
        If other Is Nothing Then
            Return False
        End If

        ' String.Equals treats two Nothing standards as equal. And evaluates every comparison,
        ' even after one has already failed.
        Return Size.Equals(other.Size) And
               String.Equals(Standard, other.Standard) And
               Refrigerant.Equals(other.Refrigerant) And
               RefrigerantUnit.Equals(other.RefrigerantUnit)
    End Function
#End Region

#Region " Method "
    Public Overrides Function GetHashCode() As Integer
        ' A Nothing Standard contributes 0 to the XOR instead of being asked for a hash.
        Return Size.GetHashCode() Xor
               If(Standard Is Nothing, 0, Standard.GetHashCode()) Xor
               Refrigerant.GetHashCode() Xor
               RefrigerantUnit.GetHashCode()
    End Function
#End Region

#Region " Operator "
    Public Shared Operator =(x As PipeEntity, y As PipeEntity) As Boolean
        ' Is handles a Nothing left side. A Nothing right side falls through to Equals, which
        ' returns False.
        If x Is Nothing Then
            Return y Is Nothing
        Else
            Return x.Equals(y)
        End If
    End Operator

    Public Shared Operator <>(x As PipeEntity, y As PipeEntity) As Boolean
        Return Not (x = y)
    End Operator
#End Region
End Class
End Namespace
