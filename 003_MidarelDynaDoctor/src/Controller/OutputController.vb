' Converts a list of source data files into CSV files, one output per source, reporting state and
' progress along the way. Execute builds a CSV manager from the configured properties and then
' pairs each source path with the destination path at the same index. For each pair it takes
' frames preloaded into SourceFrames, or reads them from the file, clears the analyzer's drawing
' buffer and passes the frames to the manager. All settings must be assigned before Execute runs,
' because they are read only when the manager is created.
Imports System.ComponentModel
Imports VALRIVIA.Framework.UI.Forms.Control
Imports Midarel.DynaDoctor.Manager
Namespace Controller
    ''' <summary>
    ''' csvデータを出力するコントローラー
    ''' </summary>
    Public Class OutputController
        Inherits AbstractOutputController

        ''' <summary>
        ''' Csv変換を行うマネージャー
        ''' </summary>
        ''' <remarks></remarks>
        Private _manager As AbstractCsvManager

        ''' <summary>
        ''' 進捗を報告する先のコントロール
        ''' </summary>
        ''' <remarks></remarks>
        Private _progressObject As ISynchronizeInvoke

        ''' <summary>
        ''' 変換元のバイト列
        ''' </summary>
        ''' <remarks></remarks>
        Private _sourceFrames As New List(Of List(Of Entity.Buffer.FrameBuffer))

        ''' <summary>
        ''' ソースファイルの設定
        ''' </summary>
        ''' <remarks></remarks>
        Private _sourceSetting As Entity.ConvertEntity

        ''' <summary>
        ''' デスティネーションの設定
        ''' </summary>
        ''' <remarks></remarks>
        Private _destinationSetting As Entity.ConvertEntity

        ''' <summary>
        ''' ダウンロードされたバッファを解析するクラス
        ''' </summary>
        ''' <remarks></remarks>
        Private _analyzer As IProtocolAnalyzer

        ''' <summary>
        ''' 出力する指示項目の集合
        ''' </summary>
        ''' <remarks></remarks>
        Private _indicationCollection As IEnumerable(Of Entity.IndicationItem)

        ''' <summary>
        ''' 状態表示を設定する処理
        ''' </summary>
        ''' <remarks></remarks>
        Private _setStatusAction As Action(Of IProtocolAnalyzer)

        ''' <summary>
        ''' 項目出力をすべきかを判定するオブジェクトのファクトリー
        ''' </summary>
        ''' <remarks></remarks>
        Private _outputRangeFactory As Ranges.IOutputRangeFactory

        ''' <summary>
        ''' 出力する際に切り捨てるデータサンプリングの間隔[秒]
        ''' </summary>
        ''' <remarks></remarks>
        Private _minimumIntervalSeconds As Double = 1.0

        ''' <summary>
        ''' 分離文字にカンマが使える場合 True
        ''' </summary>
        ''' <remarks></remarks>
        Private _CanCheckInSeparateChar As Boolean = False

        ''' <summary>
        ''' CSVデータの種別を取得または設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CsvType As Manager.CsvType = Manager.CsvType.Normal

        ''' <summary>
        ''' 変換元ファイルのフレーム集合を取得します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property SourceFrames As List(Of List(Of Entity.Buffer.FrameBuffer))
            Get
                ' Returns the live list, not a copy, so callers can add per-file frame lists.
                ' GetSourceFrame uses entry i instead of reading source file i whenever such an
                ' entry exists.
                Return _sourceFrames
            End Get
        End Property

        ''' <summary>
        ''' 変換元ファイルを設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SourceSetting As Entity.ConvertEntity
            Get
                Return _sourceSetting
            End Get
            Set(ByVal value As Entity.ConvertEntity)
                _sourceSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 変換後ファイルを設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DestinationSetting As Entity.ConvertEntity
            Get
                Return _destinationSetting
            End Get
            Set(ByVal value As Entity.ConvertEntity)
                _destinationSetting = value
            End Set
        End Property

        ''' <summary>
        ''' バッファを解析するクラスを設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Analyzer As IProtocolAnalyzer
            Get
                Return _analyzer
            End Get
            Set(ByVal value As IProtocolAnalyzer)
                _analyzer = value
            End Set
        End Property

        ''' <summary>
        ''' 出力する指示項目の集合を設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IndicationCollection As IEnumerable(Of Entity.IndicationItem)
            Get
                Return _indicationCollection
            End Get
            Set(ByVal value As IEnumerable(Of Entity.IndicationItem))
                _indicationCollection = value
            End Set
        End Property

        ''' <summary>
        ''' 状態表示を設定する処理を設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SetStatusAction As Action(Of IProtocolAnalyzer)
            Get
                Return _setStatusAction
            End Get
            Set(ByVal value As Action(Of IProtocolAnalyzer))
                _setStatusAction = value
            End Set
        End Property

        ''' <summary>
        ''' 項目出力をすべきかを判定するオブジェクトのファクトリーを設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OutputRangeFactory As Ranges.IOutputRangeFactory
            Get
                Return _outputRangeFactory
            End Get
            Set(ByVal value As Ranges.IOutputRangeFactory)
                ' If this stays Nothing, SetCsvManager substitutes a DefaultOutputRangeFactory.
                _outputRangeFactory = value
            End Set
        End Property

        ''' <summary>
        ''' 出力する際に切り捨てるデータサンプリングの間隔[秒]を取得または設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MinimumIntervalSeconds As Double
            Get
                Return _minimumIntervalSeconds
            End Get
            Set(ByVal value As Double)
                ' Passed to the manager once, when Execute creates it, so changing it during a run
                ' has no effect.
                _minimumIntervalSeconds = value
            End Set
        End Property

        ''' <summary>
        ''' 分離文字にカンマが使える場合 True を取得または設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CanCheckInSeparateChar As Boolean
            Get
                Return _CanCheckInSeparateChar
            End Get
            Set(ByVal value As Boolean)
                ' Like the other settings, it is captured by SetCsvManager at the start of
                ' Execute.
                _CanCheckInSeparateChar = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' 出力を行います
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub Execute()
            Try
                ' Start is reported before anything else. Ended and Abort are mutually exclusive
                ' ends of the run, because both come from this Try block.
                Me.OnConvertStateChange(ProcessState.Start)

                '' Csvマネージャーのセットアップ
                Me.SetCsvManager()

                ' When the source list is empty the loop does not run and Ended is reported
                ' straight away. The destination list is indexed with the same index, so it needs
                ' at least as many entries as the source list. Otherwise an exception ends the run
                ' as Abort.
                For index As Integer = 0 To Me.SourceSetting.FilePathCollection.Count - 1
                    '' ※処理中ファイルを通知する処理を呼び出し
                    Me.OnConvertStateChange(ProcessState.Processing, Me.SourceSetting.FilePathCollection(index), Me.DestinationSetting.FilePathCollection(index))

                    ' Preloaded frames win over reading. For example, with two preloaded lists and
                    ' three files, only the third file is read from disk.
                    Dim buffer As List(Of Entity.Buffer.FrameBuffer) = Me.GetSourceFrame(index)

                    '' 指示項目のリセット
                    If Me.Analyzer IsNot Nothing Then
                        ' The analyzer given to the manager is shared by every file, so its
                        ' drawing buffer is emptied here to keep one file's data out of the next
                        ' file's output.
                        Me.Analyzer.DrawingBuffer.Clear()
                    End If
                    ' ToArray hands the manager a separate array, so the list itself, possibly a
                    ' preloaded SourceFrames entry, is not handed over.
                    Me.Write(Me.DestinationSetting.FilePathCollection(index), buffer.ToArray)

                    '' 進捗率を更新
                    Dim per As Double = CType(index + 1, Double) / Me.SourceSetting.FilePathCollection.Count
                    ' Progress is the share of finished files. With three files, after the second
                    ' it is 2 / 3 * 100, about 66.67, and after the last it is exactly 100.
                    Me.OnProgressChange(per * 100I)

                Next

                Me.OnConvertStateChange(ProcessState.Ended)
            Catch ex As Exception
                ' Any exception, whether from reading, casting, indexing or writing, stops the
                ' loop and is reported with the exception attached. Files after the failing one
                ' are not processed.
                Me.OnConvertStateChange(ProcessState.Abort, ex)
            End Try
        End Sub

#Region "Read csv"

        ''' <summary>
        ''' ソースファイルのフレームの集合を取得する
        ''' </summary>
        ''' <param name="index">取得したいファイルリストのインデックス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetSourceFrame(ByVal index As Integer) As List(Of Entity.Buffer.FrameBuffer)
            Dim buffer As New List(Of Entity.Buffer.FrameBuffer)
            ' The condition is Count > index, so a preloaded list is used only when an entry
            ' exists at exactly this position.
            If Me._sourceFrames.Count > index Then
                ' The stored list itself is returned, not a copy.
                buffer = Me._sourceFrames(index)
            Else
                ' Reading fills a freshly created list, so nothing read from disk is added back
                ' into _sourceFrames.
                buffer.AddRange(Me.Read(Me.SourceSetting.FilePathCollection(index)))
            End If

            Return buffer
        End Function

        ''' <summary>
        ''' ダウンロードデータの読込を行います
        ''' </summary>
        ''' <param name="filePath">Csvファイルのパス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function Read(ByVal filePath As String) As Entity.Buffer.FrameBuffer()
            ' Every source file is read with the file type, version and communication format of
            ' the single SourceSetting, so all files in one run share one format.
            Return Me.Read(filePath, Me.SourceSetting.FileType, Me.SourceSetting.FileVersion, Me.SourceSetting.CommunicationFormat)
        End Function

        ''' <summary>
        ''' ダウンロードデータの読込を行います
        ''' </summary>
        ''' <param name="filePath">Csvファイルのパス</param>
        ''' <param name="type">ファイル種別</param>
        ''' <param name="fileVersion">ダウンロードファイルのバージョン</param>
        ''' <param name="format">通信フォーマット</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function Read(ByVal filePath As String, ByVal type As FileType, ByVal fileVersion As Integer, ByVal format As CommunicationFormat) As Entity.Buffer.FrameBuffer()
            Dim factory As New File.FileStreamFactory
            Dim frames As Entity.Buffer.FrameBuffer()
            ' FileMode.Open requires the file to exist. The Using block disposes the stream even
            ' when reading throws.
            Using fs As File.AbstractFileStream = factory.GetFileStream(type, fileVersion, format, filePath, IO.FileMode.Open)
                ' The cast throws if the factory returns some other AbstractFileStream. That
                ' exception reaches Execute's handler and aborts the run.
                Dim dataStream As File.DataFileStream = CType(fs, File.DataFileStream)

                '' 読み込むバッファプールを生成
                Dim pool As New File.BufferPool

                '' 読込開始
                dataStream.Seek(0, SeekMode.DataStart)
                ' The stream was first positioned at the data start, and then the data is read
                ' into the pool.
                dataStream.Read(pool)

                ''DD5ファイルの場合バッファプールを圧縮する
                If type = FileType.DD5 AndAlso format = CommunicationFormat.BufferUnit Then
                    ' Compaction runs only for DD5 files in BufferUnit format. Every other type
                    ' and format combination keeps the pool as read.
                    pool.Compaction()
                End If

                ' The frames are copied into an array while the stream is still open, before the
                ' Using block disposes it.
                frames = pool.Frame.ToArray
            End Using

            Return frames
        End Function

