' Prints a report as a set of check sheets, laid out at one, two or four pages, to the chosen
' printer. Initialize sets the default layout and offers four pages only when the system defaults
' allow it. Execute builds the output path from the report number, generates the file there, and
' then prints the sheets that match the chosen layout. PrintData and TestModel must be set before
' Execute, because both the file name and the sheet identifiers come from them.
Imports Midarel.DynaDoctor.Extensions
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Manager.Report


Partial Public Class PrintingReportDialog

    ''' <summary>
    ''' Supplies the report number for the output file name and the input for the identifier
    ''' factory, so it must be set before Execute.
    ''' </summary>
    Private _printData As Manager.Report.PrintData
    Private _testModel As TestModelType

    Private _reportTemplatePath As String


    <System.ComponentModel.Browsable(False)> _
    Public Property PrintData() As Manager.Report.PrintData
        Get
            Return _printData
        End Get
        Set(ByVal value As Manager.Report.PrintData)
            _printData = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property TestModel() As TestModelType
        Get
            Return _testModel
        End Get
        Set(ByVal value As TestModelType)
            _testModel = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property ReportTemplatePath() As String
        Get
            Return _reportTemplatePath
        End Get
        Set(ByVal value As String)
            _reportTemplatePath = value
        End Set
    End Property


    Protected Overrides Sub Initialize()

        MyBase.Initialize()

        ' One page is the default, and GetIdentifiers also falls back to one page when no other
        ' button is checked.
        OnePageRadioButton.Checked = True

        Dim defaults As Entity.DefaultsEntity = (New Manager.DefaultsManager).Read.GetDefault(Parameter.SystemUnit.No)

        ' Four-page output is offered only when the system defaults allow extension report pages,
        ' and its units label is enabled or disabled with it.
        FourPageRadioButton.Enabled = defaults.AllowExtensionReportPage
        Units4PageLabel.Enabled = FourPageRadioButton.Enabled

        Units1PageLabel.Font = Units1PageLabel.Font.AddSize(-1)
        Units2PageLabel.Font = Units2PageLabel.Font.AddSize(-1)
        Units4PageLabel.Font = Units4PageLabel.Font.AddSize(-1)


    End Sub


    Protected Overrides Sub Execute()

        Cursor = Cursors.WaitCursor
        Try
            ' ファイルの作成.
            Dim filePath As String = GetOutputPath()
            ' The file must exist before PrintSheet, which prints sheets from this same path.
            Generate(filePath)

            ' 印刷.
            PrintSheet(PrinterSettings.PrinterName, filePath)

        Finally
            ' Restores the cursor even when generation or printing throws.
            Cursor = Cursors.Default
        End Try

    End Sub


    Private Function GetCheckItemPath() As String

        Dim connectedEquipment As Entity.ConnectableEquipmentEntity = Parameter.GetConnectedEquipment()

        ' The check sheet definitions come from the connected equipment's file under the
        ' application folder, converted to its localized path.
        Return LocalizeUtil.ConvertToLocalizePath(System.IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath, connectedEquipment.CheckSheet))

    End Function


    Private Function GetOutputPath() As String

        ' The file name is message 3301 formatted with the report number and placed in the
        ' application document folder, so each report number maps to one file.
        Return System.IO.Path.Combine(AppUtils.GetAppDocumentPath(), String.Format(MessageManager.GetMessage(3301), _printData.Report.Report.No))

    End Function


    Private Sub PrintSheet(ByVal printerName As String, ByVal filePath As String)

        Dim checkSheets As Entity.Report.CheckSheetCollection = (New Manager.CheckSheetManager).Read(GetCheckItemPath())


        Dim sheetNames As New List(Of String)
        For Each identifier As String In GetIdentifiers()

            ' Identifiers with no matching sheet are skipped, so only sheets defined for the
            ' connected equipment are printed.
            Dim checkSheet As Entity.Report.CheckSheetEntity = checkSheets.GetEntity(identifier)

            If checkSheet IsNot Nothing Then
                sheetNames.Add(checkSheet.Name)
            End If

        Next


        SheetPrinterFactory.Create.Print(printerName, filePath, sheetNames)

    End Sub

    Private Function GetIdentifiers() As IEnumerable(Of String)

        '4面か2面か1面か
        Dim pages As Integer
        ' Four pages take priority over two, so with only the two-page button checked, pages
        ' becomes 2.
        If (FourPageRadioButton.Checked) Then
            pages = 4
        ElseIf (TwoPageRadioButton.Checked) Then
            pages = 2
        Else
            pages = 1
        End If

        Return (New IdentifierFactory).Create(_printData, pages, _testModel)

    End Function

End Class
