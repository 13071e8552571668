Namespace Common
''' <summary>
''' IFlexible
''' </summary>
''' <remarks>
''' IFlexible Interface
''' - 時間範囲を指定できる機能を追加したため、インターフェイス化
''' </remarks>
''' <history>
'''     2012/02/21 初版
''' </history>
Public Interface IFlexible

    ''' <summary>
    ''' Changable
    ''' </summary>
    ''' <value>True;変更中、False:固定中</value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Changable() As Boolean

    ''' <summary>
    ''' 時間の範囲を変更する
    ''' </summary>
    ''' <param name="minimum">最低通知時間間隔(msec)</param>
    ''' <param name="maximum">最高通知時間間隔(msec)</param>
    ''' <remarks></remarks>
    Sub SetRange(ByVal minimum As Integer, ByVal maximum As Integer)

End Interface
End Namespace
