Imports System.Globalization

''' <summary>
''' 時刻（時、分、秒）を表します。
''' </summary>
Public Structure Time

    Public Sub New(hour As Integer, minute As Integer, second As Integer)
        Dim value As New TimeSpan(hour, minute, second)
        ' The parts are checked as one TimeSpan, which must lie from 0 up to under a day: (0, 90,
        ' 0) passes as 1:30 but keeps Minute 90, while (24, 0, 0) or (-1, 0, 0) throw.
        If value < TimeSpan.Zero OrElse value.Days > 0 Then Throw New ArgumentOutOfRangeException("hour")
        Me.Hour = hour
        Me.Minute = minute
        Me.Second = second
    End Sub

    Public ReadOnly Property Hour As Integer
    Public ReadOnly Property Minute As Integer
    Public ReadOnly Property Second As Integer

    ''' <summary>
    ''' "H:mm" または "H:mm:ss" 形式の文字列を解析します。
    ''' </summary>
    Public Shared Function Parse(s As String) As Time
        Dim value As TimeSpan = TimeSpan.Parse(s, CultureInfo.InvariantCulture)
        ' TimeSpan.Parse also accepts days, and they are dropped: "1.02:00" gives 02:00:00, and a
        ' bare "12" is twelve days, giving 00:00:00.
        Return New Time(value.Hours, value.Minutes, value.Seconds)
    End Function

    ''' <summary>
    ''' 日時の時刻部分を取り出します。
    ''' </summary>
    Public Shared Narrowing Operator CType(value As DateTime) As Time
        ' DateTime parts are always in range, so this never throws; milliseconds are dropped.
        Return New Time(value.Hour, value.Minute, value.Second)
    End Operator

    Public Overrides Function ToString() As String
        Return String.Format(CultureInfo.InvariantCulture, "{0:00}:{1:00}:{2:00}", Me.Hour, Me.Minute, Me.Second)
    End Function
End Structure
