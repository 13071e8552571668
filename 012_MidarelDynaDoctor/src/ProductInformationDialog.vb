' Shows product information from a data file in two grid sheets, one for outdoor and one for
' indoor. The user can open such a file, export the sheets, or collect new data through the serial
' controller into a file they choose. Initialize builds an analyzer that shares a unit status and
' a drawing buffer. Opening a file sets FilePath, which retitles the window; DisplayValue then
' loads the file into the buffer and has one ProductViewer per sheet fill it. Collection pauses
' recording and zeroes the read queue limit while the progress dialog runs, then restores both
' before opening the result.
Imports System.ComponentModel
Imports System.IO
Imports GrapeCity.Win.ElTabelleSheet
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Documents
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Extensions
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Measurement
Imports Midarel.DynaDoctor.Sheets
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports VALRIVIA.Framework.Device.Serial
Imports VALRIVIA.Framework.Util

Public Class ProductInformationDialog
    Inherits BaseWindow

    ''' <summary>
    ''' Decodes the displayed values; it shares _unitStatus and _drawingBuffer, so both must be
    ''' reset or refilled before each display.
    ''' </summary>
    Private _analyzer As EnhancedProtocolAnalyzer
    Private _unitStatus As UnitStatusEntity
    Private _drawingBuffer As DrawingBuffer
    Private _filePath As String

#Region "Properties"

    <Browsable(False)> _
    Public Property Recorder As RecordController
    <Browsable(False)> _
    Public Property Controller As UartController
    <Browsable(False)> _
    Public Property Scrutineer As AbstractScrutineer
    <Browsable(False)> _
    Public Property FilePath As String
        Set(value As String)
            ' Assign through the property, not the field, so UpdateTitle also refreshes the
            ' caption and export enablement.
            _filePath = value
            UpdateTitle()
        End Set
        Get
            Return _filePath
        End Get
    End Property

#End Region

#Region "Event Handler"

    Private Sub FileOpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FileOpenToolStripMenuItem.Click
        Try
            Using ofd As New OpenFileDialog
                ' Uses the same filter message as the collection save dialog, so collected files
                ' can be reopened here.
                ofd.Filter = MessageManager.GetMessage(4401)
                ofd.FileName = FilePath
                If ofd.ShowDialog(Me) = DialogResult.OK Then
                    OpenFile(ofd.FileName)
                End If
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub FileOutputToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FileOutputToolStripMenuItem.Click
        Try
            Using sfd As New SaveFileDialog
                sfd.Filter = MessageManager.GetMessage(4404)
                ' Suggests the current file's directory and base name. Export is enabled only when
                ' FilePath is non-empty, so these Path calls always get a real path.
                sfd.FileName = Path.Combine(Path.GetDirectoryName(FilePath), Path.GetFileNameWithoutExtension(FilePath))
                If sfd.ShowDialog(Me) = DialogResult.OK Then
                    SaveFile(sfd.FileName)
                End If
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub FileCloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FileCloseToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub ToolCollectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolCollectToolStripMenuItem.Click
        Try
            ' Collection runs only after the user confirms with OK; Cancel leaves everything
            ' untouched.
            If MessageManager.Show(4405, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) <> DialogResult.OK Then
                Return
            End If

            Dim sfd As New SaveFileDialog
            sfd.Filter = MessageManager.GetMessage(4401)
            Using sfd
                If sfd.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    Return
                End If

                ' The state is remembered so recording resumes afterwards only if it was playing
                ' before.
                Dim state = Recorder.RecordState
                If state = RecordState.Playing Then
                    Recorder.Pause()
                End If

                ' The current limit is saved and set to 0 for the collection; the Finally block
                ' below restores it.
                Dim readFrameLimit = Parameter.SerialSetting.ReadQueueLimit
                Parameter.SerialSetting.ReadQueueLimit = 0

                Dim processDialog As EepromProgressDialog = New EepromProgressDialog With {
                    .CollectMode = CollectMode.Product,
                    .FilePath = sfd.FileName,
                    .Parameter = Parameter,
                    .UartController = Controller,
                    .Scrutineer = Scrutineer
                }
                Using processDialog
                    Dim result As DialogResult
                    Try
                        result = processDialog.ShowDialog(Me)
                    Finally
                        ' Restart recording and restore the queue limit before opening the result,
                        ' whether the collection succeeded, was cancelled or failed.
                        If state = RecordState.Playing Then
                            Recorder.Start()
                        End If
                        Parameter.SerialSetting.ReadQueueLimit = readFrameLimit
                    End Try
                    ' The result is opened only on OK, using the path the progress dialog reports.
                    If result = DialogResult.OK Then
                        OpenFile(processDialog.FilePath)
                    End If
                End Using

            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region

#Region "Method"

    Private Sub HelpVersionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpVersionToolStripMenuItem.Click
        Using splash As New SplashWindow
            splash.ShowDialog(Me)
        End Using
    End Sub

#End Region

