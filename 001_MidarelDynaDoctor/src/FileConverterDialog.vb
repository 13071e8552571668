' Converts one or more .dat data files into CSV files chosen through file dialogs, and reports the
' conversion's progress on two progress bars. The file buttons fill two multi-path text boxes, and
' StartButton validates them with Check before calling Execute. Conversion state and progress
' arrive through handlers that take ConvertStateChangedEventArgs and ProgressChangedEventArgs.
' GetOutputableIndications reads the indication definition for the current system unit and keeps
' only the items that are visible under the record's hidden mode.
Imports VALRIVIA.Framework.UI.Forms.Control
Imports VALRIVIA.Framework.Util
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Manager

''' <summary>
''' データファイルコンバートダイアログを表すCLSです
''' </summary>
Public Class FileConverterDialog
    Inherits BaseWindow

#Region "ClickEvent"

    Private Sub SourceButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SourceButton.Click
        Try
            Using dialog As OpenFileDialog = New OpenFileDialog()
                dialog.Filter = "Dynadoctor Data Files(*.dat)|*.dat"
                dialog.Multiselect = True

                If dialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

                Me.SourceTextBox.Text = dialog.FileNames.ToMultiFileString()

                Dim destinationFiles As List(Of String) = New List(Of String)()

                For Each file As String In dialog.FileNames
                    ' Each destination sits in the source's folder with the extension swapped,
                    ' e.g. C:\data\a.dat becomes C:\data\a.csv, so the two lists stay
                    ' index-aligned.
                    destinationFiles.Add(String.Format("{0}\{1}.csv", System.IO.Path.GetDirectoryName(file), System.IO.Path.GetFileNameWithoutExtension(file)))
                Next

                Me.DestinationTextBox.Text = destinationFiles.ToArray().ToMultiFileString()
            End Using
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub DestinationButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DestinationButton.Click
        Try
            Using dialog As SaveFileDialog = New SaveFileDialog()
                dialog.Filter = "Csv Files(*.csv)|*.csv"

                If dialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

                ' Multiselect is not set, so FileNames holds one path and replaces the whole list;
                ' with several sources, the count check in Check then rejects the input.
                Me.DestinationTextBox.Text = dialog.FileNames.ToMultiFileString()
            End Using
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub StartButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartButton.Click
        Try
            ' Check throws on bad input, so Execute runs only after every validation has passed,
            ' and the catch shows the message.
            Me.Check()
            Me.Execute()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

#End Region

    Private Sub ConvertStateChanged(ByVal sender As Object, ByVal e As Controller.ConvertStateChangedEventArgs)
        Try
            ' Processing shows the current "source >> destination" pair; Failed and Processed end
            ' the run, re-enabling the form and resetting both bars; any other state only clears
            ' the bar texts.
            Select Case e.State
                Case ProcessState.Processing
                    Me.FileProgressBar.Text = String.Format("{0} >> {1}", System.IO.Path.GetFileName(e.Source), System.IO.Path.GetFileName(e.Destination))
                Case ProcessState.Failed, ProcessState.Processed
                    Me.FileProgressBar.Text = String.Empty

                    If e.State = ProcessState.Failed Then
                        Me.ShowException(e.Exception)
                    Else
                        Me.MessageManager.Show(201)
                    End If

                    Me.Enabled = True
                    Me.DataProgressBar.Text = String.Empty
                    Me.DataProgressBar.Value = 0
                    Me.FileProgressBar.Text = String.Empty
                    Me.FileProgressBar.Value = 0
                Case Else
                    Me.DataProgressBar.Text = String.Empty
                    Me.FileProgressBar.Text = String.Empty
            End Select
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub DataProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
        Try
            ' Percentage is assigned straight to Value, so a value outside the bar's range throws
            ' and is shown via ShowException.
            Me.DataProgressBar.Value = e.Percentage
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub FileProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
        Try
            Me.FileProgressBar.Value = e.Percentage
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The checks run in order: the source list is not empty, every source exists, and the
    ''' destination count matches. Focus moves to the offending box before the throw.
    ''' </summary>
    Private Sub Check()
        If Me.SourceTextBox.Text.ToMultiFileArray().Length = 0 Then
            Me.SourceTextBox.Focus()

            Throw New ApplicationException(Me.MessageManager.GetMessage(203))
        End If

        For Each file As String In Me.SourceTextBox.Text.ToMultiFileArray()
            If System.IO.File.Exists(file) Then Continue For

            Me.SourceTextBox.Focus()

            Throw New ApplicationException(Me.MessageManager.GetMessage(204))
        Next

        If Me.SourceTextBox.Text.ToMultiFileArray().Length <> Me.DestinationTextBox.Text.ToMultiFileArray().Length Then
            Me.DestinationTextBox.Focus()

            Throw New ApplicationException(Me.MessageManager.GetMessage(205))
        End If
    End Sub

    Private Function GetOutputableIndications() As IEnumerable(Of IndicationItem)
        Dim entityCollection As IndicationCollection = GetSourceIndications()

        For Each entity As IndicationEntity In entityCollection
            ' beginRemove counts the items removed so far, so i - beginRemove stays on the current
            ' item as the list shrinks. With items A, B, C and B hidden: i=1 removes index 1, then
            ' i=2 reads index 1, which is C.
            Dim beginRemove As Integer = 0

            For i As Integer = 0 To entity.Items.Count - 1
                Dim index As Integer = i - beginRemove
                Dim item As IndicationItem = entity.Items(i - beginRemove)

                If GetItemVisibility(item) Then Continue For

                entity.Items.RemoveAt(index)
                beginRemove += 1
            Next
        Next

        ' Entities are filtered in place, then flattened into one item list.
        Return entityCollection.ToItemList()
    End Function

    Private Function GetSourceIndications() As IndicationCollection
        Dim unit As SystemUnitEntity = Parameter.SystemUnitEntity
        ' DirectCast throws InvalidCastException if the unit's equipment is not a
        ' ConnectableEquipmentEntity.
        Dim connectableEquipment As ConnectableEquipmentEntity = DirectCast(Parameter.EquipmentCollection.GetEquipment(unit.Type, unit.No), ConnectableEquipmentEntity)
        ' The indication path is relative to the application folder and is then mapped to its
        ' localized variant.
        Dim indicationPath As String = LocalizeUtil.ConvertToLocalizePath(System.IO.Path.Combine(AppUtils.GetAppPath(), connectableEquipment.Indication))
        Dim indicationManager As New IndicationManager()

        Return indicationManager.Read(indicationPath, True)
    End Function

    Private Function GetItemVisibility(ByVal item As IndicationItem) As Boolean
        ' Visibility depends on the record's HiddenMode, so the same item can be kept or dropped
        ' from one record to another.
        Return item.Visible(Parameter.RecordEntity.HiddenMode)
    End Function
End Class
