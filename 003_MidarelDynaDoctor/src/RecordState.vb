''' <summary>
''' 記録の状態を表します。
''' </summary>
Public Enum RecordState
    ''' <summary>停止</summary>
    Stoped
    ''' <summary>記録中</summary>
    Running
    ''' <summary>一時停止</summary>
    Pause
    ''' <summary>
    ''' Names the windows use for the same states.
    ''' </summary>
    [Stop] = Stoped
    StoppedRecording = Stoped
    Recording = Running
    Record = Running
    Playing = Running
End Enum
