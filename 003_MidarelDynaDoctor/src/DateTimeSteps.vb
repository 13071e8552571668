''' <summary>
''' 時間軸の目盛り単位を表します。
''' </summary>
Public Enum DateTimeSteps
    ''' <summary>秒</summary>
    Second
    ''' <summary>分</summary>
    Minute
    ''' <summary>
    ''' Names the program uses for the same steps. The report's graphs (ExactTime) are labelled in minutes ("%m").
    ''' </summary>
    OneSecond = Second
    Secound = Second
    OneMinute = Minute
    ExactTime = Minute
End Enum
