''' <summary>
''' SearchMethods
''' </summary>
''' <remarks>
''' 検索Enum
''' </remarks>
''' <history>
'''     2015/03/26 ※[277] Strictモード切り分け対応
'''     2012/02/17 検索用Enum作成
''' </history>
Public Enum SearchMethods As Integer

    ''' <summary>
    ''' And検索
    ''' </summary>
    ''' <remarks></remarks>
    [And]

    ''' <summary>
    ''' Or検索
    ''' </summary>
    ''' <remarks></remarks>
    [Or]

    And_ = [And]
    Or_ = [Or]
End Enum
