Imports System.ComponentModel
Imports VALRIVIA.Framework.Globalization
Imports Midarel.DynaDoctor.Common
Imports Midarel.DynaDoctor.Entity

''' <summary>
''' The Graph operation window
''' </summary>
Public NotInheritable Class GraphSearchDialog

    ''' <summary> The operated window </summary>
    Private _operationWindow As GraphWindow

    ''' <summary> <see cref="INavigatable"/> </summary>
    Private _navigator As INavigatable

    ''' <summary> <see cref="GraphSettingEntity"/> </summary>
    Private _setting As GraphSettingEntity

    ''' <summary> Gets or sets <see cref="GraphWindow"/> </summary>
    <Browsable(False)> _
    Public Property OperationWindow As GraphWindow
        Get
            Return _operationWindow
        End Get
        Set(value As GraphWindow)
            _operationWindow = value
            ' A Nothing MdiParent leaves _navigator Nothing, which the ValueChanged handler
            ' checks; a parent not implementing INavigatable throws here.
            _navigator = CType(value.MdiParent, INavigatable)
        End Set
    End Property

    ''' <summary> Gets the screen information for display graph. </summary>
    <Browsable(False)> _
    Public Property Setting() As GraphSettingEntity
        Get
            Return _setting
        End Get
        Set(value As GraphSettingEntity)
            _setting = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the scroll position
    ''' </summary>
    ''' <value>A value to be set to this scroll position.</value>
    <Browsable(False)> _
    Public Overrides Property ScrollPosition As Integer
        Get
            Return MyBase.ScrollPosition
        End Get
        Set(value As Integer)
            MyBase.ScrollPosition = value
            ' ScrollBar.Value throws outside Minimum..Maximum, so an out-of-range position is kept
            ' in the base property only.
            If (Me.Visible AndAlso OrderRange.Within(value, Me.HistoryHScrollBar.Minimum, _
                                                             Me.HistoryHScrollBar.Maximum)) Then
                Me.HistoryHScrollBar.Value = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Handling key down event.
    ''' </summary>
    ''' <param name="sender">The event source</param>
    ''' <param name="e">The event argument</param>
    Private Sub GraphSearchDialog_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) _
        Handles MyBase.KeyDown
        Try
            ' Arrow-key stepping works only in history mode.
            If Parameter.RecordSetting.OperatingMode <> OperatingMode.History Then
                Return
            End If

            ' The bounds check keeps Value from leaving Minimum..Maximum, which would throw.
            If e.KeyCode = Keys.Left AndAlso Me.HistoryHScrollBar.Value > Me.HistoryHScrollBar.Minimum Then
                Me.HistoryHScrollBar.Value -= 1
                Me.Refresh()
                ' Handled stops the arrow key reaching the focused control, since KeyPreview
                ' routes it here first.
                e.Handled = True
            ElseIf e.KeyCode = Keys.Right AndAlso Me.HistoryHScrollBar.Value < Me.HistoryHScrollBar.Maximum Then
                Me.HistoryHScrollBar.Value += 1
                Me.Refresh()
                e.Handled = True
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles the Click event of the PrintToolStripMenuItem control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintToolStripMenuItem.Click
        Try
            Using printDialog As New PrintingImageDialog
                printDialog.Target = OperationWindow
                printDialog.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles the Click event of the ValueToolStripMenuItem control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs"/> instance containing the event data.</param>
    Private Sub ValueToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ValueToolStripMenuItem.Click
        Try
            Using searchDlg As New GraphValueSearchDialog
                searchDlg.Setting = Setting
                searchDlg.IndicationCollection = Me.IndicationCollection

                If searchDlg.ShowDialog(Me) <> DialogResult.OK Then
                    Return
                End If

                Me.HistoryHScrollBar.Value = Me.OperationWindow.Search(searchDlg.SearchPattern)
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles the TextChanged event of the RecordNoTextBox control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs"/> instance containing the event data.</param>
    Private Sub RecordNoTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecordNoTextBox.TextChanged
        Try
            Dim numStr As String = Me.RecordNoTextBox.Text
            Dim digit As Integer = 0
            ' Empty or non-numeric text is ignored and the bar keeps its position.
            If Not Integer.TryParse(numStr, digit) Then
                Return
            End If
            ' Text below the minimum is left as typed, since further digits may follow.
            If digit < Me.HistoryHScrollBar.Minimum Then
                Return
            End If

            ' Typed text is clamped to the bar maximum and written back; e.g. "250" with range
            ' 0..100 becomes "100", and the next TextChanged leaves it unchanged.
            Dim newNum As Integer = Midarel.DynaDoctor.Common.Util.NumberUtils.Saturate( _
                Me.HistoryHScrollBar.Maximum, Me.HistoryHScrollBar.Minimum, Integer.Parse(Me.RecordNoTextBox.Text))
            ' Setting Value writes RecordNoTextBox.Text back through ValueChanged, so it is
            ' assigned only on a real change.
            If Me.HistoryHScrollBar.Value <> newNum Then
                Me.HistoryHScrollBar.Value = newNum
            End If
            Me.RecordNoTextBox.Text = newNum.ToString()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles the ValueChanged event of the HistoryHScrollBar control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs"/> instance containing the event data.</param>
    Private Sub HistoryHScrollBar_ValueChanged(sender As Object, e As EventArgs) Handles HistoryHScrollBar.ValueChanged
        Try
            If _navigator IsNot Nothing Then
                _navigator.ScrollPosition = Me.HistoryHScrollBar.Value
            End If
            ' Display Record No.
            Me.RecordNoTextBox.Text = Me.HistoryHScrollBar.Value.ToString()
            ' Elapsed time since the first record
            Dim elapsedTime As TimeSpan = GetPassageTime(Me.HistoryHScrollBar.Value)
            ' One decimal place; e.g. 90 seconds shows as "1.5".
            Me.ElapsedTimeTextBox.Text = elapsedTime.TotalMinutes.ToString("f1")

            ' Date And Time
            Dim historyTime As Date = GetHistoryTime(Me.HistoryHScrollBar.Value)
            Me.DateandTimeTextBox.Text = historyTime.ToString("G")

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Initializes the contents of this form.
    ''' </summary>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        ' Items(0) is read below, so a missing setting or an empty item list closes the window
        ' instead.
        If _setting Is Nothing OrElse _setting.Items.Count = 0 Then
            ' close controls
            Me.Close()
            Return
        End If

        Dim graphSetting As GraphSettingItem = _setting.Items(0)

        ' #637: for any settings.
        Dim minimum As Integer = graphSetting.BottomAxis.ValidMinimum
        ' Clamps the valid range into the axis range; e.g. ValidMinimum -5 on an axis starting at
        ' 0 gives 0, and ValidMaximum 500 on an axis ending at 300 gives 300.
        If minimum < graphSetting.BottomAxis.Minimum Then
            minimum = graphSetting.BottomAxis.Minimum
        End If
        Dim maximum As Integer = graphSetting.BottomAxis.ValidMaximum
        If maximum > graphSetting.BottomAxis.Maximum Then
            maximum = graphSetting.BottomAxis.Maximum
        End If
        ' Raises Maximum above the axis Minimum before Minimum is assigned, so Minimum never
        ' exceeds Maximum during the two assignments.
        If Me.HistoryHScrollBar.Maximum < graphSetting.BottomAxis.Minimum Then
            Me.HistoryHScrollBar.Maximum = graphSetting.BottomAxis.Minimum + 1
        End If
        Me.HistoryHScrollBar.Minimum = minimum
        Me.HistoryHScrollBar.Maximum = maximum
        ' Saturate takes maximum, minimum, value in that order; a stored position of 250 with
        ' range 0..100 becomes 100.
        Dim newPos As Integer = Midarel.DynaDoctor.Common.Util.NumberUtils.Saturate(maximum, minimum, Me.ScrollPosition)
        ' Assigning the same Value raises no ValueChanged, so the handler is called directly to
        ' fill the text boxes and the navigator.
        If newPos = Me.HistoryHScrollBar.Value Then
            Me.HistoryHScrollBar_ValueChanged(Me.HistoryHScrollBar, EventArgs.Empty)
            Return
        End If
        Me.HistoryHScrollBar.Value = newPos
    End Sub

End Class
