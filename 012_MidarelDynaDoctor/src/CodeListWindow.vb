' Loads the check-code list for the connected equipment from an XML file and shows it in a sheet,
' with a detail panel for the selected row. Initialize loads the data into the shared field, fills
' the sheet from it, then calls the cell-entry handler directly so the panel matches the starting
' row.
Option Strict On
Option Explicit On

Imports Midarel.DynaDoctor.UI.Forms.Control
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Sheets
Imports Midarel.DynaDoctor.Common.Util
Imports GrapeCity.Win.ElTabelleSheet
Imports System.IO
Imports VALRIVIA.Framework.Serialization
Imports VALRIVIA.Framework.Util

Public NotInheritable Class CodeListWindow
    Inherits ChildWindow

    ''' <summary>
    ''' Set only by LoadCheckCode, which must run before CheckCodeSheets is built from it.
    ''' </summary>
    Private _checkCode As CheckCodeCollection

    Private Sub CheckCodeSheet_EnteredCell(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckCodeSheet.EnteredCell

        Try
            ' Rows whose Tag is not a CheckCodeEntity leave the detail panel unchanged.
            If Not TypeOf CheckCodeSheet.Rows(CheckCodeSheet.ActivePosition.Row).Tag Is CheckCodeEntity Then
                Exit Sub
            End If
            Dim entity As CheckCodeEntity = DirectCast(CheckCodeSheet.Rows(CheckCodeSheet.ActivePosition.Row).Tag, CheckCodeEntity)
            Me.CheckCodeTextBox.Text = entity.Code
            Me.OperatingElementTextBox.Text = entity.Name
            Me.DeterminingMethodTextBox.Text = entity.DeterminingMethod
            Me.CheckContentsTextBox.Text = entity.CheckContents
            ' With IPDU items, the contents box shrinks to its minimum height at the top and the
            ' IPDU sheet is shown; otherwise the box fills the area and the sheet is hidden.
            If Not entity.Ipdu.Items.Count = 0 Then
                Dim viewer As New IpduViewer(Me.IpduSheet)
                viewer.Data = entity.Ipdu
                viewer.SetValue()
                Me.CheckContentsTextBox.Dock = DockStyle.Top
                Me.CheckContentsTextBox.Size = Me.CheckContentsTextBox.MinimumSize
                Me.IpduSheet.Visible = True
            Else
                Me.CheckContentsTextBox.Dock = DockStyle.Fill
                Me.IpduSheet.Visible = False
            End If
        Catch ex As Exception
            ' Errors are shown to the user instead of escaping the event handler.
            Me.ShowException(ex)
        End Try
    End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        Me.LoadCheckCode()
        Dim checkCoder As New CheckCodeSheets(Me.CheckCodeSheet, Me._checkCode)

        checkCoder.SetValue()
        ' A row index below zero means nothing is active, so the handler is skipped.
        If Me.CheckCodeSheet.ActivePosition.Row >= 0 Then
            CheckCodeSheet_EnteredCell(Me.CheckCodeSheet, New EventArgs)
        End If
    End Sub


    Private Sub LoadCheckCode()
        Dim connect As ConnectableEquipmentEntity = Parameter.GetConnectedEquipment
        ' The equipment's CheckCode value is a path relative to the application folder, passed
        ' through ConvertToLocalizePath before reading.
        Dim checkCodePath As String = LocalizeUtil.ConvertToLocalizePath(Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath, connect.CheckCode))
        Dim ser As New XmlFileSerializer(Of CheckCodeCollection)
        Me._checkCode = ser.Deserialize(checkCodePath)
    End Sub

End Class
