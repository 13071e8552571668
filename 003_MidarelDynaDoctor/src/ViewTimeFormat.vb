''' <summary>
''' 時刻の表示形式を表します。
''' </summary>
Public Enum ViewTimeFormat
    ''' <summary>絶対時刻</summary>
    Absolute
    ''' <summary>記録開始からの時間</summary>
    RecordTime
    ''' <summary>差分</summary>
    Difference
    ''' <summary>日時</summary>
    DateTime
    ''' <summary>再生時間</summary>
    Play
End Enum
