' Identifies one system unit by equipment type and number, and records whether it is in use and
' which group it belongs to. Ordering goes through the string Key built from type and number,
' while equality compares number, type and Use. Group enters neither, yet Clone carries it over.
Option Strict On
Imports VALRIVIA.Framework.Collections
Namespace Entity
    Public Class SystemUnitEntity
        Implements ICloneable, IComparable(Of SystemUnitEntity), IEquatable(Of SystemUnitEntity)

        Public ReadOnly Property Key As String
            Get
                ' Concatenates the numeric type value and the number as text; for example, type
                ' value 3 with No 12 gives "312". Ordering is then by string, so unit 10 of type 2
                ' ("210") sorts before unit 9 ("29").
                Return CInt(_Type).ToString & Me._No
            End Get
        End Property

#Region " CONSTRUCTORS "
        Public Sub New()

        End Sub

        Public Sub New(no As Integer, type As EquipmentType)
            _No = no
            _Type = type
        End Sub

        Public Sub New(no As Integer, type As EquipmentType, use As Boolean)
            _No = no
            _Type = type
            _Use = use
        End Sub
#End Region

#Region " PUBLIC PROPERTIES "
        Public Property No As Integer
        Public Property Type As EquipmentType
        Public Property Use As Boolean = False

        ''' <summary>
        ''' Serializers and designers that honour DefaultValue treat a Group of 0 as the default and
        ''' may omit it.
        ''' </summary>
        <ComponentModel.DefaultValue(0)>
        Public Property Group As Integer
#End Region

#Region " PUBLIC METHODS "
        Public Overloads Function Clone() As SystemUnitEntity
            Return DirectCast(IClone(), SystemUnitEntity)
        End Function
        Private Function IClone() As Object Implements System.ICloneable.Clone
            Return New SystemUnitEntity(_No, _Type, _Use) With {.Group = _Group}
        End Function
#End Region

#Region " IComparable "
        Public Overloads Function CompareTo(ByVal other As SystemUnitEntity) As Integer Implements IComparable(Of SystemUnitEntity).CompareTo
            If other Is Nothing Then
                Throw New ArgumentNullException("other")
            End If
            ' Use and Group are ignored, so a probe built from just number and type ranks equal to
            ' a stored unit with the same Key. Two units that compare as 0 can still be unequal
            ' under Equals when their Use differs.
            Return Key.CompareTo(other.Key)
        End Function
#End Region

#Region " IEquatable "
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If Not TypeOf obj Is SystemUnitEntity Then
                Return False
            End If
            Return Me.Equals(DirectCast(obj, SystemUnitEntity))
        End Function
        ''' <summary>
        ''' No, Type and Use must all match, and And evaluates each comparison without
        ''' short-circuiting.
        ''' </summary>
        Public Overloads Function Equals(ByVal other As SystemUnitEntity) As Boolean Implements IEquatable(Of SystemUnitEntity).Equals
            If other Is Nothing Then
                Return False
            End If
            Dim a As Boolean = No.Equals(other.No)
            Dim b As Boolean = Type.Equals(other.Type)
            Dim c As Boolean = Use.Equals(other.Use)
            Return a And b And c
        End Function
        Public Overrides Function GetHashCode() As Integer
            ' Hashes the same fields that Equals compares, so equal units always produce equal
            ' hash codes.
            Return No.GetHashCode Xor Type.GetHashCode Xor Use.GetHashCode
        End Function
        Public Shared Operator =(x As SystemUnitEntity, y As SystemUnitEntity) As Boolean
            ' ReferenceEquals avoids re-entering this operator, and Nothing equals only Nothing.
            If System.Object.ReferenceEquals(x, Nothing) Then Return System.Object.ReferenceEquals(y, Nothing)
            Return x.Equals(y)
        End Operator
        Public Shared Operator <>(x As SystemUnitEntity, y As SystemUnitEntity) As Boolean
            Return Not (x = y)
        End Operator
#End Region

    End Class
End Namespace
