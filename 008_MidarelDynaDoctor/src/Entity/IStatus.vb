Namespace Entity
    ''' <summary>
    ''' 制御エンティティ共通インターフェース
    ''' </summary>
    ''' <remarks></remarks>
    Public Interface IStatus

        ''' <summary>
        ''' 状態を全てクリアする
        ''' </summary>        
        ''' <remarks></remarks>
        Sub Clear()

        ''' <summary>
        ''' 値を取得する
        ''' </summary>
        ''' <param name="name">プロパティ名</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function GetValue(ByVal name As String) As Object

        ''' <summary>
        ''' 値を設定する
        ''' </summary>
        ''' <param name="name">プロパティ名</param>
        ''' <param name="value">設定する値</param>        
        ''' <remarks></remarks>
        Sub SetValue(ByVal name As String, ByVal value As Object)

    End Interface
End Namespace
