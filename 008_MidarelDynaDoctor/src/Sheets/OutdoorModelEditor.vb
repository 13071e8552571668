' Binds an OutdoorModelCollection to a two-column grid, one row per outdoor unit. Load writes each
' model's name and serial number into row i and keeps the entity in that row's Tag. Save rebuilds
' the collection from every sheet row and reuses tagged entities, so fields the grid does not show
' are carried over. Unit numbers are assigned from row position. EditCollection must be set before
' Load or Save.
Namespace Sheets

    Public Class OutdoorModelEditor
        Inherits AbstractReportEditor

        Public Sub New(ByVal baseSheets As UI.Forms.Control.BaseSheet)
            MyBase.New(baseSheets)
        End Sub

#Region "列挙型"

        ''' <summary>
        ''' The enum values are the zero-based sheet column indexes.
        ''' </summary>
        Public Enum Columns

            ''' <summary>
            ''' 機種名
            ''' </summary>
            ModelName = 0

            ''' <summary>
            ''' 規格
            ''' </summary>
            SerialNo = 1

        End Enum

#End Region

        Public Property EditCollection As Table.OutdoorModelCollection

        Public Overrides Sub Load()
            Try
                BaseSheets.BeginUpdate()
                ' Element i goes to row i. SetRow grows MaxRows whenever the collection is longer
                ' than the sheet.
                For i As Integer = 0 To EditCollection.Count - 1
                    SetRow(i, EditCollection(i))
                Next
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        Public Overrides Sub Save()

            ' Rows are retagged with the current elements before the collection is emptied, so
            ' GetRow can hand those same objects back.
            For i As Integer = 0 To EditCollection.Count - 1
                BaseSheets.Rows(i).Tag = EditCollection(i)
            Next

            EditCollection.Clear()
            For i As Integer = 0 To BaseSheets.MaxRows - 1
                ' The rebuilt count follows MaxRows, not the old count. Sheet rows without a
                ' tagged entity produce new OutdoorModel objects.
                EditCollection.Add(GetRow(i))
            Next

        End Sub

        Public Overrides Sub Clear()
            Try
                BaseSheets.BeginUpdate()
                ' Values and Tags are cleared, and the row count stays. Save tags its rows again
                ' from the collection it saves into.
                For i As Integer = 0 To BaseSheets.MaxRows - 1
                    BaseSheets.SetValue(Columns.ModelName, i, Nothing)
                    BaseSheets.SetValue(Columns.SerialNo, i, Nothing)
                    BaseSheets.Rows(i).Tag = Nothing
                Next
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        Private Function GetRow(ByVal rowIndex As Integer) As Table.OutdoorModel

            If BaseSheets.MaxRows < rowIndex + 1 Then
                Return Nothing
            End If

            Dim result As Table.OutdoorModel = Nothing
            If TypeOf BaseSheets.Rows(rowIndex).Tag Is Table.OutdoorModel Then
                result = CType(BaseSheets.Rows(rowIndex).Tag, Table.OutdoorModel)
            Else
                result = New Table.OutdoorModel
            End If
            ' The unit number is always recomputed from the row, so row 0 becomes unit 1,
            ' overwriting whatever the tagged entity held.
            result.UnitNo = rowIndex + 1
            result.ModelName = BaseSheets.GetText(Columns.ModelName, rowIndex)
            result.SerialNo = BaseSheets.GetText(Columns.SerialNo, rowIndex)
            Return result

        End Function

        Private Sub SetRow(ByVal rowIndex As Integer, ByVal entity As Table.OutdoorModel)

            If BaseSheets.MaxRows < rowIndex + 1 Then
                BaseSheets.MaxRows = rowIndex + 1
            End If

            BaseSheets.SetValue(Columns.ModelName, rowIndex, entity.ModelName)
            BaseSheets.SetValue(Columns.SerialNo, rowIndex, entity.SerialNo)
            ' Keeping the entity in the Tag is what lets GetRow return the same object on Save.
            BaseSheets.Rows(rowIndex).Tag = entity

        End Sub

    End Class
End Namespace
