Namespace Entity
    ''' <summary>
    ''' コマンドの値一つ分を表します。
    ''' </summary>
    Public Class PatternEntity
        Implements ICloneable

        ''' <summary>加工名(ProtocolAnalyzer の加工、または InvokeAttribute の識別子)</summary>
        Public Property Key As String

        ''' <summary>
        ''' No constructor sets Key or Value, so both stay Nothing until assigned.
        ''' </summary>
        Public Property Value As String

        Public Function Clone() As PatternEntity
            Return DirectCast(Me.CloneableClone, PatternEntity)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            ' The copy takes both strings as they are, including Nothing.
            Return New PatternEntity With {.Key = Me.Key, .Value = Me.Value}
        End Function
    End Class
End Namespace
