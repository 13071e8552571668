Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Manager.Report

Partial Public Class PrintingReportDialog

    ''' <summary>
    ''' 報告書テンプレートを出力先へ複写し、印刷データをチェックシートの定義どおりに書き込みます。
    ''' </summary>
    ''' <param name="filePath">出力先の報告書ファイル</param>
    Private Sub Generate(ByVal filePath As String)

        ' The generator fills the file at the given path in place, so the template is copied
        ' there first; an earlier report of the same number is overwritten.
        Global.System.IO.File.Copy(_reportTemplatePath, filePath, True)

        Dim generator As New SheetGenerator(New ReportFileManager(ExcelManagerFactory.Create()))
        generator.CheckItemPath = GetCheckItemPath()
        ' The same identifiers are printed afterwards, so only those sheets are filled.
        generator.Identifiers.AddRange(GetIdentifiers())
        generator.Generate(filePath, _printData)

    End Sub

End Class
