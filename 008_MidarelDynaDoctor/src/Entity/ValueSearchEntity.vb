' A key made of a section name, a number and a SearchValueType, all fixed at construction. It has
' value equality, so instances built separately from the same three parts compare and hash alike.
' Equality, hashing and the = operator all use those three fields.
Namespace Entity
    Public Class ValueSearchEntity
        Inherits VALRIVIA.Framework.AbstractEntity
        Implements IEquatable(Of ValueSearchEntity)

        Private _section As String
        Private _no As Integer
        Private _type As SearchValueType

        Public ReadOnly Property Section As String
            Get
                Return Me._section
            End Get
        End Property

        Public ReadOnly Property No As Integer
            Get
                Return Me._no
            End Get
        End Property

        Public ReadOnly Property Type As SearchValueType
            Get
                Return Me._type
            End Get
        End Property

        Public Sub New(ByVal section As String, ByVal no As Integer, ByVal type As SearchValueType)
            Me._section = section
            Me._no = no
            Me._type = type
        End Sub

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Dim other = TryCast(obj, ValueSearchEntity)
            If other Is Nothing Then
                Return False
            Else
                Return Me.Equals(other)
            End If
        End Function

        ''' <summary>
        ''' All three parts must match, and Section is compared with the instance String.Equals,
        ''' which is case-sensitive.
        ''' </summary>
        Public Overloads Function Equals(ByVal other As ValueSearchEntity) As Boolean Implements IEquatable(Of ValueSearchEntity).Equals
            If other Is Nothing Then
                Return False
            Else
                Return Me.Section.Equals(other.Section) And Me.No.Equals(other.No) And Me.Type.Equals(other.Type)
            End If
        End Function

        ''' <summary>
        ''' XORs the three part hashes, so equal keys give equal hashes as Equals requires.
        ''' </summary>
        Public Overrides Function GetHashCode() As Integer
            Return Me.Section.GetHashCode Xor Me.No.GetHashCode Xor Me.Type.GetHashCode
        End Function

        ''' <summary>
        ''' ReferenceEquals avoids calling this overloaded operator again inside itself. Two Nothing
        ''' operands are equal, while one Nothing operand is not.
        ''' </summary>
        Public Shared Operator =(ByVal x As ValueSearchEntity, ByVal y As ValueSearchEntity) As Boolean
            If Object.ReferenceEquals(x, Nothing) Then
                Return Object.ReferenceEquals(y, Nothing)
            End If
            Return x.Equals(y)
        End Operator

        Public Shared Operator <>(ByVal x As ValueSearchEntity, ByVal y As ValueSearchEntity) As Boolean
            Return (Not (x = y))
        End Operator
    End Class
End Namespace
