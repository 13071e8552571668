''' <summary>
''' 時間軸の目盛り単位を表します。
''' </summary>
Public Enum DateTimeSteps
    ''' <summary>秒</summary>
    Second
    ''' <summary>分</summary>
    Minute
    ''' <summary>記録時刻そのまま</summary>
    ExactTime
    ''' <summary>
    ''' Names the program uses for the same steps.
    ''' </summary>
    OneSecond = Second
    Secound = Second
    OneMinute = Minute
End Enum