#Region "Initialize&Open File"


    ''' <summary>
    ''' Order matters: InitializeBuffer assigns into _analyzer, so the analyzer must exist first;
    ''' UpdateTitle runs last to show the no-file caption.
    ''' </summary>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        InitializeAnalyzer()
        InitializeBuffer()
        InitializeMenuItem()
        UpdateTitle()
    End Sub

    Private Sub InitializeAnalyzer()
        Dim specific = Parameter.GetConnectedEquipment()
        _unitStatus = New UnitStatusEntity
        _analyzer = New EnhancedProtocolAnalyzer(Parameter.SystemUnit, _unitStatus) With {
            .CapacityUnit = Parameter.CapacityUnit,
            .PressureUnit = Parameter.PressureUnit,
            .TemperatureUnit = Parameter.TemperatureUnit,
            .WeightUnit = Parameter.WeightUnit,
            .EepromRecovering = True
        }
        _analyzer.KeyValueManager = New KeyValueManager
        ' Loads key/value text from the connected equipment's Translate file, under the
        ' application path, localized.
        _analyzer.KeyValueManager.Load(LocalizeUtil.ConvertToLocalizePath(Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath, specific.Translate)))
    End Sub

    Private Sub InitializeBuffer()
        _drawingBuffer = New DrawingBuffer(Parameter.RecordSetting.FileType, Parameter.SerialSetting.CommunicationFormat)
        _analyzer.DrawingBuffer = _drawingBuffer
    End Sub

    Private Sub InitializeMenuItem()
        ' Collection is possible only when a controller is set and its port is open; otherwise the
        ' item is disabled.
        ToolCollectToolStripMenuItem.Enabled = Controller.GetOrElse(Function(c) c.IsOpen, False)
    End Sub

    Private Sub OpenFile(fileName As String)
        FilePath = fileName
        DisplayValue()
    End Sub

    Private Sub SaveFile(fileName As String)
        ' The old file is deleted because both viewers append to it, outdoor section first, then
        ' indoor.
        If IO.File.Exists(fileName) Then
            IO.File.Delete(fileName)
        End If
        ReadIndication()
        Dim pdvOutdoor = New ProductViewer(OutdoorSheet, _analyzer, Nothing)
        pdvOutdoor.AppendData(fileName, OutdoorGroupBox.Text)
        Dim pdvIndoor = New ProductViewer(IndoorSheet, _analyzer, Nothing)
        pdvIndoor.AppendData(fileName, IndoorGroupBox.Text)
    End Sub

#End Region

#Region "Display value"

    Private Sub DisplayValue()
        ' Clears status left over from any previous file before decoding the new one.
        _unitStatus.Clear()
        Dim indication = ReadIndication()
        LoadProductData(FilePath)
        DisplayGroupValue(indication)
        Dim sheets() = {OutdoorSheet, IndoorSheet}
        ' BeginUpdate and EndUpdate bracket both sheets so they redraw once, after both viewers
        ' have filled them.
        sheets.Iterate(Sub(sheet) sheet.BeginUpdate())
        ' Each viewer is limited to its own Section of the indication definition; rows are not
        ' autofitted.
        Dim pdvOutdoor = New ProductViewer(OutdoorSheet, _analyzer, New GridAnimator) With {.Section = "Outdoor", .TitleVisible = False, .AllowAutofitRow = False, .HiddenTarget = HiddenTarget.ShowButHiddenValueCell}
        pdvOutdoor.SetItem(indication)
        pdvOutdoor.SetValue()
        Dim pdvIndoor = New ProductViewer(IndoorSheet, _analyzer, New GridAnimator) With {.Section = "Indoor", .TitleVisible = False, .AllowAutofitRow = False, .HiddenTarget = HiddenTarget.ShowButHiddenValueCell}
        pdvIndoor.SetItem(indication)
        pdvIndoor.SetValue()
        sheets.Iterate(Sub(sheet) sheet.EndUpdate())
    End Sub

    Private Sub DisplayGroupValue(indication As IndicationCollection)
        ' The flag is forced to True only for this decoding and restored in Finally, even if
        ' Analyze throws.
        Dim recovering = _analyzer.EepromRecovering
        Try
            _analyzer.EepromRecovering = True
            ' Each item in the UnitCount section is decoded from its address and formatted with
            ' its Format string.
            Dim countList = indication.GetEntityBySection("UnitCount").Items.Select(Function(x) String.Format(x.Format, CType(_analyzer.Analyze(x.Address, x.Type, x.SubParameter), Object())))
            Dim data = {OutdoorGroupBox, IndoorGroupBox}
            ' Zip pairs values with group boxes in order: the first value titles Outdoor, the
            ' second Indoor. With only one item, just Outdoor changes; extra items are ignored.
            Dim values = countList.Zip(data, Function(v, g) New With {.Text = v, .GroupBox = g}).ToArray
            For Each group In values
                group.GroupBox.Text = group.Text
            Next
        Finally
            _analyzer.EepromRecovering = recovering
        End Try
    End Sub

    Private Function ReadIndication() As IndicationCollection
        Dim specific = Parameter.GetConnectedEquipment()
        ' The product definition path is the equipment's Product entry under the application path,
        ' localized.
        Dim productPath As String = LocalizeUtil.ConvertToLocalizePath(Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath, specific.Product))
        Dim im As New IndicationManager
        Return im.Read(productPath, True)
    End Function

    Private Sub LoadProductData(fileName As String)
        Dim infoFile As New InfoFile
        Dim infoData = infoFile.Read(fileName)
        ' The buffer is switched to BCD just while the file's bytes are accumulated, then
        ' restored. Live recording keeps its configured format.
        Dim recoverFormat = _drawingBuffer.Format
        _drawingBuffer.Format = CommunicationFormat.Bcd
        _drawingBuffer.Accumulate(New FrameBuffer(Date.Now, infoData.ToArray), True)
        _drawingBuffer.Format = recoverFormat
    End Sub

    Private Sub UpdateTitle()
        ' With no file, the window shows the generic caption and export is disabled.
        If String.IsNullOrEmpty(_filePath) Then
            Text = MessageManager.GetMessage(4402)
            FileOutputToolStripMenuItem.Enabled = False
        Else
            Text = MessageManager.GetMessage(4403, Path.GetFileName(_filePath))
            FileOutputToolStripMenuItem.Enabled = True
        End If
    End Sub

#End Region

End Class
