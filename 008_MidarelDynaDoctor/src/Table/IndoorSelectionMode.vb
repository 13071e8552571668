Namespace Table
    ''' <summary>
    ''' 室外機能力での室内機の選択方法を表します。値はデータベースに整数で保存されます。
    ''' </summary>
    Public Enum IndoorSelectionMode As Integer
        ''' <summary>標準</summary>
        [Default] = 0
        ''' <summary>全外気処理機のみ</summary>
        AllFresh = 1
        ''' <summary>
        ''' The name the capacity editor sets for the same mode.
        ''' </summary>
        SelectionNotIntent = AllFresh
    End Enum
End Namespace
