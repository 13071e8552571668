''' <summary>
''' AirSpeed
''' </summary>
''' <remarks>
''' 風速 Enum
''' </remarks>
''' <history>
'''     2012/02/23 .NET4.0化対応
'''     2012/02/21 初版
''' </history>
Public Enum AirSpeed As Integer
    ''' <summary>
    ''' None is 0, the default of an unset AirSpeed field. Real speeds start at 1.
    ''' </summary>
    None = 0

    ''' <summary>
    ''' オート
    ''' </summary>
    ''' <remarks></remarks>
    Auto = 1

    ''' <summary>
    ''' 強
    ''' </summary>
    ''' <remarks></remarks>
    High = 2

    ''' <summary>
    ''' 中
    ''' </summary>
    ''' <remarks></remarks>
    Middle = 3

    ''' <summary>
    ''' 弱
    ''' </summary>
    ''' <remarks></remarks>
    Low = 4

End Enum
