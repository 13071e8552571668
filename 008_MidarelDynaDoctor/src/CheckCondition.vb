''' <summary>
''' CheckCondition
''' </summary>
''' <remarks></remarks>
Public Enum CheckCondition As Integer
    ''' <summary>
    ''' 運転中
    ''' </summary>
    ''' <remarks></remarks>
    Running = 0

    ''' <summary>
    ''' 停止確認
    ''' </summary>
    ''' <remarks></remarks>
    [Stop]

    ''' <summary>
    ''' 継続確認
    ''' </summary>
    ''' <remarks></remarks>
    Keep

    ''' <summary>
    ''' 未確認
    ''' </summary>
    [Nothing]
    ''' <summary>
    ''' 確認中
    ''' </summary>
    ModeActive
    ''' <summary>
    ''' 確認完了
    ''' </summary>
    ModeCompleted
End Enum
