Namespace Entity.Enumerates
    ''' <summary>
    ''' 記録ファイルのシーク位置の基準を表します。
    ''' </summary>
    Public Enum SeekMode
        ''' <summary>ファイルの先頭</summary>
        Begin
        ''' <summary>データの先頭（ヘッダーの後）</summary>
        DataStart
        ''' <summary>ファイルの末尾</summary>
        [End]
        ''' <summary>
        ''' The name the program uses for the file start.
        ''' </summary>
        FromBegin = Begin
    End Enum
End Namespace
