''' <summary>
''' Drive
''' </summary>
''' <remarks>
''' 運転 Enum
''' </remarks>
''' <history>
'''     2012/02/23 .NET4.0化対応
'''     2011/02/xx 初版
''' </history>
Public Enum Drive As Integer
    ''' <summary>
    ''' 停止
    ''' </summary>
    ''' <remarks></remarks>
    [Off] = 0

    ''' <summary>
    ''' 運転
    ''' </summary>
    ''' <remarks></remarks>
    [On]

    Operation = [On]
    [Stop] = [Off]
End Enum
