''' <summary>
''' TestModelType
''' </summary>
''' <remarks></remarks>
Public Enum TestModelType As Integer

    ''' <summary>
    ''' ノーマル
    ''' </summary>
    ''' <remarks></remarks>
    Normal

    ''' <summary>
    ''' 冷房用
    ''' </summary>
    ''' <remarks></remarks>
    Cooling

    ''' <summary>
    ''' 暖房用
    ''' </summary>
    ''' <remarks></remarks>
    Heating

End Enum
