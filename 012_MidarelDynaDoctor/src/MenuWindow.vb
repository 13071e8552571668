' Runs the start menu. At setup it builds one button per connectable outdoor unit, and per indoor
' unit when the enhanced layout is in use, reusing designer buttons whose text matches an
' equipment name; it then sizes the buttons and reads the licence state. Clicking an equipment
' button copies that equipment's unit and serial settings into Parameter and opens MasterWindow.
' The report button walks the report type and capacity group dialogs before opening
' ReportProjectDialog. Both paths hide the menu and show the next window with the menu as owner;
' the activation controller read at setup serves the activation link and is updated on close.
Imports Midarel.DynaDoctor.Extensions
Imports Midarel.DynaDoctor.Entity

Public NotInheritable Class MenuWindow
    Inherits BaseWindow

    ''' <summary>
    ''' Taken from the ActivationDialog in CheckActivation, handed to the dialog opened from the
    ''' activation link, and updated in UpdateActivation when the form closes.
    ''' </summary>
    Private controller As Activation.ActivationController

    Public ReadOnly Property UseOurdoorWithIndoorLayout() As Boolean
        Get
            ' The layout mode follows EnhancedModelPanel.Visible, which in Windows Forms reports
            ' effective visibility, so a hidden parent also makes this False.
            Return Me.EnhancedModelPanel.Visible
        End Get
    End Property

    ''' <summary>
    ''' Closing by any route, including CancelActionButton, updates the activation state; a failure
    ''' is shown to the user and the close still goes ahead.
    ''' </summary>
    Private Sub MenuWindow_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            UpdateActivation()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub EquipmentButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' SetValues must run first because it fills Parameter from the clicked button's Tag; a
            ' button whose Tag holds no equipment throws, and the Catch below shows that error.
            SetValues(sender)

            Dim window As New MasterWindow
            ' The next window receives this Parameter and the menu as its owner, and the menu is
            ' only hidden, not closed.
            window.Parameter = Me.Parameter
            Me.Hide()
            window.Show(Me)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    Private Sub ReportButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportButton.Click
        Try
            Using dialog As New ReportTypeDialog
                dialog.Parameter = Me.Parameter
                ' Any result other than OK from the report type dialog stops the report here.
                If dialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If
            End Using
            Dim m As New Manager.ModelManager
            ' The group depends on how many outdoor groups the current unit number has: none sets
            ' 0, one takes that group's number, and more lets CapacityGroupDialog decide, where
            ' only Cancel aborts.
            Select Case m.GetOutdoorGroupCount(Parameter.SystemUnit.No)
                Case 0
                    Parameter.SystemUnit.Group = 0
                Case 1
                    Parameter.SystemUnit.Group = m.GetOutdoorSingleGroupNo(Parameter.SystemUnit.No)
                Case Else
                    Using dialog As New CapacityGroupDialog With {.Parameter = Me.Parameter}
                        If dialog.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                            Exit Sub
                        End If
                    End Using
            End Select

            Dim window As New ReportProjectDialog
            window.Parameter = Me.Parameter
            Me.Hide()
            window.Show(Me)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub CancelActionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelActionButton.Click
        Try
            Me.Close()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub ActivationLinkLabel_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ActivationLinkLabel.LinkClicked
        Try
            Using dialog As New ActivationDialog()
                dialog.Controller = controller
                If dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' Passing -1 takes the negative branch of ChangeActivationControl, so after
                    ' the dialog returns OK the link shows message 9008 and is disabled.
                    ChangeActivationControl(-1)
                End If
            End Using
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Buttons must exist before InitializeOurdoorWithIndoorLayout moves them into the large panel,
    ''' and CheckActivation runs last, so a zero-day result disables the panels that now hold them.
    ''' </summary>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        InitializeLayout()
        InitializeSoftwareInformation()
        InitializeEquipmentButtons()
        InitializeEquipmentIndoorButtons()
        InitializeOurdoorWithIndoorLayout()

        CheckActivation()
    End Sub

    Private Sub InitializeLayout()
    End Sub

    Private Sub InitializeSoftwareInformation()
        Me.TitleLabel.Text = Common.Util.AppUtils.GetProductName()
        ' The version shown is that of the entry assembly.
        Me.VersionLabel.Text = String.Format("Ver. {0}", VALRIVIA.Framework.Util.AppUtils.GetEntryAssembly().GetName().Version)
        Me.CopyrightLabel.Text = VALRIVIA.Framework.Util.AppUtils.GetAssemblyCopyrightAttribute().Copyright
    End Sub

    Private Sub InitializeEquipmentButtons()
        ' Inner size of the outdoor panel after its padding; every outdoor and additional button
        ' is sized from it.
        Dim basewidth As Integer = Me.OutdoorFlowLayoutPanel.Width - Me.OutdoorFlowLayoutPanel.Padding.Left - Me.OutdoorFlowLayoutPanel.Padding.Right
        Dim baseheight As Integer = Me.OutdoorFlowLayoutPanel.Height - Me.OutdoorFlowLayoutPanel.Padding.Top - Me.OutdoorFlowLayoutPanel.Padding.Bottom
        Dim buttonheight As Integer

        For Each equipment As Entity.AbstractEquipment In Me.Parameter.GetConnectableEquipments(EquipmentType.Outdoor)
            ' A designer button in AdditionalFlowLayoutPanel whose text equals the equipment name
            ' is reused where it stands; otherwise a new BasicButton is made.
            Dim e As Entity.AbstractEquipment = equipment
            '' → ボタンを生成する
            Dim button As VALRIVIA.Framework.UI.Forms.Control.BasicButton = _
                If(Me.AdditionalFlowLayoutPanel.Controls.OfType(Of VALRIVIA.Framework.UI.Forms.Control.BasicButton)() _
                .FirstOrDefault(Function(b As VALRIVIA.Framework.UI.Forms.Control.BasicButton) b.Text = e.Name), _
                    New VALRIVIA.Framework.UI.Forms.Control.BasicButton)

            ''    標記名に機種名を設定する
            ''    タグに機種情報を設定する
            ''    背景を元に戻す
            ''    有効状態を元に戻す
            ''    押下時の処理を追加する
            button.Text = e.Name
            ' Every property is set again because a reused designer button keeps whatever state it
            ' had before.
            button.Margin = New Padding(5)
            button.Tag = e
            button.BackColor = SystemColors.Control
            button.Visible = True
            button.Enabled = e.Enabled

            ' Wired here because EquipmentButton_Click has no Handles clause.
            AddHandler button.Click, AddressOf EquipmentButton_Click

            ' Only newly made buttons have no parent; reused ones stay in the additional panel.
            If button.Parent Is Nothing Then
                Me.OutdoorFlowLayoutPanel.Controls.Add(button)
            End If
        Next

        ' Divides by every control in the outdoor panel, reused buttons excluded: a height of 400
        ' with 4 controls gives 100 - 10 = 90 pixels.
        buttonheight = CType(CDbl(baseheight) / Me.OutdoorFlowLayoutPanel.Controls.Count, Integer) - 10
        Dim additionals As IEnumerable(Of Button) = Me.AdditionalFlowLayoutPanel.Controls.OfType(Of Button)()
        ' Union drops duplicates, so outdoor and additional buttons all get the same size.
        Dim all As IEnumerable(Of Button) = Me.OutdoorFlowLayoutPanel.Controls.OfType(Of Button)().Union(additionals)
        For Each button As Button In all
            button.Size = New Size(basewidth - 10, buttonheight)
        Next

        ' Bottom-aligns the additional box with the outdoor box.
        Me.AdditionalOutdoorGroupBox.Top = Me.OutdoorGroupBox.Bottom - Me.AdditionalOutdoorGroupBox.Height
        ' Mono sizes the auto-sized box by its hidden designer buttons too, so an empty box would
        ' cover the labels beside it; a box holding no equipment button is not shown.
        Me.AdditionalOutdoorGroupBox.Visible = additionals.Any(Function(x) x.Tag IsNot Nothing)

        Dim total As Integer = additionals.Count
        ' Child index is total minus TabIndex: with 3 buttons, TabIndex 1 goes to index 2, so
        ' higher tab indexes come earlier in the flow.
        Iterate(additionals, Sub(x) Me.AdditionalFlowLayoutPanel.Controls.SetChildIndex(x, total - x.TabIndex))
        ' Exactly one of the two unit pictures is shown.
        Me.SmallUnitPictureBox.Visible = Me.AdditionalFlowLayoutPanel.Visible
        Me.UnitPictureBox.Visible = Not Me.SmallUnitPictureBox.Visible
    End Sub

    Private Sub InitializeEquipmentIndoorButtons()
        ' Same reuse rule as the outdoor buttons, but matched and added within
        ' IndoorFlowLayoutPanel; these buttons are not resized.
        If UseOurdoorWithIndoorLayout() Then
            For Each indoor In Me.Parameter.GetConnectableEquipments(EquipmentType.Indoor)
                Dim i As Entity.AbstractEquipment = indoor
                '' → ボタンを生成する
                Dim button As VALRIVIA.Framework.UI.Forms.Control.BasicButton = _
                    If(Me.IndoorFlowLayoutPanel.Controls.OfType(Of VALRIVIA.Framework.UI.Forms.Control.BasicButton)() _
                    .FirstOrDefault(Function(b As VALRIVIA.Framework.UI.Forms.Control.BasicButton) b.Text = i.Name), _
                        New VALRIVIA.Framework.UI.Forms.Control.BasicButton)

                ''    標記名に機種名を設定する
                ''    タグに機種情報を設定する
                ''    背景を元に戻す
                ''    有効状態を元に戻す
                ''    押下時の処理を追加する
                button.Text = i.Name
                button.Margin = New Padding(5)
                button.Tag = i
                button.BackColor = SystemColors.Control
                button.Visible = True
                button.Enabled = i.Enabled

                AddHandler button.Click, AddressOf EquipmentButton_Click

                If button.Parent Is Nothing Then
                    Me.IndoorFlowLayoutPanel.Controls.Add(button)
                End If
            Next
        End If
    End Sub

    Private Sub InitializeOurdoorWithIndoorLayout()
        If UseOurdoorWithIndoorLayout() Then
            Dim outdoors = Me.OutdoorFlowLayoutPanel.Controls.OfType(Of Button)()
            Dim additionals = Me.AdditionalFlowLayoutPanel.Controls.OfType(Of Button)()
            Dim orderedAdditionals = From x In additionals Order By x.TabIndex
            ' ToArray is needed because adding a control to the large panel removes it from its
            ' old panel while the lazy queries read those panels. Outdoor buttons come first, then
            ' additional ones by TabIndex.
            Iterate((outdoors.Concat(orderedAdditionals)).ToArray(), Sub(x, i)
                                                                         x.TabIndex = i
                                                                         Me.OutdoorLargeFlowLayoutPanel.Controls.Add(x)
                                                                     End Sub)
            Dim startWidth As Integer = Me.OutdoorLargeFlowLayoutPanel.Width - Me.OutdoorLargeFlowLayoutPanel.Padding.Left - Me.OutdoorLargeFlowLayoutPanel.Padding.Right
            Dim startHeight As Integer = Me.OutdoorLargeFlowLayoutPanel.Height - Me.OutdoorLargeFlowLayoutPanel.Padding.Top - Me.OutdoorLargeFlowLayoutPanel.Padding.Bottom
            ' Only visible buttons count toward rows and get resized.
            Dim buttons = Me.OutdoorLargeFlowLayoutPanel.Controls.OfType(Of Button).Where(Function(x) x.Visible).ToArray()
            ' Two columns: 5 visible buttons give 2.5, rounded away from zero to 3 rows, so a
            ' height of 300 gives 100 - 6 = 94 pixels each.
            Dim rows As Integer = CInt(Math.Round(buttons.Length / 2, 0, MidpointRounding.AwayFromZero))
            Dim buttonHeight = CType(CDbl(startHeight) / rows, Integer) - 6
            Dim buttonWidth = CType(startWidth / 2 - 5, Integer)
            Dim margin As New Padding(2, 3, 2, 2)
            Iterate(buttons,
                    Sub(button)
                        button.Size = New Size(buttonWidth, buttonHeight)
                        button.Margin = margin
                        ' Breaks the text after the first slash if it is not the first character:
                        ' "AB / CD" becomes "AB /" and "CD" on two lines.
                        Dim index = button.Text.IndexOf("/")
                        If index > 0 Then
                            button.Text = button.Text.Substring(0, index + 1).Trim & vbCrLf & button.Text.Substring(index + 1, button.Text.Length - index - 1).Trim
                        End If
                    End Sub)
            ' Matches the grid's column width and margin but keeps its own height.
            Me.IndoorHWMButton.Size = New Size(buttonWidth, Me.IndoorHWMButton.Size.Height)
            Me.IndoorHWMButton.Margin = margin
            ' Hides the original boxes, overriding the visibility set in
            ' InitializeEquipmentButtons.
            Me.OutdoorGroupBox.Visible = False
            Me.AdditionalOutdoorGroupBox.Visible = False
        End If
    End Sub

    Private Sub SetValues(ByVal sender As Object)
        ' The Tag was set to the equipment when the button was built.
        Dim equipment As Entity.AbstractEquipment = CType(CType(sender, Button).Tag, Entity.AbstractEquipment)
        Me.Parameter.SystemUnit.No = equipment.No
        Me.Parameter.SystemUnit.Type = equipment.Type
        Me.Parameter.SystemUnit.Use = True
        ' Read as a ConnectableEquipmentEntity for its serial and record settings.
        Dim c As Entity.ConnectableEquipmentEntity = equipment
        Me.Parameter.SerialSetting.BaudRate = c.BaudRate
        Me.Parameter.SerialSetting.DataBits = c.DataBits
        Me.Parameter.SerialSetting.Parity = c.Parity
        Me.Parameter.SerialSetting.StopBits = c.StopBits
        Me.Parameter.SerialSetting.CommunicationFormat = c.Format
        Me.Parameter.RecordSetting.FileVersion = c.FileVersion
        ' Runs after every field above has been copied.
        Me.Parameter.UpdateSelectedUnit()
    End Sub

    Private Sub CheckActivation()
        Dim remainDays As Integer
        ' The dialog is never shown; it is created only to read the remaining days and its
        ' controller.
        Using d As New ActivationDialog
            remainDays = d.GetRemainDays()
            controller = d.Controller
        End Using
        ChangeActivationControl(remainDays)
    End Sub
    Private Sub ChangeActivationControl(ByVal remainDays As Integer)
        ' Below zero, the link shows message 9008 and is disabled, and the panels are left as they
        ' are.
        If remainDays < 0 Then
            Me.ActivationLinkLabel.Text = Me.MessageManager.GetMessage(9008)
            Me.ActivationLinkLabel.Enabled = False
            Return
        End If
        ' At exactly zero days, the equipment and report areas are disabled; for any positive
        ' count, only the link text changes.
        If remainDays = 0 Then
            Me.OutdoorGroupBox.Enabled = False
            Me.AdditionalOutdoorGroupBox.Enabled = False
            Me.OutdoorFlowLayoutPanel.Enabled = False
            Me.OutdoorLargeFlowLayoutPanel.Enabled = False
            Me.IndoorFlowLayoutPanel.Enabled = False
            Me.EnhancedModelPanel.Enabled = False
            Me.ReportGroupBox.Enabled = False
        End If
        Me.ActivationLinkLabel.Text = String.Format(Me.MessageManager.GetMessage(9009), remainDays)
    End Sub

    Private Sub UpdateActivation()
        ' No controller is made while the licence cannot be read, so there is nothing to update.
        Me.controller?.Update()
    End Sub
End Class
