' Base for sheet editors that wrap a BaseSheet and require Load, Save and Clear to move data
' between the sheet and its backing model.
Imports Midarel.DynaDoctor.Table
Imports Midarel.DynaDoctor.UI.Forms.Control

Namespace Sheets
    Public MustInherit Class AbstractReportEditor : Inherits AbstractSheets

        Public MustOverride Sub Load()
        Public MustOverride Sub Save()
        Public MustOverride Sub Clear()

        Public Sub New(ByVal baseSheets As BaseSheet)
            MyBase.New(baseSheets)
        End Sub
    End Class
End Namespace
