''' <summary>
''' ItemResult
''' </summary>
''' <remarks>
''' Lim-Check汎用フラグEnum
''' </remarks>
''' <history>
'''     2011/xx/xx 初版
''' </history>
Public Enum ItemResult As Integer

    ''' <summary>
    ''' 該当する
    ''' </summary>
    ''' <remarks></remarks>
    [OK] = 1

    ''' <summary>
    ''' 該当しない
    ''' </summary>
    ''' <remarks></remarks>
    NG = 0

End Enum
