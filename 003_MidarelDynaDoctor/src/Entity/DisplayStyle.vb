Namespace Entity
    ''' <summary>
    ''' Display ファイルの表示項目一つ分（位置、色、文字列または解析の種類とアドレス）を表します。
    ''' </summary>
    Public Class DisplayStyle

        ''' <summary>
        ''' Value and Type start empty rather than Nothing, while X, Y, Color and Address keep 0
        ''' until they are set.
        ''' </summary>
        Public Sub New()
            Me.Value = String.Empty
            Me.Type = String.Empty
        End Sub

        Public Property X As Integer
        Public Property Y As Integer
        ''' <summary>色番号</summary>
        Public Property Color As Integer
        ''' <summary>表示する文字列</summary>
        Public Property Value As String
        ''' <summary>解析の種類</summary>
        Public Property Type As String
        ''' <summary>データのアドレス</summary>
        Public Property Address As Integer
    End Class
End Namespace
