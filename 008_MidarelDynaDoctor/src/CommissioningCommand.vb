''' <summary>
''' CommissioningCommand
''' </summary>
''' <remarks>
''' リモコン状態設定値 Enum
''' </remarks>
''' <history>
'''     2014/01/16 .NET4.0化対応
'''     2012/02/22 初版
''' </history>
Public Enum CommissioningCommand As Integer
    ''' <summary>
    ''' 未使用
    ''' </summary>
    ''' <remarks></remarks>
    None = 0

    ''' <summary>
    ''' 冷房
    ''' </summary>
    ''' <remarks></remarks>
    AllCool

    ''' <summary>
    ''' 暖房
    ''' </summary>
    ''' <remarks></remarks>
    AllHeat

    ''' <summary>
    ''' 送風
    ''' </summary>
    ''' <remarks></remarks>
    AllFan

    ''' <summary>
    ''' 運転
    ''' </summary>
    ''' <remarks></remarks>
    AllOn

    ''' <summary>
    ''' 停止
    ''' </summary>
    ''' <remarks></remarks>
    AllOff

    ''' <summary>
    ''' テスト
    ''' </summary>
    ''' <remarks></remarks>
    AllTest

    ''' <summary>
    ''' 運転変更
    ''' </summary>
    ''' <remarks></remarks>
    ModeChange

    ''' <summary>
    ''' 温度風量変更
    ''' </summary>
    ''' <remarks></remarks>
    SettingChange
    ''' <summary>
    ''' Names the program uses for the same commands.
    ''' </summary>
    Cool = AllCool
    Heat = AllHeat
    Fan = AllFan
    Start = AllOn
    [Stop] = AllOff
    StopAllIndoor = AllOff
    Test = AllTest
End Enum
