' Runs a refrigerant-amount check window with three sheets (system data, current status and
' operating history) that show recorded data and accept check inputs. In Record mode,
' RefreshOperation starts a background loop that refreshes the grids every 200 ms. In History
' mode, the user moves through recorded entries with the scroll bar, the record-number box or the
' arrow keys, and each move refreshes the grids. Edits to mapped sheet cells are copied into
' UnitStatus, and the CheckCondition property decides the label text, whether OK is enabled and
' whether the grids may be overwritten. Initialize must finish reading the cell map and building
' the sheet wrappers before the first grid refresh.
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Sheets

Public NotInheritable Class RefrigerantCompleteDialog
    Inherits ChildWindow

#Region " Constant Define "

    ''' <summary>選択されているシート列インデックス</summary>
    Private Const RefrigerantColumnIndex As Integer = 4

    ''' <summary>選択されているシート行インデックス</summary>
    Private Const RefrigerantRowIndex As Integer = 0

    ''' <summary>[冷媒量判定]の最大値</summary>
    Private Const RefrigerantMaximum As Integer = 100

    ''' <summary>[冷媒量判定]の最小値</summary>
    Private Const RefrigerantMinimum As Integer = -50

#End Region

#Region " Member Variable "


    ''' <summary>
    ''' The three wrappers are built in SetGridItem and captured once by SetGridValue's static
    ''' array, so they must exist before the first grid refresh.
    ''' </summary>
    Private _systemDataSheet As Sheets.TableGridSheets          ''' <summary>[システムデータ]のシート</summary>
    Private _statusSheet As Sheets.TableGridSheets              ''' <summary>[現在ステータス]のシート</summary>
    Private _historySheet As Sheets.TableGridSheets             ''' <summary>[運転履歴]のシート</summary>

    ''' <summary>
    ''' Loaded in Initialize, this maps a sheet name, column and row to a named refrigerant value
    ''' and to any cells that a checkbox enables.
    ''' </summary>
    Private _statusCellCollection As StatusCellCollection       ''' <summary>シート編集項目コレクション</summary>

#End Region

#Region " Property(Override) "

    Public Overrides Property ScrollPosition As Integer
        Get
            Return MyBase.ScrollPosition
        End Get
        Set(ByVal value As Integer)
            ' While the window is hidden, only the base value changes. While it is visible, the
            ' scroll bar follows, and the window reacts through HistoryHScrollBar_ValueChanged.
            MyBase.ScrollPosition = value
            If Me.Visible Then
                Me.HistoryHScrollBar.Value = value
            End If
        End Set
    End Property

    Public Overrides ReadOnly Property IsAutoFollowing As Boolean
        Get
            ' True only when the scroll bar sits at its Maximum, which is the newest record.
            Return Not Me.HistoryHScrollBar.Value <> Me.HistoryHScrollBar.Maximum
        End Get
    End Property

#End Region

#Region " Property "

    Private _checkCondition As CheckCondition = CheckCondition.Nothing
    Private Property CheckCondition As CheckCondition
        Get
            Return Me._checkCondition
        End Get
        Set(value As CheckCondition)
            Me._checkCondition = value
            ' Every assignment refreshes the label and OK button for the current operating mode,
            ' even when the value is unchanged.
            Me.ChangeConditionControl(Me._checkCondition, Parameter.RecordSetting.OperatingMode)
        End Set
    End Property

#End Region

