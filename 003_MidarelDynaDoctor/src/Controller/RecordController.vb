' Records frames from a shared buffer pool into data files on a worker thread, and replays a saved
' file into the view buffer. Start opens the write stream and a second, read-only stream for the
' view, then starts the base controller. Execute is the polling loop on the worker: it rolls over
' to a new file when the hour or day cycle passes, and it calls the subclass's SaveFrame whenever
' a new frame has arrived and the save interval has elapsed. Pause and Stop end that loop through
' a shared stop flag, join the worker and close the writer. Mark and file rollover share a lock
' over the project's mark list, which is also written to a .cfg file beside the data.
Imports Midarel.DynaDoctor.Common
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.File
Imports Midarel.DynaDoctor.Manager
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports Midarel.DynaDoctor.Common.Util

Namespace Controller
  ''' <summary>
  ''' 请新增一个CustomController类来继承此抽象类
  ''' </summary>
  ''' <remarks></remarks>
  Public MustInherit Class RecordController
    Inherits AbstractController

    ''' <summary>
    ''' Backing delegate for FileChanged. The custom accessors combine and remove handlers on it,
    ''' and OnFileChanged reads it directly so it can marshal the call.
    ''' </summary>
    Private _fileChanged As FileChangedEventHandler

    Public Custom Event FileChanged As FileChangedEventHandler
      AddHandler(value As FileChangedEventHandler)
        _fileChanged = DirectCast([Delegate].Combine(_fileChanged, value), FileChangedEventHandler)
      End AddHandler
      RemoveHandler(value As FileChangedEventHandler)
        _fileChanged = DirectCast([Delegate].Remove(_fileChanged, value), FileChangedEventHandler)
      End RemoveHandler
      RaiseEvent(sender As Object, e As FileChangedEventArgs)
        If _fileChanged IsNot Nothing Then
          _fileChanged.Invoke(sender, e)
        End If
      End RaiseEvent
    End Event

    ''' <summary>
    ''' Built when recording starts from the stopped state. It is reused on resume and written at
    ''' the top of every new file after a rollover.
    ''' </summary>
    Private _header As AbstractFileHeader
    ''' <summary>
    ''' Recent-frame buffer, created fresh by each Start with the record's FrameCount. On rollover
    ''' its contents are copied into the new file and used to re-index marks.
    ''' </summary>
    Private _history As HistoryBuffer

    ''' <summary>
    ''' 保存记录历史
    ''' </summary>
    ''' <remarks></remarks>
    Private _historyCollection As HistoryCollection

    Private _projectEntity As ProjectEntity
    Private _recordEntity As RecordEntity
    Private _serialSetting As SerialSettingEntity
    Private _bufferPool As BufferPool
    Private _viewBuffer As ViewBuffer
    Private _writeStream As DataFileStream
    Private _projectFileManager As ProjectFileManager
    ''' <summary>
    ''' Serializes Mark, on the caller's thread, against the rollover in UpdateFileName, on the
    ''' worker thread, over MarkCollection and the .cfg write.
    ''' </summary>
    Private ReadOnly _markLock As New Object

    ''' <summary>
    ''' Serialized as a "History" element of HistoryEntity items. Start and each rollover add the
    ''' current file to it, so it must be set before Start.
    ''' </summary>
    <XmlArrayItem(GetType(HistoryEntity))>
    <XmlArray("History")>
    Public Property HistoryCollection As HistoryCollection
      Get
        Return _historyCollection
      End Get
      Set(value As HistoryCollection)
        _historyCollection = value
      End Set
    End Property

    <XmlIgnore>
    Public Property ProjectEntity As ProjectEntity
      Get
        Return _projectEntity
      End Get
      Set(value As ProjectEntity)
        _projectEntity = value
      End Set
    End Property

    Public Property RecordEntity As RecordEntity
      Get
        Return _recordEntity
      End Get
      Set(value As RecordEntity)
        _recordEntity = value
      End Set
    End Property

    Public Property SerialSetting As SerialSettingEntity
      Get
        Return _serialSetting
      End Get
      Set(value As SerialSettingEntity)
        _serialSetting = value
      End Set
    End Property

    Public Property BufferPool As BufferPool
      Get
        Return _bufferPool
      End Get
      Set(value As BufferPool)
        _bufferPool = value
        ' Assigning the pool also builds a new ViewBuffer over it. So BufferPool must be set
        ' before Start or Load, and any ViewBuffer reference taken earlier goes stale.
        _viewBuffer = New ViewBuffer(value)
      End Set
    End Property

    Public ReadOnly Property ViewBuffer As ViewBuffer
      Get
        Return _viewBuffer
      End Get
    End Property

    ''' <summary>
    ''' Zero before the first Start; otherwise the writer's count, which Mark stores as the mark's
    ''' record number.
    ''' </summary>
    Public ReadOnly Property RecordCount As Integer
      Get
        If _writeStream Is Nothing Then
          Return 0
        Else
          Return _writeStream.RecordCount
        End If
      End Get
    End Property

    ''' <summary>
    ''' 获取/设置录制状态
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property RecordState As RecordState = DynaDoctor.RecordState.Stoped

    Protected ReadOnly Property WriteStream As DataFileStream
      Get
        Return _writeStream
      End Get
    End Property

    Protected ReadOnly Property History As HistoryBuffer
      Get
        Return _history
      End Get
    End Property

    Private _isPause As Boolean = False
    ''' <summary>
    ''' Stop flag polled by Execute. Start clears it, and Pause and Stop set it before joining the
    ''' worker.
    ''' </summary>
    Private _isStoped As Boolean = False

    ''' <summary>
    ''' Time of the previous loop pass; the midnight rollover test compares its day-of-month with
    ''' today's.
    ''' </summary>
    Dim _lastJudgeTime As DateTime = DateTime.Now

    ''' <summary>
    ''' 最后接收的时间
    ''' </summary>
    ''' <remarks></remarks>
    Dim _lastReceivedTime As DateTime = DateTime.Now

    ''' <summary>
    ''' 最后更新的时间(文件创建,新记录被创建等触发更新)
    ''' </summary>
    ''' <remarks></remarks>
    Dim _lastUpdateTime As DateTime = DateTime.Now

    ''' <summary>
    ''' 最后标记时间(用于解决快速连续点两下)
    ''' </summary>
    ''' <remarks></remarks>
    Dim _lastMarkTime As DateTime = DateTime.Now

    ''' <summary>
    ''' 最后保存时间
    ''' </summary>
    ''' <remarks></remarks>
    Private _lastSaveTime As DateTime = DateTime.Now

    ''' <summary>
    ''' 首次保存时间
    ''' </summary>
    ''' <remarks></remarks>
    Private _firstSaveTime As DateTime? = Nothing

    ''' <summary>
    ''' 已保存帧数
    ''' </summary>
    ''' <remarks></remarks>
    Protected _saveRecordCount As Integer = 0

    ''' <summary>
    ''' Wraps a non-nullable field, so it is never Nothing; before the first save it holds the time
    ''' Start ran.
    ''' </summary>
    Public ReadOnly Property LastSaveTime As DateTime?
      Get
        Return _lastSaveTime
      End Get
    End Property


    ''' <summary>
    ''' Nothing until the first save after Start or after a rollover.
    ''' </summary>
    Public ReadOnly Property FirstSaveTime As DateTime?
      Get
        Return _firstSaveTime
      End Get
    End Property
    ''' <summary>
    ''' Reset to zero by Start and by each rollover; the field is protected so SaveFrame
    ''' implementations can update it.
    ''' </summary>
    Public ReadOnly Property SaveCount As Integer
      Get
        Return _saveRecordCount
      End Get
    End Property
    ''' <summary>
    ''' 是否可压缩
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IsCompactable As Boolean

    Public Overrides Sub Start()
      _isStoped = False

      ' All timers restart from one instant, so the first save waits a full interval and the
      ' hourly rollover counts from now.
      Dim _now As Date = DateTime.Now
      _lastJudgeTime = _now
      _lastSaveTime = _now
      _lastUpdateTime = _now
      _lastMarkTime = _now

      _firstSaveTime = Nothing
      _saveRecordCount = 0

      '写文件逻辑,只要选择刚开始监视就新建一个文件,停止后继续监视则追加到尾部
      Dim _fileMode As FileMode = FileMode.OpenOrCreate
      ' Starting from Stoped overwrites the file, drops old marks and builds a new header.
      ' Resuming from Pause opens the same file, and the seek below appends to it.
      If RecordState = DynaDoctor.RecordState.Stoped Then
        _fileMode = FileMode.Create

        If ProjectEntity IsNot Nothing Then ProjectEntity.MarkCollection.Clear()

        ''只创建一次文件头
        _header = (New File.FileHeaderFactory).GetFileHeader(RecordEntity.FileType, RecordEntity.SystemType, SerialSetting.CommunicationFormat)
        ' The comment typed in the Save dialog goes into the DD5 header, where Browse and Edit read it.
        If TypeOf _header Is File.Dd5FileHeader Then DirectCast(_header, File.Dd5FileHeader).Comment = RecordEntity.Comment

      End If

      Dim _factory As New FileStreamFactory
      _writeStream = _factory.GetFileStream(RecordEntity.FileType, RecordEntity.FileVersion, SerialSetting.CommunicationFormat, RecordEntity.FileName, _fileMode, FileAccess.ReadWrite, FileShare.ReadWrite)
      If RecordState = DynaDoctor.RecordState.Pause Then
        _writeStream.Seek(0, SeekMode.End)
      End If

      _viewBuffer.Mode = OperatingMode.Record
      _viewBuffer.Format = SerialSetting.CommunicationFormat
      ' The view reads the same file through its own read-only stream; FileShare.ReadWrite lets it
      ' follow rows while the writer appends.
      _viewBuffer.Stream = _factory.GetFileStream(RecordEntity.FileType, RecordEntity.FileVersion, SerialSetting.CommunicationFormat, RecordEntity.FileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)

      ' Created lazily here. Mark and UpdateProjectFile rely on it, so neither may run before the
      ' first Start.
      If _projectFileManager Is Nothing Then
        _projectFileManager = New ProjectFileManager
      End If
      UpdateProjectFile()

      ''创建历史记录
      _history = New HistoryBuffer() With {.FrameCount = RecordEntity.FrameCount}

      ' Requires ProjectEntity and HistoryCollection to be set.
      HistoryCollection.AddFileHistory(RecordEntity.FileName, ProjectEntity.SystemType)

      MyBase.Start()
      RecordState = DynaDoctor.RecordState.Running
    End Sub

#Region "记录"
    ''' <summary>
    ''' 暂停记录
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Pause()
      ' Only a running recording can pause, and without a worker thread there is nothing to join.
      If RecordState <> DynaDoctor.RecordState.Running Then
        Exit Sub
      End If
      If WorkerThread Is Nothing OrElse (WorkerThread.ThreadState And Threading.ThreadState.Running) <> 0 Then
        Exit Sub
      End If

      ' The flag is set before Join so the loop exits at its next check. The writer is closed only
      ' once the worker can no longer write to it, and Start later reopens it in append mode.
      _isStoped = True
      WorkerThread.Join(-1)
      _writeStream.Close()

      RecordState = DynaDoctor.RecordState.Pause
    End Sub

    Public Overrides Sub [Stop]()
      If RecordState <> DynaDoctor.RecordState.Running Then
        Exit Sub
      End If
      If WorkerThread Is Nothing OrElse (WorkerThread.ThreadState And Threading.ThreadState.Running) <> 0 Then
        Exit Sub
      End If

      _isStoped = True
      ' Execute's catch calls Stop on the worker itself, where joining its own thread would never
      ' return. So the join is skipped there and the loop exits on the flag.
      If Threading.Thread.CurrentThread IsNot WorkerThread Then WorkerThread.Join(-1)
      _writeStream.Close()

      ' In hidden mode the finished file is also converted to SWRT as folder\name_s.dat.
      If RecordEntity.HiddenMode Then
        Convert(RecordEntity.FileName)
      End If

      RecordState = DynaDoctor.RecordState.Stoped
    End Sub

    ''' <summary>
    ''' 分割点
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Mark()
      ' A second mark is ignored while the newest frame time is unchanged, so a quick double click
      ' adds one mark. With no records yet it always marks.
      If Me.RecordCount = 0 OrElse Not Date.Equals(_lastMarkTime, BufferPool.MostRecently.Time) Then
        _lastMarkTime = BufferPool.MostRecently.Time

        SyncLock _markLock
          ' The mark keeps the current record count as its position and the frame time, which the
          ' rollover later uses to find it in the history.
          ProjectEntity.MarkCollection.Add(New MarkEntity(Me.RecordCount, _lastMarkTime))

          Dim _cfgPath As String = RecordEntity.FileName
          ' The .cfg name keeps the data file's extension, so folder\a.dd5 gives folder\a.dd5.cfg.
          ' Unlike UpdateProjectFile, this write happens for every file type.
          _cfgPath = String.Format("{0}\{1}.cfg", Path.GetDirectoryName(_cfgPath), Path.GetFileName(_cfgPath))
          _projectFileManager.Write(_cfgPath, ProjectEntity)
        End SyncLock
      End If
    End Sub
    '转换为SWRT
    Private Sub Convert(source As String)

      ' folder\a.dd5 becomes folder\a_s.dat, beside the source.
      Dim _destination As String = String.Format("{0}\{1}_s.dat", Path.GetDirectoryName(source), Path.GetFileNameWithoutExtension(source))
      Convert(source, _destination)
    End Sub

    ''' <summary>
    ''' Describes the source with the record's type and version, and the target as SWRT in the same
    ''' communication format, then hands both to ConvertController.BeginExecute.
    ''' </summary>
    Private Sub Convert(source As String, destination As String)
      Dim _sourceEntity As New ConvertEntity With {.CommunicationFormat = SerialSetting.CommunicationFormat, .FileType = RecordEntity.FileType, .FileVersion = RecordEntity.FileVersion}
      _sourceEntity.FilePathCollection.Add(source)

      Dim _destinationEntity As New Entity.ConvertEntity With {.CommunicationFormat = SerialSetting.CommunicationFormat, .FileType = FileType.SWRT}
      _destinationEntity.FilePathCollection.Add(destination)

      Dim _controller As New Controller.ConvertController With {.SourceEntity = _sourceEntity, .DestinationEntity = _destinationEntity}
      _controller.BeginExecute()
    End Sub

    ''' <summary>
    ''' 历史还原
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub BeginLoad()
      ' Runs Load on a thread-pool thread through the delegate's BeginInvoke, so the outcome
      ' arrives only through the process-state notification.
      Dim _worker As New MethodInvoker(AddressOf Load)
      _worker.BeginInvoke(Nothing, Nothing)
    End Sub

    Public Sub Load()
      Try
        Dim _factory As New FileStreamFactory
        ' Clears the live frames before the view switches to replay.
        BufferPool.Frame.Clear()

        _viewBuffer.Mode = OperatingMode.History
        _viewBuffer.Format = SerialSetting.CommunicationFormat
        ' Opened with FileShare.Read, so this fails while another stream holds the file for
        ' writing, and that ends in the Faulted report.
        _viewBuffer.Stream = _factory.GetFileStream(RecordEntity.FileType, RecordEntity.FileVersion, SerialSetting.CommunicationFormat, RecordEntity.FileName, FileMode.Open, FileAccess.Read, FileShare.Read)
        _viewBuffer.Force(IsCompactable)

        ' Both Succeeded and Faulted are raised from the background thread.
        OnProcessStateChange(VALRIVIA.Framework.UI.Forms.Control.ProcessState.Succeeded)
      Catch ex As Exception
        ' Any exception, including a failed open, is reported as Faulted with the exception
        ' instead of being thrown.
        OnProcessStateChange(VALRIVIA.Framework.UI.Forms.Control.ProcessState.Faulted, ex)
      End Try
    End Sub
#End Region

    Public Overrides Sub Execute()
      ' The header is written once per Start, before polling begins. Writing it leaves the position
      ' behind the header, so it is moved back to the end, behind the rows written before a pause.
      _writeStream.Write(_header)
      _writeStream.Seek(0, SeekMode.End)
      ' Ends only through the stop flag. An exception is logged and turned into Stop, which sets
      ' that flag, so the next pass exits.
      While True
        Try
          ' The 10 ms sleep sets the polling rate. The flag is checked after it, so Stop waits at
          ' most one sleep plus the current pass.
          System.Threading.Thread.Sleep(10)
          If _isStoped Then Exit While

          Dim _timeNow As DateTime = DateTime.Now

          ''#如果有文件更新
          If CheckFileUpdate() Then
            UpdateFileName()
          End If
          ' Updated after the rollover test so the midnight check compares against the previous
          ' pass.
          _lastJudgeTime = _timeNow

          '#保存帧(同时比较Buffer.Time与_lastSave,若没有变化说明不是新的一帧则放弃)
          If CheckSaveData() Then
            SaveFrame()
            ' Set once per file; the rollover resets it to Nothing.
            If Me._firstSaveTime Is Nothing Then
              Me._firstSaveTime = _timeNow
            End If
            _lastSaveTime = _timeNow
            Me._viewBuffer.ResetCount()
          End If
          'End: 记录文件
        Catch ex As Threading.ThreadAbortException
        Catch ex As Exception
          TraceWrite(ex)
          [Stop]()
        End Try
      End While
    End Sub

#Region "判断"
    ''' <summary>
    ''' 更新文件名
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckFileUpdate() As Boolean
      Dim _result As Boolean = False
      ' With a daily cycle and an update time of 00:00, it rolls over when the day-of-month
      ' differs from the previous pass. Any other time, e.g. 06:30, rolls over once the clock
      ' passes it while the last update is before today's 06:30; the rollover then moves the last
      ' update past it.
      Dim _updateTime As DateTime = RecordEntity.UpdateTime
      ' For hour cycles both times are cut to the hour. Last update 09:40 and now 11:05 give 09:00
      ' and 11:00, so Hours is 2, which triggers when the cycle's numeric value is 2 or less.
      If RecordEntity.Cycle <> Cycle.OneDay Then
        '如果按小时,则比较小时
        Dim _startTime As DateTime = DateTime.Parse(DateTime.Now.ToString("yyyy/MM/dd HH:00:00"))
        Dim _lastTime As DateTime = DateTime.Parse(_lastUpdateTime.ToString("yyyy/MM/dd HH:00:00"))
        Dim _span As TimeSpan = _startTime.Subtract(_lastTime)
        _result = _span.Hours >= RecordEntity.Cycle
      Else
        '如果为一天
        If _updateTime.Hour = 0 AndAlso _updateTime.Minute = 0 Then
          '如果为0:0分
          _result = Not DateTime.Now.Day.Equals(_lastJudgeTime.Day)
        Else
          '如果为自定义时间
          _result = (DateTime.Now.TimeOfDay > _updateTime.TimeOfDay AndAlso _lastUpdateTime < DateTime.Today.Add(_updateTime.TimeOfDay))
        End If
      End If
      Return _result
    End Function

    ''' <summary>
    ''' 检查是否需要保存
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckSaveData() As Boolean
      '如果帧缓冲池没有初始化完成,不保存
      If Not BufferPool.UsingReady Then
        Return False
      End If

      '此处需要有所限制,因为有可能循环缓冲区最后一个还是旧的数据,而用户的采样时间大于这个刷新时间,那么,可能会记录重复帧
      Dim _buffer As FrameBuffer = BufferPool.MostRecently
      ' A frame whose time matches the last one seen is skipped, so a slow sampler is not saved
      ' twice. The time is kept even when the interval test below refuses the save, so that frame
      ' is not saved later.
      If Date.Equals(_lastReceivedTime, _buffer.Time) Then
        Return False
      Else
        _lastReceivedTime = _buffer.Time
      End If

      '保存时间为秒或分
      Dim _spanOfNow As TimeSpan = DateTime.Now.Subtract(_lastSaveTime)
      ' Intervals are in seconds; from 60 up they are compared as minutes, e.g. 120 needs
      ' TotalMinutes of at least 2, the same threshold.
      If RecordEntity.Interval >= 60 Then
        Return (_spanOfNow.TotalMinutes >= RecordEntity.Interval / 60.0)
      Else
        Return (_spanOfNow.TotalSeconds >= RecordEntity.Interval)
      End If

    End Function

    ''' <summary>
    ''' Implemented by the subclass. Execute calls it on the worker thread each time CheckSaveData
    ''' passes, then stamps the save time.
    ''' </summary>
    Protected MustOverride Sub SaveFrame()


    Private Sub UpdateFileName()
      ' The old file is closed and, in hidden mode, converted before the name changes.
      _writeStream.Close()
      If RecordEntity.HiddenMode Then
        Convert(RecordEntity.FileName)
      End If

      Dim _directory As String = Path.GetDirectoryName(RecordEntity.FileName)
      ' Falls back to .ddw only when there is no current file name.
      Dim _extension As String = ".ddw"
      If Not String.IsNullOrEmpty(RecordEntity.FileName) Then
        _extension = Path.GetExtension(RecordEntity.FileName)
      End If
      RecordEntity.FileName = FileUtils.GetNewFileName(_directory, RecordEntity.Cycle, _extension)

      Dim _factory As New FileStreamFactory
      ' The new file gets the same header and then every buffered history frame, so it opens with
      ' the data that led up to the rollover.
      _writeStream = _factory.GetFileStream(RecordEntity.FileType, RecordEntity.FileVersion, SerialSetting.CommunicationFormat, RecordEntity.FileName, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
      _writeStream.Write(_header)

      '把历史先写入新文件的头部,全部历史记录
      For Each _one In _history.ToArray
        _writeStream.Write(_one)
      Next

      _viewBuffer.Stream = _factory.GetFileStream(RecordEntity.FileType, RecordEntity.FileVersion, SerialSetting.CommunicationFormat, RecordEntity.FileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)

      HistoryCollection.AddFileHistory(RecordEntity.FileName, ProjectEntity.SystemType)

      '如果某些Mark不在history中,则从列表中清除
      Dim _removedCount As Integer = 0
      SyncLock _markLock
        For i = 0 To ProjectEntity.MarkCollection.Count - 1
          ' Removing a mark shifts later ones down, so the index is offset by the count removed.
          ' With marks A, B, C and A removed, pass 1 reads position 0, which is B.
          Dim _mark As MarkEntity = ProjectEntity.MarkCollection(i - _removedCount)
          ' Marks whose frame time is no longer in the history are dropped. The rest are
          ' renumbered to their position there, matching the rows just copied.
          Dim _index As Integer = _history.FindHistory(_mark.ReceivedTime)
          If _index < 0 Then
            ProjectEntity.MarkCollection.Remove(_mark)
            _removedCount += 1
          Else
            _mark.No = _index
          End If
        Next

        ' The .cfg is rewritten under the lock so it matches the re-indexed marks.
        UpdateProjectFile()
      End SyncLock

      ' Resetting this starts the next hourly span and satisfies a custom daily time until the
      ' next day.
      _lastUpdateTime = DateTime.Now
      _firstSaveTime = Nothing
      _saveRecordCount = 0

      OnFileChanged()
    End Sub

    Private Sub UpdateProjectFile()
      ' Only DD5 recordings keep a .cfg beside the data file.
      If RecordEntity.FileType = FileType.DD5 Then
        Dim _cfgPath As String = RecordEntity.FileName
        '修改Cfg文件
        _cfgPath = String.Format("{0}\{1}.cfg", Path.GetDirectoryName(_cfgPath), Path.GetFileName(_cfgPath))
        _projectFileManager.Write(_cfgPath, ProjectEntity)
      End If
    End Sub
#End Region


#Region "事件"

    Protected Sub TraceWrite(ex As Exception)
      Dim _builder As New Text.StringBuilder

      ' VB strings have no escapes, so \n is two literal characters used as a placeholder and
      ' replaced with vbNewLine below.
      _builder.AppendFormat("[{0}]\n", Now)
      _builder.AppendFormat("(HashCode)  0x{0:X}\n", ex.Source.GetHashCode())
      _builder.AppendFormat("(Source)    {0}\n", ex.Source)
      _builder.AppendFormat("(Name)      {0}\n", ex.TargetSite.Name)
      _builder.AppendFormat("(Exception) {0}\n", ex.Message)
      _builder.AppendFormat("(StackTrace)\n{0}\n", ex.StackTrace)

      _builder = _builder.Replace("\n", vbNewLine)

      Trace.WriteLine(_builder.ToString())

      Dim _loggingDirectory As String = String.Format("{0}\log", VALRIVIA.Framework.Util.AppUtils.GetAppPath)

      If Not IO.Directory.Exists(_loggingDirectory) Then
        IO.Directory.CreateDirectory(_loggingDirectory)
      End If

      ' One log file per day in the application's log folder, named from the product name and
      ' yyyy-MM-dd, and appended to.
      Dim _filePath As String = String.Format("{0}\{1}{2}.log", _loggingDirectory, Application.ProductName, DateTime.Now.ToString("yyyy-MM-dd"))

      Using _writer As New IO.StreamWriter(_filePath, True)
        _writer.Write(_builder.ToString)
        _writer.Close()
      End Using

    End Sub

    ''' <summary>
    ''' 触发文件改变事件
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub OnFileChanged()
      OnFileChanged(New FileChangedEventArgs(RecordEntity.FileName))
    End Sub

    ''' <summary>
    ''' 触发文件改变事件
    ''' </summary>
    ''' <param name="filePath"></param>
    ''' <remarks></remarks>
    Protected Sub OnFileChanged(filePath As String)
      OnFileChanged(New FileChangedEventArgs(filePath))
    End Sub

    ''' <summary>
    ''' 触发文件改变事件
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub OnFileChanged(e As FileChangedEventArgs)
      If _fileChanged Is Nothing Then Return
      If SynchronizingObject IsNot Nothing Then
        ' With a synchronizing object the event is posted through its BeginInvoke, so handlers run
        ' on its thread and the worker does not wait. Without one, handlers run on the calling
        ' thread.
        SynchronizingObject.BeginInvoke(_fileChanged, {Me, e})
      Else
        _fileChanged.Invoke(Me, e)
      End If
    End Sub
#End Region
  End Class
End Namespace
