' Represents a size as a millimetre value with an optional inch text, both serialized as XML
' attributes, and supports sorting and comparison. Ordering uses only the millimetre value, while
' equality, hashing and the = and <> operators use both values, so two sizes can sort as equal yet
' not be Equal.
Imports VALRIVIA.Framework
Imports System.Xml.Serialization

Namespace Entity
    Public Class SizeEntity
        Inherits AbstractEntity
        Implements IComparable, IComparable(Of SizeEntity), IEquatable(Of SizeEntity)

        '''<summary>毫米表示</summary>
        <XmlAttribute()> Public Property Millimeter As Double
        '''<summary>英寸表示</summary>
        <XmlAttribute()> Public Property Inch As String

        Public Sub New()
            ' Starts Inch as empty rather than Nothing, so ToString, Equals and GetHashCode can
            ' use it on a fresh instance.
            Inch = String.Empty
        End Sub

        ''' <summary>转换为字符串</summary>
        Public Overrides Function ToString() As String
            ' For example, 25.4 with no inch text gives "25.4", and with Inch "1" it gives
            ' "25.4[1]".
            If String.IsNullOrEmpty(Inch) Then Return Millimeter.ToString()
            Return String.Format("{0}[{1}]", Millimeter, Inch)
        End Function
#Region "IComparable Support"
        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            ' Nothing also fails the TypeOf test, so it raises ArgumentException here rather than
            ' ArgumentNullException.
            If TypeOf obj Is SizeEntity Then
                Return CompareTo(TryCast(obj, SizeEntity))
            Else
                Throw New ArgumentException("obj")
            End If
        End Function

        Public Function CompareTo(ByVal other As SizeEntity) As Integer Implements IComparable(Of SizeEntity).CompareTo
            If other Is Nothing Then Throw New ArgumentNullException("other")

            ' Inch is ignored here, so 25.4 with and without inch text compare as 0.
            Return Millimeter.CompareTo(other.Millimeter)
        End Function
#End Region
#Region "IEquatable Support"

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If TypeOf obj Is SizeEntity Then
                Return Equals(TryCast(obj, SizeEntity))
            End If
            Return False
        End Function

        ''' <summary><see cref="http://msdn.microsoft.com/en-us/library/fk311d50(VS.80).aspx">MSDN: Implementing the Equals Method</see></summary>
        Public Overloads Function Equals(ByVal other As SizeEntity) As Boolean Implements IEquatable(Of SizeEntity).Equals
            If other Is Nothing Then Return False
            ' Both parts must match, and the Inch text is compared ordinally and case-sensitively.
            Return Millimeter.Equals(other.Millimeter) And Inch.Equals(other.Inch)
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' Combines the same two members that Equals uses, so equal sizes hash alike.
            Return Millimeter.GetHashCode() Xor Inch.GetHashCode()
        End Function

        ''' <summary>==操作符</summary>
        Public Shared Operator =(ByVal x As SizeEntity, ByVal y As SizeEntity) As Boolean
            ' A Nothing on the left equals only Nothing; otherwise Equals returns False for a
            ' Nothing right side.
            If ReferenceEquals(x, Nothing) Then
                Return ReferenceEquals(y, Nothing)
            Else
                Return x.Equals(y)
            End If
        End Operator

        '''<summary>!=操作符</summary>
        Public Shared Operator <>(ByVal x As SizeEntity, ByVal y As SizeEntity) As Boolean
            ' Defined through =, so both operators agree, including on Nothing.
            Return Not x = y
        End Operator
#End Region
    End Class
End Namespace
