Namespace Entity
    ''' <summary>
    ''' 表示項目の表示区分を表します。
    ''' </summary>
    Public Enum VisibleType
        ''' <summary>常に表示</summary>
        Normal
        ''' <summary>通常モードでのみ表示</summary>
        User
        ''' <summary>隠しモードでのみ表示</summary>
        Engineer
        ''' <summary>常に非表示</summary>
        AllwaysHidden
    End Enum
End Namespace
