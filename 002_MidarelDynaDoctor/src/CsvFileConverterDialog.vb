' Converts one or more .ddw data files into .csv files, with progress and the final outcome
' reported back through event handlers. The user picks sources, and a .csv destination is proposed
' beside each one. Pressing Start runs Check and then Execute, and a validation failure stops the
' run before Execute is reached. When the state handler sees Completed or Aborted, it sets Enabled
' back to True and resets both progress bars. GetOutputableIndications loads the engine-system
' indication definitions, keeps only the recorder items visible in the current hidden mode, and
' trims each kept item's format down to its first placeholder.
Imports System.IO
Imports System.Text.RegularExpressions

Imports VALRIVIA.Framework.UI.Forms.Control
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Manager

Public Class CsvFileConverterDialog
    Inherits BaseWindow


    Private Sub SourceButton_Click(sender As Object, e As EventArgs) Handles SourceButton.Click
        Try
            Using dlg As OpenFileDialog = New OpenFileDialog
                dlg.Filter = "Dynadoctor Data Files(*.ddw)|*.ddw"
                dlg.Multiselect = True
                If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    SourceTextBox.Text = FileUtils.ToMultiFileString(dlg.FileNames)
                    Dim files As List(Of String) = New List(Of String)
                    For Each fileName As String In dlg.FileNames
                        ' Each destination keeps the source folder and base name and swaps the
                        ' extension, e.g. C:\data\run1.ddw becomes C:\data\run1.csv. The list
                        ' follows the source order, so sources and destinations pair up by
                        ' position.
                        files.Add(String.Format("{0}\{1}.csv", Path.GetDirectoryName(fileName), Path.GetFileNameWithoutExtension(fileName)))
                    Next
                    DestinationTextBox.Text = FileUtils.ToMultiFileString(files.ToArray)
                End If
            End Using
        Catch ex As Exception
            MyBase.ShowException(ex)
        End Try
    End Sub

    Private Sub DestinationButton_Click(sender As Object, e As EventArgs) Handles DestinationButton.Click
        Try
            Using dlg As SaveFileDialog = New SaveFileDialog
                dlg.Filter = "Csv Files(*.csv)|*.csv"
                If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' A SaveFileDialog returns a single name. If several sources were chosen, the
                    ' counts no longer match and Check rejects the run.
                    DestinationTextBox.Text = FileUtils.ToMultiFileString(dlg.FileNames)
                End If
            End Using
        Catch ex As Exception
            MyBase.ShowException(ex)
        End Try
    End Sub

    Private Sub StartButton_Click(sender As Object, e As EventArgs) Handles StartButton.Click
        Try
            ' Check throws on invalid input, so Execute only runs once every check has passed, and
            ' the error text is shown through ShowException.
            Me.Check()
            Me.Execute()
        Catch ex As Exception
            MyBase.ShowException(ex)
        End Try
    End Sub

    Private Sub ConvertStateChanged(sender As Object, e As ConvertStateChangedEventArgs)
        Try
            Select Case e.State
                Case ProcessState.Running
                    Me.FileProgressBar.Text = String.Format("{0} >> {1}", Path.GetFileName(e.Source), Path.GetFileName(e.Destination))
                ' Completed and Aborted share the same cleanup. Only the message differs: the
                ' carried exception for Aborted, message 401 for Completed.
                Case ProcessState.Completed, ProcessState.Aborted
                    Me.FileProgressBar.Text = String.Empty
                    If e.State = ProcessState.Aborted Then
                        MyBase.ShowException(e.Exception)
                    Else
                        MyBase.MessageManager.Show(401)
                    End If
                    Me.Enabled = True
                    Me.DataProgressBar.Text = String.Empty
                    Me.DataProgressBar.Value = 0
                    Me.FileProgressBar.Text = String.Empty
                    Me.FileProgressBar.Value = 0
                ' Any other state only clears the bar labels and leaves their values as they are.
                Case Else
                    Me.DataProgressBar.Text = String.Empty
                    Me.FileProgressBar.Text = String.Empty
            End Select
        Catch ex As Exception
            MyBase.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' This handler and FileProgressChanged have no Handles clause, so they only run after being
    ''' subscribed with AddHandler.
    ''' </summary>
    Private Sub DataProgressChanged(sender As Object, e As ProgressChangedEventArgs)
        Try
            Me.DataProgressBar.Value = e.Percentage
        Catch ex As Exception
            MyBase.ShowException(ex)
        End Try
    End Sub

    Private Sub FileProgressChanged(sender As Object, e As ProgressChangedEventArgs)
        Try
            Me.FileProgressBar.Value = e.Percentage
        Catch ex As Exception
            MyBase.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Before each throw, focus moves to the textbox at fault so the user lands on the field to
    ''' correct. Destination files are not checked for existence.
    ''' </summary>
    Private Sub Check()
        Dim src As String() = FileUtils.ToMultiFileArray(Me.SourceTextBox.Text)
        If src.Length = 0 Then
            Me.SourceTextBox.Focus()
            Throw New ApplicationException(MyBase.MessageManager.GetMessage(403))
        End If
        For Each fileName As String In src
            If Not File.Exists(fileName) Then
                Me.SourceTextBox.Focus()
                Throw New ApplicationException(MyBase.MessageManager.GetMessage(404))
            End If
        Next
        Dim dst As String() = FileUtils.ToMultiFileArray(Me.DestinationTextBox.Text)
        ' Pairing is by position, so the two lists must have the same length.
        If (src.Length <> dst.Length) Then
            Me.DestinationTextBox.Focus()
            Throw New ApplicationException(MyBase.MessageManager.GetMessage(1004))
        End If
    End Sub

    Private Function GetOutputableIndications() As IEnumerable(Of IndicationItem)
        Dim indications As IndicationCollection = Me.GetSourceIndications
        For Each indication As IndicationEntity In indications
            Dim offset As Integer = 0
            ' The upper bound is evaluated once, and removing an item shifts later items left, so
            ' index minus offset finds the current slot. Example: with A, B, C and B hidden, index
            ' 1 removes B and offset becomes 1, so index 2 reads slot 1, which is C.
            For index As Integer = 0 To indication.Items.Count - 1
                Dim actualIndex As Integer = index - offset
                Dim item As IndicationItem = indication.Items(index - offset)
                If Me.GetItemVisibility(item) Then
                    ' This keeps the first brace token of word characters, colons or dots, e.g.
                    ' "Speed {0:F1} rpm" becomes "{0:F1}". With no match, the format becomes an
                    ' empty string.
                    Dim match As Match = Regex.Match(item.Format, "{[\w:.]+}", RegexOptions.Compiled)
                    item.Format = match.Value
                Else
                    indication.Items.RemoveAt(actualIndex)
                    offset += 1
                End If
            Next
        Next
        Return indications.ToItemList
    End Function

    Private Function GetSourceIndications() As IndicationCollection
        Dim systemUnits As SystemUnitCollection = Parameter.ProjectSetting.SystemUnitCollection.GetSystemUnitCollection(EquipmentType.EngineSystem)
        ' Only the first engine-system unit is used to find the equipment whose indication file is
        ' read.
        Dim equipment As ConnectableEquipmentEntity = Parameter.EquipmentCollection.GetEquipment(systemUnits(0).Type, systemUnits(0).No)
        Dim indicationPath As String = LocalizeUtil.ConvertToLocalizePath(Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath, equipment.Indication))
        Dim manger As IndicationManager = New IndicationManager
        Return manger.Read(indicationPath, True)
    End Function

    Private Function GetItemVisibility(ByVal item As IndicationItem) As Boolean
        ' An item is kept only if it is in the Recorder group and is also visible under the
        ' current hidden mode.
        Return item.Group.HasFlag(IndicationGroup.Recorder) AndAlso item.Visible(Parameter.RecordSetting.HiddenMode)
    End Function


End Class
