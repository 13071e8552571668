' Provides a window for converting one file into another: the user picks a source file and a
' destination path, and the start button is enabled only while both boxes hold text. On start,
' Check confirms the source file exists, then Execute builds a ConvertController. Its source
' entity uses SourceFileType, and its destination entity is always FileType.SMMSi with
' SystemType.Dixmulti. The controller's Execute is handed to a WaitDialog, which is shown modally
' while the controller's state events reach the dialog and this window. Every handler catches
' exceptions and shows them rather than letting them escape the event.
Imports VALRIVIA.Framework.Common
Imports VALRIVIA.Framework.UI.Forms
Imports VALRIVIA.Framework.UI.Forms.Control
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports System.IO
Imports System.ComponentModel

Public Class TranslatorWindow

#Region " Fields "

    ''' <summary>ファイル種別を保持します。</summary>
    Private _SourceFileType As FileType

#End Region

#Region " コンストラクタ "

    ''' <summary>
    ''' コンストラクタです。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()

        '初期化処理
        SourceFileType = FileType.DynaDoctor

        'この呼び出しは、Windows フォーム/コンポーネント デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

#Region " プロパティ "

    ''' <summary>ファイル種別を取得または設定します。</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
    Public Property SourceFileType() As FileType
        Get
            Return _SourceFileType
        End Get
        Set(ByVal value As FileType)
            _SourceFileType = value
        End Set
    End Property

#End Region

#Region " メニュー実行イベント "

    ''' <summary>
    ''' 「終了」メニューがクリックされたタイミングで発生します。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FileExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FileExitToolStripMenuItem.Click
        Try
            Me.Close()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 「バージョン情報」メニューがクリックされたタイミングで発生します。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub HelpAboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpAboutToolStripMenuItem.Click
        Try
            Using form As New SplashWindow()
                form.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region

#Region " 入力行編集イベント "

    ''' <summary>
    ''' 元ファイル名が変更されたタイミングで発生します。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SourceFileTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SourceFileTextBox.TextChanged
        Try
            ChangeControlEnabled()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 元ファイル参照ボタンが押されたタイミングで発生します。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SourceBrowseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SourceBrowseButton.Click
        Try
            Using form As New OpenFileDialog()
                form.DefaultExt = MessageManager.GetMessage(3405)
                ' The filter text comes from message 3406 with the list from
                ' Parameter.GetOldFilterExtensions passed in as an argument; the destination
                ' dialog does the same with message 3408 and the new extensions.
                form.Filter = MessageManager.GetMessage(3406, Parameter.GetOldFilterExtensions())
                If form.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' The text box is filled only when the user confirms with OK. The assignment
                    ' raises TextChanged, which re-evaluates whether the start button is enabled.
                    SourceFileTextBox.Text = form.FileName
                End If
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 先ファイル名が変更されたタイミングで発生します。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DestinationFileTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DestinationFileTextBox.TextChanged
        Try
            ChangeControlEnabled()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 先ファイル参照ボタンが押されたタイミングで発生します。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DestinationBrowseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DestinationBrowseButton.Click
        Try
            Using form As New SaveFileDialog()
                form.DefaultExt = MessageManager.GetMessage(3407)
                form.Filter = MessageManager.GetMessage(3408, Parameter.GetNewFilterExtensions())
                If form.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    DestinationFileTextBox.Text = form.FileName
                End If
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 開始ボタンが押されたタイミングで発生します。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OkActionButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OkActionButton.Click
        Try
            ' Check runs first, so a missing source file throws before any controller is built.
            ' The ApplicationException catch must stay ahead of the general Exception catch,
            ' because it is the more specific type; validation messages go to
            ' ShowApplicationException and anything else goes to ShowException.
            Check()
            Execute()
        Catch ex As ApplicationException
            ShowApplicationException(ex)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 終了ボタンが押されたタイミングで発生します。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CancelActionButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelActionButton.Click
        Try
            Me.Close()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' コンバート状態通知が発生したタイミングで発生します。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ConvertStateChanged(ByVal sender As Object, ByVal e As ConvertStateChangedEventArgs)
        Select Case e.State
            Case ProcessState.Running
                ' Lets the window process pending messages each time the controller reports it is
                ' still running.
                Application.DoEvents()
            Case ProcessState.Cancel
                MessageManager.Show(3404, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Case ProcessState.Finish
                MessageManager.Show(3403, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Any other state is deliberately ignored here.
            Case Else
        End Select
    End Sub

#End Region

#Region " 初期処理 "

    ''' <summary>
    ''' 初期化を行います。
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        ' Brings the start button into line with the boxes' current text, so with both boxes empty
        ' it begins disabled.
        ChangeControlEnabled()

    End Sub

#End Region

#Region " 内部処理 "

    ''' <summary>
    ''' コントロールの使用可能状態を変更します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeControlEnabled()
        ' A box containing only spaces counts as filled, because only null or empty text is
        ' tested. For example, source "a.dat" with an empty destination gives False, and the
        ' button stays disabled.
        Dim value As Boolean

        ' 「開始」ボタン
        value = Not String.IsNullOrEmpty(SourceFileTextBox.Text) AndAlso _
                Not String.IsNullOrEmpty(DestinationFileTextBox.Text)
        OkActionButton.Enabled = value

    End Sub

    ''' <summary>
    ''' 変換元ファイルの存在をチェックします。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Check()
        ' File.Exists returns False rather than throwing for an empty or malformed path, so every
        ' bad input ends up as the same message 3401.
        If (Not IO.File.Exists(SourceFileTextBox.Text)) Then
            Throw New ApplicationException(MessageManager.GetMessage(3401))
        End If
    End Sub

    ''' <summary>
    ''' コンバートの実行
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Execute()
        ' A fresh controller is built on each start, so handlers and entities from an earlier run
        ' never carry over.
        Dim controller As New ConvertController()

        '変換元・変換先の設定
        controller.SourceEntity = New ConvertEntity()
        controller.SourceEntity.FileType = SourceFileType
        ' Both entities use CommunicationFormat.None. Only the source path and type come from this
        ' window; the destination type and system type are fixed.
        controller.SourceEntity.CommunicationFormat = CommunicationFormat.None
        controller.SourceEntity.FilePathCollection.Add(SourceFileTextBox.Text)
        controller.DestinationEntity = New ConvertEntity()
        controller.DestinationEntity.FileType = FileType.SMMSi
        controller.DestinationEntity.SystemType = SystemType.Dixmulti
        controller.DestinationEntity.CommunicationFormat = CommunicationFormat.None
        controller.DestinationEntity.FilePathCollection.Add(DestinationFileTextBox.Text)

        ' コンバート処理を実行
        Using form As New WaitDialog(New MethodInvoker(AddressOf controller.Execute))
            'イベント設定                                
            AddHandler controller.ProcessStateChanged, AddressOf form.ProcessStateChanged
            ' Both handlers are attached before the dialog is shown, so state notifications raised
            ' while it is open reach the dialog and ConvertStateChanged.
            AddHandler controller.ConvertStateChanged, AddressOf ConvertStateChanged

            '待機ダイアログを表示
            form.Message = MessageManager.GetMessage(3402)
            ' This call blocks until the dialog closes, so the handlers are detached only
            ' afterwards.
            form.ShowDialog(Me)

            'イベント除去
            RemoveHandler controller.ProcessStateChanged, AddressOf form.ProcessStateChanged
            ' Detaching both handlers stops the controller from holding references to the dialog
            ' and this window once the run ends.
            RemoveHandler controller.ConvertStateChanged, AddressOf ConvertStateChanged
        End Using
    End Sub

#End Region

End Class
