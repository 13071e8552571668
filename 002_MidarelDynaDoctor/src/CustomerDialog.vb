''' <summary>
''' Shows customer records from a chosen XML file in CustomerSheet and copies the selected row into
''' Parameter.ProjectSetting. Browse fills the sheet through Manager.CustomerManager.Import and
''' Sheets.CustomerSheets. Import is disabled until that load produces at least one row. The Import
''' button, or a double-click on a cell, runs Check and then Execute on the active row, and sets
''' DialogResult to OK only if neither throws. ApplicationException is shown through its own handler
''' and other exceptions through ShowException.
''' </summary>
Public Class CustomerDialog

#Region " Constructors "

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' このコードは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

#Region " Events "

    Private Sub FileCloseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileCloseToolStripMenuItem.Click
        ' Closing goes through the toolbar button so the menu item shares its exception handling.
        CloseToolStripButton.PerformClick()
    End Sub

    Private Sub HelpVersionToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpVersionToolStripMenuItem.Click
        Try
            Using dialog As New SplashWindow
                dialog.ShowDialog(Me)
            End Using
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub ImportToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportToolStripButton.Click
        Try
            ' Check runs first. An exception from Check or Execute skips setting DialogResult, so
            ' the dialog stays open.
            Check()
            Execute()
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As ApplicationException
            Me.ShowApplicationException(ex)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub CloseToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseToolStripButton.Click
        Try
            Me.Close()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Try
            Using dialog As New OpenFileDialog
                ' フィルタを設定
                dialog.Filter = "XML Files(*.xml)|*.xml"

                ' ダイアログを表示
                If dialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    ' Cancelling leaves both the file text box and the sheet as they were.
                    Exit Sub
                End If

                ' ファイル名セット
                Me.FileTextBox.Text = dialog.FileName

                ' The chosen file is parsed, and its rows are written into CustomerSheet together
                ' with the equipment collection.
                Dim mgr As New Manager.CustomerManager
                Dim data = mgr.Import(dialog.FileName)
                Dim sheets As New Sheets.CustomerSheets(CustomerSheet, data, Parameter.EquipmentCollection)
                sheets.SetValue()

                ' ツールボタンの更新
                ImportToolStripButton.Enabled = CustomerSheet.MaxRows > 0
            End Using
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A double-click takes the same path as the Import button, including its error handling.
    ''' </summary>
    Private Sub CustomerSheet_CellDoubleClick(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelleSheet.ClickEventArgs) Handles CustomerSheet.CellDoubleClick
        ' インポートボタン押下
        ImportToolStripButton.PerformClick()
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Import stays disabled until a browsed file puts rows in the sheet.
    ''' </summary>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        ' ツールボタンの更新
        ImportToolStripButton.Enabled = False
    End Sub
    Private Sub Check()

    End Sub

    Private Sub Execute()

        ' A negative row index means no active row, so nothing is applied.
        If Me.CustomerSheet.ActivePosition.Row >= 0 Then

            Dim unit As Object

            ' A value that cannot convert to Integer throws here and is reported by the Import
            ' handler.
            unit = Me.CustomerSheet.GetValue(2, Me.CustomerSheet.ActivePosition.Row)
            If unit IsNot Nothing Then
                Dim id As Integer = CType(unit, Integer)
                Parameter.ProjectSetting.SystemUnitCollection.AddSystemUnit(id, EquipmentType.SystemUnit, True)
            End If

            unit = Me.CustomerSheet.GetValue(3, Me.CustomerSheet.ActivePosition.Row)
            If unit IsNot Nothing Then
                Dim capacity As String = unit.ToString
                ' If the text does not parse, TryParse writes 0 into HeaterCapacity.
                Double.TryParse(capacity, Parameter.ProjectSetting.HeaterCapacity)
            End If

            unit = Me.CustomerSheet.GetValue(4, Me.CustomerSheet.ActivePosition.Row)
            If unit IsNot Nothing Then
                Dim id As Integer = CType(unit, Integer)
                Parameter.ProjectSetting.SystemUnitCollection.AddSystemUnit(id, EquipmentType.Infusion, True)
            End If

            unit = Me.CustomerSheet.GetValue(5, Me.CustomerSheet.ActivePosition.Row)
            If unit IsNot Nothing Then
                Dim id As Integer = CType(unit, Integer)
                Parameter.ProjectSetting.SystemUnitCollection.AddSystemUnit(id, EquipmentType.Oxygen, True)
            End If

            unit = Me.CustomerSheet.GetValue(6, Me.CustomerSheet.ActivePosition.Row)
            ' The cell holds space-separated id and flag pairs, so "12 True 15 False" adds
            ' detector 12 checked and detector 15 unchecked. An odd token count makes list(i + 1)
            ' throw IndexOutOfRangeException.
            If TypeOf (unit) Is String Then
                Dim list() As String = CStr(unit).Split(" "c)
                For i As Integer = 0 To list.Length - 1 Step 2
                    Dim id As Integer = Integer.Parse(list(i))
                    Dim isChecked As Boolean = Boolean.Parse(list(i + 1))
                    Parameter.ProjectSetting.SystemUnitCollection.AddSystemUnit(id, EquipmentType.Detector, isChecked)
                Next
            End If

        End If
    End Sub

#End Region

End Class
