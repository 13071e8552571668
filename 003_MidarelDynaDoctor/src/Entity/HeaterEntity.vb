Namespace Entity
    ''' <summary>
    ''' バックアップヒーターの定義を表します。
    ''' </summary>
    Public Class HeaterEntity
        Implements ICloneable

        Public Function Clone() As HeaterEntity
            Return DirectCast(Me.CloneableClone, HeaterEntity)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            ' No fields are declared here, so the flat copy is a new instance of the same runtime
            ' type.
            Return Me.MemberwiseClone()
        End Function
    End Class
End Namespace
