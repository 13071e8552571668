''' <summary>
''' TotalResult
''' </summary>
''' <remarks>
''' 検査記号 Enum
''' </remarks>
''' <history>
'''     2015/03/26 ※[277] Strictモード切り分け対応
'''     2012/02/14 値変更
'''     2011/xx/xx 初版
''' </history>
Public Enum TotalResult As Integer
    ''' <summary>
    ''' 該当なし(Empty)
    ''' </summary>
    ''' <remarks></remarks>
    NA = 0

    ''' <summary>
    ''' 検査項目がすべてGoodである
    ''' </summary>
    ''' <remarks></remarks>
    OK = 3

    ''' <summary>
    ''' Question
    ''' </summary>
    ''' <remarks></remarks>
    Question = 2

    ''' <summary>
    ''' Exclamation
    ''' </summary>
    ''' <remarks></remarks>
    [Exclamation] = 1

    ''' <summary>
    ''' Sharp
    ''' </summary>
    ''' <remarks></remarks>
    [Sharp] = 4

End Enum
