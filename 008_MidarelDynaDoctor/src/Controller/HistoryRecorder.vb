' Writes transfer histories to a file as update notifications arrive. The constructor subscribes
' to the notifier's HistoriesUpdated event and sets the target directory to the application
' document path, and nothing touches the disk until the first non-empty batch arrives. That batch
' creates the TransferHistoryManager from the localized Csv template, fixes the file name from its
' first entry's send time and makes sure the folder exists. Every later batch goes to the same
' manager and path.
Imports System.IO

Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Entity

Namespace Controller

    ''' <summary>
    ''' Carries one batch of histories to HistoriesUpdated handlers; the sequence is stored as
    ''' given, not copied.
    ''' </summary>
    Public Class HistoriesUpdatedEventArgs
        Inherits EventArgs

        Private ReadOnly _histories As IEnumerable(Of TransferHistory)

        Public Sub New(ByVal histories As IEnumerable(Of TransferHistory))
            _histories = histories
        End Sub

        Public ReadOnly Property Histories() As IEnumerable(Of TransferHistory)
            Get
                Return _histories
            End Get
        End Property

    End Class

    ''' <summary>
    ''' 送信履歴のファイル出力を処理します。
    ''' </summary>
    Public Class HistoryRecorder

        Private ReadOnly _notifier As IUpdateNotifier
        Private _manager As TransferHistoryManager
        ''' <summary>
        ''' Stays Nothing until the first non-empty batch, then never changes, so setting
        ''' CurrentDirectory afterwards does not redirect writing.
        ''' </summary>
        Private _filePath As String
        Private _CurrentDirectory As String

        ''' <summary>
        ''' インスタンスを生成します。
        ''' </summary>
        Public Sub New(ByVal notifier As IUpdateNotifier)
            _notifier = notifier
            AddHandler _notifier.HistoriesUpdated, AddressOf Me.Notifier_HistoriesUpdated

            Me.CurrentDirectory = AppUtils.GetAppDocumentPath()
        End Sub

        ''' <summary>
        ''' 履歴ファイルの設置先ディレクトリー を取得または設定します。
        ''' </summary>
        Public Property CurrentDirectory() As String
            Get
                Return _CurrentDirectory
            End Get
            Set(ByVal value As String)
                _CurrentDirectory = value
            End Set
        End Property

        ''' <summary>
        ''' 現在利用中の履歴ファイルパス を取得します。
        ''' </summary>
        Public ReadOnly Property FilePath() As String
            Get
                Return _filePath
            End Get
        End Property

        ''' <summary>
        ''' 履歴更新通知を受け取ります。
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        Private Sub Notifier_HistoriesUpdated(ByVal sender As Object, ByVal e As HistoriesUpdatedEventArgs)
            ' Materialized once so the length check and indexing don't enumerate the source
            ' repeatedly; an empty batch returns before initialization, leaving FilePath Nothing.
            Dim histories = e.Histories.ToArray()
            If 0 = histories.Length Then
                Return
            End If

            ' Lazy initialization keyed on _manager: the first batch's first entry decides the
            ' file name for every later write.
            If _manager Is Nothing Then
                Me.InitializeRecording(histories(0).SendDateTime)
            End If
            _manager.Write(_filePath, histories)
        End Sub

        ''' <summary>
        ''' ファイル記録の初期化処理を実行します。
        ''' </summary>
        ''' <param name="firstSendDateTime">記録される履歴データの対象送信日時</param>
        Private Sub InitializeRecording(ByVal firstSendDateTime As DateTime)
            Dim templatePath = LocalizeUtil.GetLocalizedPath("Csv")
            _manager = New TransferHistoryManager(templatePath)
            _filePath = Path.Combine(Me.CurrentDirectory, _manager.GetRecommendedFileName(firstSendDateTime))

            ' Creates the folder of the combined path rather than just CurrentDirectory, so the
            ' directory exists before the first Write.
            If Directory.Exists(Path.GetDirectoryName(_filePath)) = False Then
                Directory.CreateDirectory(Path.GetDirectoryName(_filePath))
            End If
        End Sub
    End Class
End Namespace
