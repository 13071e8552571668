' Shows a list of check codes read from an XML file and the details of the selected one.
' Initialize loads the collection, fills the list sheet through CheckCodeSheets, then calls the
' cell handler once so details show without a click.
Imports Midarel.DynaDoctor.Entity

Public Class CodeListWindow
    Inherits Midarel.DynaDoctor.ChildWindow

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

#Region "イベントハンドラ"

    Private Sub FileCloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FileCloseToolStripMenuItem.Click
        ' The menu item clicks the toolbar button, so both close paths share one handler and its
        ' error display.
        Me.CloseToolStripButton.PerformClick()
    End Sub

    Private Sub CloseToolStripButton_Click(sender As Object, e As EventArgs) Handles CloseToolStripButton.Click
        Try
            Me.Close()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub CheckCodeSheet_EnteredCell(sender As Object, e As EventArgs) Handles CheckCodeSheet.EnteredCell
        Try
            ' Rows whose Tag is not a CheckCodeEntity leave the detail sheet unchanged.
            If Not TypeOf CheckCodeSheet.Rows(CheckCodeSheet.ActivePosition.Row).Tag Is CheckCodeEntity Then
                Exit Try
            End If
            Dim check As CheckCodeEntity = DirectCast(CheckCodeSheet.Rows(CheckCodeSheet.ActivePosition.Row).Tag, CheckCodeEntity)
            ' Row 1 of the detail sheet takes code, name, determining method and contents in
            ' columns 0 to 3.
            DetailSheet.SetText(1, 0, check.Code)
            DetailSheet.SetText(1, 1, check.Name)
            DetailSheet.SetText(1, 2, check.DeterminingMethod)
            DetailSheet.SetText(1, 3, check.CheckContents)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region

#Region "オーバーライド"

    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        ' This must run first, because _checkCode is passed to the sheet builder next.
        LoadCheckCode()
        Dim checkSheets As New Sheets.CheckCodeSheets(CheckCodeSheet, _checkCode)
        checkSheets.SetValue()
        ' A negative row means nothing is active, and the handler would index Rows with it.
        If CheckCodeSheet.ActivePosition.Row >= 0 Then
            CheckCodeSheet_EnteredCell(CheckCodeSheet, New EventArgs())
        End If
    End Sub

#End Region

#Region "データ読み込み関数(業務ロジック)"

    Private Sub LoadCheckCode()
        ' The "CodeList" setting is read as a path relative to the application folder.
        Dim filename As String = IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath(), VALRIVIA.Framework.Util.AppUtils.GetAppSetting("CodeList"))
        Dim ser As New VALRIVIA.Framework.Serialization.XmlFileSerializer(Of CheckCodeCollection)
        _checkCode = ser.Deserialize(filename)
    End Sub

#End Region

#Region "プロパティ(変数)"

    Private _checkCode As Entity.CheckCodeCollection

#End Region
End Class
