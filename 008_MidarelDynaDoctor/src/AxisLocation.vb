''' <summary>
''' AxisLocation
''' </summary>
''' <remarks>
''' グラフオプション軸位置 Enum
''' </remarks>
''' <history>
'''     2015/03/26 ※[277] Strictモード切り分け対応
'''     2012/02/23 .NET4.0化対応
'''     2011/10/18 Custom値追加
'''     2011/09/xx 初版
''' </history>
Public Enum AxisLocation As Integer
    ''' <summary>
    ''' 左
    ''' </summary>
    ''' <remarks></remarks>
    Left = 0

    ''' <summary>
    ''' 上
    ''' </summary>
    ''' <remarks></remarks>
    Top

    ''' <summary>
    ''' 右
    ''' </summary>
    ''' <remarks></remarks>
    Right

    ''' <summary>
    ''' 下
    ''' </summary>
    ''' <remarks></remarks>
    Bottom

    ''' <summary>
    ''' 指定
    ''' </summary>
    ''' <remarks></remarks>
    Custom

End Enum
