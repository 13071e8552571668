Namespace Entity
    ''' <summary>
    ''' IPDU の行（コードとビット列の値）を表します。
    ''' </summary>
    Public Class IpduItem
        Implements ICloneable

        Public Sub New()
            Me.Code = String.Empty
        End Sub

        Public Property Code As String
        ''' <summary>ビット列の値（ビット 0 が 1 列目）</summary>
        Public Property Element As Integer

        Public Function Clone() As IpduItem
            ' Returns a new item with the same Code and Element through the ICloneable
            ' implementation below.
            Return DirectCast(Me.CloneableClone, IpduItem)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            Return New IpduItem With {.Code = Me.Code, .Element = Me.Element}
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim other As IpduItem = TryCast(obj, IpduItem)
            ' Code compares ordinal and case-sensitive, and two Nothing codes are equal; a Nothing
            ' or non-IpduItem argument gives False.
            Return other IsNot Nothing AndAlso String.Equals(Me.Code, other.Code) AndAlso Me.Element = other.Element
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' A Nothing Code hashes as an empty string so this never throws; equal items always
            ' share a hash.
            Return If(Me.Code, String.Empty).GetHashCode() Xor Me.Element.GetHashCode()
        End Function
    End Class
End Namespace
