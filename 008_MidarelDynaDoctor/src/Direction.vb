''' <summary>
''' Direction
''' </summary>
''' <remarks>
''' 方向指定 Enum
''' </remarks>
''' <history>
'''     2012/02/23 .NET4.0化対応
'''     2012/02/21 初版
''' </history>
Public Enum Direction As Integer
    ''' <summary>
    ''' 水平方向
    ''' </summary>
    Horizontal = 0

    ''' <summary>
    ''' 垂直方向
    ''' </summary>
    Vertical = 1

    Normal = Horizontal
End Enum
