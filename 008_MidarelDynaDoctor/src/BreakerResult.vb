''' <summary>
''' BreakerResult
''' </summary>
''' <remarks></remarks>
Public Enum BreakerResult As Integer
    ''' <summary>
    ''' ELB
    ''' </summary>
    ''' <remarks></remarks>
    ELB = 0

    ''' <summary>
    ''' NFB
    ''' </summary>
    ''' <remarks></remarks>
    NFB

    ''' <summary>
    ''' E-Breaker
    ''' </summary>
    ''' <remarks></remarks>
    EBreaker

End Enum
