''' <summary>
''' CommissioningMode
''' </summary>
''' <remarks></remarks>
Public Enum CommissioningMode As Integer

    ''' <summary>
    ''' 未使用
    ''' </summary>
    ''' <remarks></remarks>
    None = 0

    ''' <summary>
    ''' 冷房
    ''' </summary>
    ''' <remarks></remarks>
    Cool

    ''' <summary>
    ''' 暖房
    ''' </summary>
    ''' <remarks></remarks>
    Heat

    ''' <summary>
    ''' 除湿
    ''' </summary>
    ''' <remarks></remarks>
    Dry

    ''' <summary>
    ''' 送風
    ''' </summary>
    ''' <remarks></remarks>
    Fan

    ''' <summary>
    ''' 停止
    ''' </summary>
    [Stop]
    ''' <summary>
    ''' 現在の運転を継続
    ''' </summary>
    Keep
End Enum
