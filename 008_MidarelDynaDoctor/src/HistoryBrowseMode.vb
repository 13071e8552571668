''' <summary>
''' HistoryBrowseMode
''' </summary>
''' <remarks>
''' 履歴画面呼び出し元Dialogの種別
''' </remarks>
''' <history>
'''     2012/10/11 初版
''' </history>
Public Enum HistoryBrowseMode
    ''' <summary>
    ''' Realtimeモード
    ''' </summary>
    ''' <remarks></remarks>
    Realtime = 0

    ''' <summary>
    ''' Fileモード
    ''' </summary>
    ''' <remarks></remarks>
    File = 1

    Active = Realtime
    Browse = File
    ''' <summary>
    ''' 全履歴
    ''' </summary>
    All = 2
End Enum