#Region " Event(Form) "

    ''' <summary>
    ''' [KeyDown]
    ''' </summary>
    Private Sub RefrigerantCompleteDialog_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' Arrow keys step through records only in History mode. In Record mode the key events
            ' pass through untouched.
            If Parameter.RecordSetting.OperatingMode <> OperatingMode.History Then
                Return
            End If
            ' The bounds checks keep Value inside Minimum..Maximum, which the scroll bar requires.
            ' Value changes go through HistoryHScrollBar_ValueChanged.
            If e.KeyCode = Keys.Left AndAlso Me.HistoryHScrollBar.Value > Me.HistoryHScrollBar.Minimum Then
                Me.HistoryHScrollBar.Value -= 1
                Me.Refresh()
                e.Handled = True
            ElseIf e.KeyCode = Keys.Right AndAlso Me.HistoryHScrollBar.Value < Me.HistoryHScrollBar.Maximum Then
                Me.HistoryHScrollBar.Value += 1
                Me.Refresh()
                e.Handled = True
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' [FormClosed]
    ''' </summary>
    Private Sub RefrigerantCompleteDialog_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Only Record mode calls Start in RefreshOperation, so only it needs Stop here.
            If Parameter.RecordSetting.OperatingMode = OperatingMode.Record Then
                Me.Stop()
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' [SelectedUnitChanged]
    ''' </summary>
    Private Sub RefrigerantCompleteDialog_SelectedUnitChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SelectedUnitChanged
        Try
            If Parameter.RecordSetting.OperatingMode = OperatingMode.History Then
                Me.RefreshHistory()
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

#End Region

#Region " Event(Sheet Operation GroupBox) "

    ''' <summary>
    ''' [TextChanged]
    ''' </summary>
    Private Sub RecordNoTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RecordNoTextBox.TextChanged
        Try
            Dim data As String = Me.RecordNoTextBox.Text
            Dim buffer As Integer
            Dim value As Integer = 0
            ' Text that is not a number is ignored and left in the box.
            If Integer.TryParse(data, value) = False Then
                Return
            End If
            ' Saturate receives the scroll bar's Maximum and Minimum, and the result is written to
            ' Value.
            buffer = NumberUtils.Saturate(Me.HistoryHScrollBar.Maximum, Me.HistoryHScrollBar.Minimum, Integer.Parse(Me.RecordNoTextBox.Text))
            If Me.HistoryHScrollBar.Value <> buffer Then
                ' スクロールバーの値がバッファ値ではない場合のみ、変更
                Me.HistoryHScrollBar.Value = buffer
            End If
            ' Rewriting the text shows the adjusted number. The TextChanged this may raise then
            ' finds the scroll bar already at that value.
            Me.RecordNoTextBox.Text = buffer.ToString
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' [ValueChanged]
    ''' </summary>
    Private Sub HistoryHScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles HistoryHScrollBar.ValueChanged
        Try
            ' Storing the position first lets ChangeHistory read it through ScrollPosition.
            Me.ScrollPosition = Me.HistoryHScrollBar.Value
            Me.ChangeHistory()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' [Click]
    ''' </summary>
    Private Sub MoveToLastButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MoveToLastButton.Click
        ' Assigning Value raises ValueChanged, which updates the position, the text boxes and, in
        ' History mode, the grids.
        Me.HistoryHScrollBar.Value = Me.HistoryHScrollBar.Maximum
    End Sub

#End Region

#Region " Event(Sheet Status & History) "

    ''' <summary>
    ''' [CellCheckedChanged]
    ''' </summary>
    Private Sub Sheet_CellCheckedChanged(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelleSheet.CellNotifyEventArgs) Handles RefrigerantSystemDataSheet.CellCheckedChanged
        Try
            Dim sheet As BaseSheet = DirectCast(sender, BaseSheet)
            ' Cells with no entry in the cell map are ignored.
            Dim statusCell As StatusCellEntity = _statusCellCollection.GetEntity(sheet.Name, e.Position.Column, e.Position.Row)
            If statusCell Is Nothing Then
                Return
            End If
            For Each enabledCell As StatusCellEntity In statusCell.EnabledLink
                ' Every linked cell is enabled or disabled to match the checkbox's new state.
                sheet.Item(enabledCell.Column, enabledCell.Row).Enabled = Convert.ToBoolean(sheet.ActiveCell.Value)
            Next
            sheet.SetValue(e.Position, sheet.ActiveCell.Value)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' [ValueChanged]
    ''' </summary>
    Private Sub Sheet_ValueChanged(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelleSheet.ValueChangedEventArgs) Handles RefrigerantSystemDataSheet.ValueChanged, RefrigerantStatusSheet.ValueChanged
        Try
            Dim sheet As BaseSheet = DirectCast(sender, BaseSheet)
            Dim statusCell As StatusCellEntity = _statusCellCollection.GetEntity(sheet.Name, e.Position.Column, e.Position.Row)
            If statusCell Is Nothing Then
                Return
            End If
            ' The named refrigerant value in UnitStatus takes the cell's current value.
            UnitStatus.SetRefrigerantValues(statusCell.Name, sheet.GetValue(e.Position))
            ' Once a result number of zero or more exists and the check is not finished, the
            ' window enters ModeActive. This enables OK and stops background and history grid
            ' refreshes from overwriting the sheets.
            If Me.CheckCondition <> CheckCondition.ModeCompleted AndAlso UnitStatus.Refrigerant.ResultNo >= 0 Then
                Me.CheckCondition = CheckCondition.ModeActive
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

#End Region

#Region " Event(Control Status Change) "

    Private Sub OkActionButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OkActionButton.Click
        Try
            ' ModeCompleted disables OK, shows the completion message and lets grid refreshes
            ' resume.
            Me.CheckCondition = CheckCondition.ModeCompleted
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub CancelActionButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelActionButton.Click
        Try
            Me.Close()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

#End Region

