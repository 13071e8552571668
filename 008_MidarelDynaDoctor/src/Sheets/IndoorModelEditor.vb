' Shows an IndoorModelCollection as one sheet row per model, with install place, model name and
' serial number columns. Load writes each entity to the row matching its position and stores the
' entity in the row Tag. Save rebuilds the collection from every sheet row, reusing those tagged
' entities so that fields not shown on the sheet are kept, and numbering UnitNo from the row
' position.
Imports GrapeCity.Win.ElTabelleSheet
Imports VALRIVIA.Framework.UI.Forms
Imports Midarel.DynaDoctor.Table

Namespace Sheets
    Public Class IndoorModelEditor
        Inherits AbstractReportEditor
        ''' <summary>
        ''' Column indices 0, 1 and 2, in declaration order.
        ''' </summary>
        Public Enum Columns
            InstallPlace
            ModelName
            SerialNo
        End Enum
        Public Property EditCollection As IndoorModelCollection
        Public Sub New(ByVal baseSheets As UI.Forms.Control.BaseSheet)
            MyBase.New(baseSheets)
        End Sub
        ''' <summary>
        ''' Collection position becomes the row index; SetRow adds rows when the sheet is too short.
        ''' </summary>
        Public Overrides Sub Load()
            Try
                BaseSheets.BeginUpdate()
                For index = 0 To EditCollection.Count - 1
                    SetRow(index, EditCollection(index))
                Next
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub
        Public Overrides Sub Save()
            ' The collection is emptied and then gets one entry for every row, empty rows
            ' included, so its count equals MaxRows after the save.
            EditCollection.Clear()
            For rowIndex = 0 To BaseSheets.MaxRows - 1
                Dim row = GetRow(rowIndex)
                EditCollection.Add(row)
            Next
        End Sub

        ''' <summary>
        ''' Dropping the row Tag makes the next Save build new IndoorModel objects in place of the
        ''' old entities.
        ''' </summary>
        Public Overrides Sub Clear()
            Try
                BaseSheets.BeginUpdate()
                For rowIndex = 0 To BaseSheets.MaxRows - 1
                    BaseSheets.SetValue(Columns.InstallPlace, rowIndex, Nothing)
                    BaseSheets.SetValue(Columns.ModelName, rowIndex, Nothing)
                    BaseSheets.SetValue(Columns.SerialNo, rowIndex, Nothing)
                    BaseSheets.Rows(rowIndex).Tag = Nothing
                Next
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub
        ''' <summary>
        ''' Returns Nothing for a row past MaxRows. Otherwise it updates the tagged entity, or a new
        ''' one, from the three cells and sets UnitNo to the row position plus one, so row 0 becomes
        ''' unit 1.
        ''' </summary>
        Private Function GetRow(ByVal rowIndex As Integer) As IndoorModel
            If BaseSheets.MaxRows < rowIndex + 1 Then
                Return Nothing
            End If
            Dim row As IndoorModel = Nothing
            If TypeOf (BaseSheets.Rows(rowIndex).Tag) IsNot IndoorModel Then
                row = New IndoorModel()
            Else
                row = DirectCast(BaseSheets.Rows(rowIndex).Tag, IndoorModel)
            End If
            row.UnitNo = rowIndex + 1
            '变电站名称
            row.InstallPlace = BaseSheets.GetText(Columns.InstallPlace, rowIndex)
            '装置型号
            row.ModelName = BaseSheets.GetText(Columns.ModelName, rowIndex)
            '串号
            row.SerialNo = BaseSheets.GetText(Columns.SerialNo, rowIndex)
            Return row
        End Function

        ''' <summary>
        ''' The Tag holds the entity so that GetRow can update the same object on Save.
        ''' </summary>
        Private Sub SetRow(ByVal rowIndex As Integer, ByVal entity As IndoorModel)
            If BaseSheets.MaxRows < rowIndex + 1 Then
                BaseSheets.MaxRows = rowIndex + 1
            End If
            BaseSheets.SetValue(Columns.InstallPlace, rowIndex, entity.InstallPlace)
            BaseSheets.SetValue(Columns.ModelName, rowIndex, entity.ModelName)
            BaseSheets.SetValue(Columns.SerialNo, rowIndex, entity.SerialNo)
            BaseSheets.Rows(rowIndex).Tag = entity
        End Sub


    End Class
End Namespace
