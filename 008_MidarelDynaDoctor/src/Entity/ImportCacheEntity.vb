' Describes a cache entry identified by a display type, a data index and an image, and compares
' entries by the value of those three fields. Equals, GetHashCode and the = and <> operators all
' use the same field set. This keeps hashing consistent with equality when entries are used as
' keys.
Imports VALRIVIA.Framework
Imports VALRIVIA.Framework.Entity
Imports VALRIVIA.Framework.Common
Imports System.Drawing

Namespace Entity
    Public Class ImportCacheEntity
        Inherits AbstractEntity
        Implements IComparable, IComparable(Of ImportCacheEntity), IEquatable(Of ImportCacheEntity)

        Property DisplayType As DisplayTypes
        Property DataIndex As Integer
        Property Image As Image

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Any argument that is not an ImportCacheEntity throws ArgumentException, including
        ''' Nothing.
        ''' </summary>
        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            If TypeOf obj Is ImportCacheEntity Then
                Return Me.CompareTo(DirectCast(obj, ImportCacheEntity))
            End If

            Throw New ArgumentException("obj")
        End Function

        Public Function CompareTo(other As ImportCacheEntity) As Integer Implements IComparable(Of ImportCacheEntity).CompareTo
            ' A Nothing argument throws instead of being ordered.
            If other Is Nothing Then
                Throw New ArgumentNullException("other")
            End If
            Return Nothing
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            If TypeOf obj Is ImportCacheEntity Then
                Return Me.Equals(DirectCast(obj, ImportCacheEntity))
            Else
                Return False
            End If
        End Function

        Public Overloads Function Equals(other As ImportCacheEntity) As Boolean Implements System.IEquatable(Of ImportCacheEntity).Equals
            If other Is Nothing Then
                Return False
            Else
                ' Uses the non-short-circuit And, so all three comparisons run. The image is
                ' compared with Object.Equals, so two Nothing images count as equal.
                Return Me.DisplayType.Equals(other.DisplayType) And
                       Me.DataIndex.Equals(other.DataIndex) And
                       Object.Equals(Me.Image, other.Image)
            End If
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' Combines the three hashes with Xor, and a Nothing image contributes 0. Equal entries
            ' therefore always produce equal hashes.
            Return Me.DisplayType.GetHashCode() Xor
                   Me.DataIndex.GetHashCode() Xor
                   If(Me.Image Is Nothing, 0, Me.Image.GetHashCode())
        End Function
        Public Shared Operator =(x As ImportCacheEntity, y As ImportCacheEntity) As Boolean
            ' Two Nothing operands are equal. A Nothing left side with a non-Nothing right side is
            ' unequal. A non-Nothing left side delegates to Equals, which returns False for a
            ' Nothing right side.
            If Object.ReferenceEquals(x, Nothing) Then
                Return Object.ReferenceEquals(y, Nothing)
            Else
                Return x.Equals(y)
            End If
        End Operator
        Public Shared Operator <>(x As ImportCacheEntity, y As ImportCacheEntity) As Boolean
            Return Not (x = y)
        End Operator
    End Class
End Namespace