#Region " Method(Override) "

    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        Me.ChangeControlVisible()
        Dim manager As New Manager.StatusCellManager
        ' The cell map must be loaded before SetStatusValue and before any sheet event looks up a
        ' cell.
        _statusCellCollection = manager.Read()
        Me.SetEditor()
        Me.SetGridItem()
        Me.SetStatusValue()
        ' RefreshOperation may start the background loop, which calls SetGridValue, so SetGridItem
        ' has to run first.
        Me.RefreshOperation()
        Me.RefreshHistory()
    End Sub

    Protected Overloads Overrides Sub BackgroundWorkerMethod()
        Try
            While True
                ' The loop runs until the thread is aborted and polls every 200 ms.
                Threading.Thread.Sleep(200)
                If Recorder.ViewBuffer.UsingReady Then
                    ' 画面表示用のバッファを使用できる場合
                    If Me.CheckCondition = CheckCondition.ModeActive Then
                        ' 判定中の場合
                    Else
                        ' 判定中ではない場合
                        If Me.InvokeRequired Then
                            ' SetGridValue touches controls, so it is marshalled to the UI thread
                            ' when called from the worker.
                            Me.Invoke(New MethodInvoker(AddressOf Me.SetGridValue))
                        Else
                            Me.SetGridValue()
                        End If
                    End If
                End If
            End While
        Catch ex As Threading.ThreadAbortException
            ' スレッド停止
        Catch ex As Exception
            ' Any other failure is rethrown to the caller. Only ThreadAbortException counts as a
            ' normal exit.
            Throw
        End Try
    End Sub

#End Region

#Region " Method(Private) "

    Private Sub ChangeConditionControl(ByVal condition As CheckCondition, ByVal mode As OperatingMode)
        Select Case condition
            Case CheckCondition.Nothing
                Me.ConditionLabel.Text = Me.MessageManager.GetMessage(2201)
                Me.OkActionButton.Enabled = False
            Case CheckCondition.ModeActive
                Me.ConditionLabel.Text = Me.MessageManager.GetMessage(2202)
                Me.OkActionButton.Enabled = True
            Case CheckCondition.ModeCompleted
                ' The completion message differs between live recording and history playback.
                If mode = OperatingMode.Record Then
                    Me.ConditionLabel.Text = Me.MessageManager.GetMessage(2203)
                Else
                    Me.ConditionLabel.Text = Me.MessageManager.GetMessage(2204)
                End If
                Me.OkActionButton.Enabled = False
        End Select
    End Sub

    Private Sub ChangeControlVisible()
        Select Case Parameter.RecordSetting.OperatingMode
            Case OperatingMode.Record
                ' In Record mode, the history panel appears only when a file name is set and the
                ' view buffer holds at least one record. Other modes leave visibility unchanged.
                Me.HistoryPanel.Visible = If(Not String.IsNullOrEmpty(Parameter.RecordSetting.FileName) AndAlso Recorder.ViewBuffer.Count > 0, _
                                             True, False)
                Me.MoveToLastButton.Visible = True
            Case OperatingMode.History
                Me.HistoryPanel.Visible = If(Recorder.ViewBuffer.Count > 0, _
                                             True, False)
                Me.MoveToLastButton.Visible = False
        End Select
    End Sub

    Private Sub ChangeHistory()
        ' The position is synchronised even when there are no records to show.
        Me.SyncPosition()
        If Recorder.ViewBuffer.Count = 0 Then
            Return
        End If
        ' Elapsed time is shown in minutes with one decimal, for example 90 seconds gives "1.5".
        Me.ElapsedTimeTextBox.Text = Me.GetPassageTime(Me.ScrollPosition).TotalMinutes.ToString("f1")
        Me.DateandTimeTextBox.Text = Me.GetHistoryTime(Me.ScrollPosition).ToString("G")
        Me.RecordNoTextBox.Text = Me.ScrollPosition.ToString()
        ' While a check is active the grids keep the user's inputs. In Record mode the background
        ' loop does the refreshing instead.
        If Me.CheckCondition <> CheckCondition.ModeActive Then
            If Parameter.RecordSetting.OperatingMode = OperatingMode.History Then
                Me.SetGridValue()
            End If
        End If
    End Sub

    Protected Overrides Function CreateBitmap() As Bitmap
        Dim captureImage As Bitmap = MyBase.CreateBitmap()
        Dim sheets As New List(Of VALRIVIA.Framework.UI.Forms.Control.BasicSheet)
        sheets.Add(Me.RefrigerantSystemDataSheet)
        sheets.Add(Me.RefrigerantStatusSheet)
        sheets.Add(Me.RefrigerantHistorySheet)
        For Each source As VALRIVIA.Framework.UI.Forms.Control.BasicSheet In sheets
            ' The sheet's position is converted through screen coordinates into this window's
            ' client coordinates.
            Dim location As Point = source.Parent.PointToScreen(source.Location)
            Dim drawLocation As Point = Me.PointToClient(location)

            ' The point moves right by one resize border and down by the border plus the caption
            ' height, for example (10, 20) with border 4 and caption 23 becomes (14, 47). This
            ' places it within a capture that includes the window frame.
            drawLocation.Offset(SystemInformation.HorizontalResizeBorderThickness,
                                SystemInformation.HorizontalResizeBorderThickness +
                                SystemInformation.CaptionHeight)

            Dim rect As New Rectangle(drawLocation, source.Size)
            ' Each sheet is drawn over its own area of the base capture.
            source.DrawToBitmap(captureImage, rect)
        Next
        Return captureImage
    End Function

    Private Sub SetEditor()
        Dim editor As New BarSeriesEditor()
        editor.Minimum = RefrigerantMinimum
        editor.Maximum = RefrigerantMaximum
        editor.FillColor = SystemColors.Highlight
        editor.Padding = New Padding(0)
        RefrigerantStatusSheet(RefrigerantColumnIndex, RefrigerantRowIndex).Editor = editor
    End Sub

    Private Sub SetGridItem()
        Me._systemDataSheet = New TableGridSheets(Me.RefrigerantSystemDataSheet, Me.Analyzer)
        Me._systemDataSheet.Section = "RefrigerantSystemData"
        ' Each wrapper takes its items from IndicationCollection under its own section name.
        Me._systemDataSheet.SetItem(Me.IndicationCollection)
        Me._statusSheet = New TableGridSheets(Me.RefrigerantStatusSheet, Me.Analyzer)
        Me._statusSheet.Section = "RefrigerantStatus"
        Me._statusSheet.SetItem(Me.IndicationCollection)
        Me._historySheet = New TableGridSheets(Me.RefrigerantHistorySheet, Me.Analyzer)
        Me._historySheet.Section = "RefrigerantHistory"
        Me._historySheet.SetItem(Me.IndicationCollection)
    End Sub

    Private Sub SetGridValue()
        ' Static: the array is built on the first call and keeps those three references for the
        ' life of the method. Wrappers created later are never seen.
        Static targetSheets As Sheets.GridSheets() = {_systemDataSheet, _statusSheet, _historySheet}
        For Each item As TableGridSheets In targetSheets
            ' A sheet that is being edited is skipped, so the text being typed is not replaced.
            If item.BaseSheets.EditState = False Then
                item.SetValue()
            End If
        Next
    End Sub

    Private Sub SetStatusValue()
        For Each item As StatusCellEntity In _statusCellCollection
            ' ContainsKey searches only direct child controls. Entries whose sheet sits inside
            ' another container are skipped.
            If Me.Controls.ContainsKey(item.Sheet) Then
                DirectCast(Me.Controls.Item(item.Sheet), BaseSheet).SetValue(item.Column, item.Row, UnitStatus.Refrigerant.GetValue(item.Name))
            End If
        Next
    End Sub