#End Region

        ''' <summary>
        ''' ファイルの書き込み
        ''' </summary>
        ''' <param name="filePath">出力するファイルパス</param>
        ''' <param name="buffer">出力するバイト集合</param>
        ''' <remarks></remarks>
        Private Sub Write(ByVal filePath As String, ByVal buffer() As Entity.Buffer.FrameBuffer)
            ' Requires SetCsvManager to have run first. Execute guarantees this by calling it
            ' before the loop.
            Me._manager.Output(filePath, buffer)
        End Sub

        ''' <summary>
        ''' CsvManagerのセットアップを行います
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub SetCsvManager()
            ' A new manager is built on every Execute call from the current property values. A
            ' missing OutputRangeFactory is replaced by the default one, while SynchronizingObject
            ' comes from the base class.
            Me._manager = Manager.CsvManagerFactory.Create(Me.CsvType, Me.Analyzer, Me.IndicationCollection, Me.SynchronizingObject, Me.SetStatusAction, If(Me.OutputRangeFactory Is Nothing, New Ranges.DefaultOutputRangeFactory, Me.OutputRangeFactory), Me.MinimumIntervalSeconds, Me.CanCheckInSeparateChar)
            ' The manager's state and progress events are routed to the controller's own handlers,
            ' so listeners subscribe to the controller rather than to the manager.
            AddHandler Me._manager.ConvertStateChanged, AddressOf Me._convertStateChanged
            AddHandler Me._manager.ProgressChanged, AddressOf Me._dataProgressChanged
        End Sub
    End Class
End Namespace
