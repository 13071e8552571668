Namespace Entity
    ''' <summary>
    ''' Display ファイルの変換定義（見出し行と続く本体行）を表します。
    ''' </summary>
    Public Class DisplayConvert

        ''' <summary>変換の見出し行の先頭</summary>
        Private Const HeaderPrefix As String = "CONV"

        ''' <summary>
        ''' Header and Body are read-only, so this is the only place they are set.
        ''' </summary>
        Public Sub New(header As String, body As String)
            Me.Header = header
            Me.Body = body
        End Sub

        Public ReadOnly Property Header As String
        Public ReadOnly Property Body As String

        ''' <summary>
        ''' 行が変換の見出し（"CONV" で始まる行、大文字小文字は区別しない）かどうかを返します。
        ''' </summary>
        Public Shared Function CheckHeader(line As String) As Boolean
            ' Nothing gives False instead of throwing; "conv1" and "CONV 2" both count as headers,
            ' while " CONV" with a leading space does not.
            Return line IsNot Nothing AndAlso line.StartsWith(HeaderPrefix, StringComparison.InvariantCultureIgnoreCase)
        End Function
    End Class
End Namespace
