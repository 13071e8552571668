''' <summary>
''' SearchConditionTypes
''' </summary>
''' <remarks>
''' 検索条件タイプ Enum
''' </remarks>
''' <history>
'''     2012/02/23 .NET4.0化対応
'''     2012/02/17 検索用Enum作成
''' </history>
Public Enum SearchConditionTypes
    ''' <summary>
    ''' 製造番号
    ''' </summary>
    ''' <remarks></remarks>
    ReportNo

    ''' <summary>
    ''' その他
    ''' </summary>
    ''' <remarks></remarks>
    Other
End Enum