#End Region

#Region " Method(Control) "

    Public Overrides Sub RefreshOperation()
        ' Stopping first ensures no earlier background loop survives before a new one may start.
        Me.Stop()
        Me.ChangeControlVisible()
        If Parameter.RecordSetting.OperatingMode = OperatingMode.Record Then
            ' Record mode starts a fresh check, while other modes show the check as finished.
            Me.CheckCondition = CheckCondition.Nothing
            Me.RecordState = Recorder.RecordState
            Me.Start()
        Else
            Me.CheckCondition = CheckCondition.ModeCompleted
        End If
        Me.HistoryHScrollBar.Minimum = 0
        ' The range covers indexes 0 to Count - 1, and an empty buffer gives a Maximum of -1.
        Me.HistoryHScrollBar.Maximum = Recorder.ViewBuffer.Count - 1
        ' A position outside the new range falls back to the first record.
        If Me.ScrollPosition < Me.HistoryHScrollBar.Minimum OrElse Me.ScrollPosition > Me.HistoryHScrollBar.Maximum Then
            Me.ScrollPosition = 0
        End If
    End Sub

    Public Overrides Sub RefreshHistory()
        ' A negative position means there is nothing to show.
        If Me.ScrollPosition < 0 Then
            Return
        End If
        ' When the scroll bar differs, assigning Value refreshes through ValueChanged. Otherwise
        ' ChangeHistory is called directly, so each call refreshes exactly once.
        If Me.HistoryHScrollBar.Value <> Me.ScrollPosition Then
            Me.HistoryHScrollBar.Value = Me.ScrollPosition
        Else
            Me.ChangeHistory()
        End If
    End Sub

    Public Overrides Sub RefreshMaximumPosition(maxCount As Integer)
        ' maxCount is a record count, so 120 records give a last index of 119.
        Me.HistoryHScrollBar.Maximum = maxCount - 1
    End Sub

    Public Overrides Sub FollowRecentlyRecord()
        ' Only panel visibility is rechecked, so the history panel appears once the buffer
        ' receives records.
        Me.ChangeControlVisible()
    End Sub

#End Region

End Class
