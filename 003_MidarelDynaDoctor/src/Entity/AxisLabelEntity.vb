Namespace Entity
    ''' <summary>
    ''' 軸の目盛りラベル（値と表示文字列）を表します。
    ''' </summary>
    Public Class AxisLabelEntity
        Implements ICloneable
        Implements IEquatable(Of AxisLabelEntity)

        Public Sub New()
            ' Text starts empty rather than Nothing; Value keeps 0.
            Me.Text = String.Empty
        End Sub

        Public Property Value As Double
        Public Property Text As String

        Public Function Clone() As AxisLabelEntity
            Return DirectCast(Me.CloneableClone, AxisLabelEntity)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            ' Both members are a Double and an immutable string, so this flat copy shares nothing
            ' that can change.
            Return New AxisLabelEntity With {.Value = Me.Value, .Text = Me.Text}
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            ' TryCast yields Nothing for another type, which the typed overload reports as not
            ' equal instead of throwing.
            Return Me.Equals(TryCast(obj, AxisLabelEntity))
        End Function

        Public Overloads Function Equals(other As AxisLabelEntity) As Boolean Implements IEquatable(Of AxisLabelEntity).Equals
            ' Double.Equals treats NaN as equal to NaN, unlike =, so two NaN labels with the same
            ' text count as equal and hash alike.
            Return other IsNot Nothing AndAlso Me.Value.Equals(other.Value) AndAlso String.Equals(Me.Text, other.Text)
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' A Nothing text hashes like an empty one so the call cannot fail; labels that are
            ' equal still get the same hash.
            Return Me.Value.GetHashCode() Xor If(Me.Text, String.Empty).GetHashCode()
        End Function
    End Class
End Namespace
