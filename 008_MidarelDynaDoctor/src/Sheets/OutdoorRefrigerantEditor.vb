' Edits two values of an outdoor unit, pipe length and additional refrigerant, held in column 0 of
' a sheet. Load copies them from EditEntity into the sheet and adds the pipe-length unit to the
' first row header. Save reads them back, and Clear blanks both cells. EditEntity must be assigned
' before Load or Save.
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Table
Imports Midarel.DynaDoctor.UI.Forms.Control

Namespace Sheets

    Public Class OutdoorRefrigerantEditor
        Inherits AbstractReportEditor
        Private _unitInfo As PhysicalUnitEntity

        ''' <summary>
        ''' The enum values are row indices within column 0: PipeLength is row 0 and
        ''' AdditionalRefrigerant is row 1.
        ''' </summary>
        Enum Rows
            PipeLength
            AdditionalRefrigerant
        End Enum

        Public Sub New(baseSheets As BaseSheet, unitInfo As PhysicalUnitEntity)
            MyBase.New(baseSheets)
            Me._unitInfo = unitInfo
        End Sub

        Public Overrides Sub Load()
            Try
                ' Updates are batched, and the Finally block resumes the sheet even if a value or
                ' caption throws.
                BaseSheets.BeginUpdate()
                ' The unit caption is added to the existing caption each time Load runs.
                BaseSheets.RowHeaders(0).Caption = (New SheetHeaderHelper).GetTextWithUnit(BaseSheets.RowHeaders(0).Caption, _unitInfo.PipeLength.Caption)
                BaseSheets.SetValue(0, Rows.PipeLength, EditEntity.PipeLength)
                BaseSheets.SetValue(0, Rows.AdditionalRefrigerant, EditEntity.AdditionalRefrigerant)
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        Public Overrides Sub Save()
            ' An empty pipe length or refrigerant cell becomes 0.
            EditEntity.PipeLength = Convert.ToDouble(BaseSheets.GetValue(0, Rows.PipeLength))
            EditEntity.AdditionalRefrigerant = Convert.ToDouble(BaseSheets.GetValue(0, Rows.AdditionalRefrigerant))
        End Sub

        Public Overrides Sub Clear()
            Try
                BaseSheets.BeginUpdate()
                BaseSheets.SetValue(0, Rows.PipeLength, Nothing)
                BaseSheets.SetValue(0, Rows.AdditionalRefrigerant, Nothing)
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub
        ''' <summary>
        ''' Load and Save dereference this entity, so it must be set beforehand.
        ''' </summary>
        Public Property EditEntity As OutdoorInformation

    End Class

End Namespace
