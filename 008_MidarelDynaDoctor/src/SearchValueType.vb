''' <summary>
''' SearchValueType
''' </summary>
''' <remarks>
''' 検索ダイアログのタイプ指定 Enum
''' </remarks>
''' <history>
'''     2015/03/26 ※[277] Strictモード切り分け対応
'''     2012/02/17 検索用Enum作成
''' </history>
Public Enum SearchValueType As Integer

    ''' <summary>
    ''' 最大値指定
    ''' </summary>
    ''' <remarks></remarks>
    Maximum

    ''' <summary>
    ''' 最小値指定
    ''' </summary>
    ''' <remarks></remarks>
    Minimum

    Peak = Maximum
    Bottom = Minimum
End Enum
