' Builds a grid in which each indoor model of one group takes two rows, a read-only refrigerant
' row and an editable quantity row, with one column per capacity rank. It moves quantities between
' that grid and an IndoorCapacityCollection. Load fills the headers, lays out the model rows by
' copying a two-row template, and then writes the stored quantities. Save rebuilds the collection
' from the grid. Rows and cells carry their model and capacity entities in Tag, and SetQuantity,
' GetTotalRefrigerant and Save read only those tags, so they depend on Load having run.
Imports Midarel.DynaDoctor.Table
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports Midarel.DynaDoctor.Manager
Imports GrapeCity.Win.ElTabelleSheet

Namespace Sheets
    Public Class IndoorCapacityQuontityEditor
        Inherits AbstractReportEditor

        ''' <summary>
        ''' Header row 0 holds rank captions, an integer optionally led by "P", which SetCapacity
        ''' parses. Row 1 receives the power of each rank.
        ''' </summary>
        Public Enum ColumnHeaderRows As Integer
            Rank = 0
            Horsepower = 1
        End Enum

        Public Enum Columns As Integer
            Name = 0
            SubHeader = 1
            RankStart = 2
        End Enum

        ''' <summary>
        ''' Each model owns two consecutive rows starting at an even index, and these offsets select
        ''' the refrigerant row or the quantity row below it.
        ''' </summary>
        Public Enum RowOffset As Integer
            Refrigerant = 0
            Quantity = 1
        End Enum

        ''' <summary>
        ''' Rows 0 and 1 of the designed sheet are a template pair: SetItem copies them once per
        ''' model and then deletes them.
        ''' </summary>
        Private Const TemplateRowCount As Integer = 2

        Private ReadOnly _systemUnit As SystemUnitEntity
        Private ReadOnly _unitInfo As PhysicalUnitEntity
        ''' <summary>
        ''' Composite format whose {0} receives the horsepower unit caption. A null or empty value
        ''' leaves the header caption as designed.
        ''' </summary>
        Private ReadOnly _capacityCodeFormat As String

        Private _EditCollection As Table.IndoorCapacityCollection
        Public Property EditCollection() As Table.IndoorCapacityCollection
            Get
                Return _EditCollection
            End Get
            Set(ByVal value As Table.IndoorCapacityCollection)
                _EditCollection = value
            End Set
        End Property

        ''' <summary>
        ''' Compared with IndoorModel.Kind when loading models and with ModelGroup.No when toggling
        ''' visibility.
        ''' </summary>
        Private _TargetGroupNo As Integer = 0
        Public ReadOnly Property TargetGroupNo() As Integer
            Get
                Return _TargetGroupNo
            End Get
        End Property

        Public Sub New(ByVal baseSheets As BaseSheet, _
                       ByVal systemUnit As SystemUnitEntity, _
                       ByVal unitInfo As PhysicalUnitEntity, _
                       ByVal capacityCodeFormat As String, _
                       Optional ByVal targetGroupNo As Integer = 0)
            MyBase.New(baseSheets)
            _systemUnit = systemUnit
            _unitInfo = unitInfo
            _capacityCodeFormat = capacityCodeFormat

            _TargetGroupNo = targetGroupNo
        End Sub

        Private Sub SetUnitString()
            If Not String.IsNullOrEmpty(_capacityCodeFormat) Then
                ' The values give column 0 of header row 1, the label of the horsepower row, where
                ' IndoorCorrectiveAmountEditor puts the same capacity code caption.
                BaseSheets.ColumnHeaders(ColumnHeaderRows.Rank, Columns.SubHeader).Caption = _
                   String.Format(_capacityCodeFormat, _unitInfo.Horsepower.Caption)
            End If
        End Sub

        ''' <summary>
        ''' Three models, for example, give MaxRows 2 + 3*2 = 8 with the models at rows 2, 4 and 6.
        ''' Removing the template shifts them to 0, 2 and 4, and MaxRows becomes 6.
        ''' </summary>
        Private Sub SetItem()
            Dim manager As New ModelManager()
            Dim models() As Entity.IndoorModel = _
                manager.Read.IndoorModels.Where(Function(i) i.Kind = TargetGroupNo).ToArray

            BaseSheets.MaxRows = TemplateRowCount + models.Count * 2
            For index As Integer = 0 To models.Count - 1
                Dim model As Entity.IndoorModel = models(index)
                ' (index + 1) * 2 equals index * 2 + TemplateRowCount only while the template has
                ' two rows.
                Dim rowIndex As Integer = (index + 1) * 2 'TemplateRowCount
                SetModel(model, rowIndex)
                SetCapacity(model.Capacities, rowIndex)
            Next index
            BaseSheets.RemoveRow(0, TemplateRowCount, True)
            BaseSheets.MaxRows -= TemplateRowCount

            MergeCellVertical(0)
        End Sub

        Private Sub SetModel(ByVal model As Entity.IndoorModel, ByVal rowIndex As Integer)
            ' Range and Position take the column before the row, so this copies template rows 0
            ' and 1 across every column to the model's pair.
            Dim src As New Range(0, 0, BaseSheets.MaxColumns - 1, 1)
            Dim dest As New Position(0, rowIndex)
            BaseSheets.Copy(src, dest, DataTransferMode.All)
            BaseSheets.SetValue(0, rowIndex + RowOffset.Refrigerant, model.Name)
            ' The model tag sits on the refrigerant row, which SetQuantity and Save read back at
            ' each even row.
            BaseSheets.Rows(rowIndex).Tag = model
        End Sub

        Private Sub SetCapacity(ByVal capacities As Entity.IndoorCapacityCollection, ByVal rowIndex As Integer)
            For targetColumn As Integer = Columns.RankStart To BaseSheets.MaxColumns - 1
                ' The caption without leading "P" must parse as an integer in the current UI
                ' culture. Otherwise Integer.Parse throws, and the exception leaves Load.
                Dim columnName As String = BaseSheets.ColumnHeaders(targetColumn, ColumnHeaderRows.Rank).Caption.TrimStart("P"c)
                Dim rank As Integer = Integer.Parse(columnName, Globalization.CultureInfo.CurrentUICulture())
                Dim capacity As Entity.IndoorCapacity = _
                  capacities.FirstOrDefault(Function(c) c.Rank = rank)

                If capacity IsNot Nothing Then
                    ' This shared header row is rewritten for each model that has the rank, so the
                    ' last such model's power remains.
                    BaseSheets.ColumnHeaders(targetColumn, ColumnHeaderRows.Horsepower).Caption = _
                        capacity.Power.GetValue(_unitInfo.Horsepower.Kind).ToString("0.0#")
                    BaseSheets.SetValue(targetColumn, rowIndex + RowOffset.Refrigerant, capacity.Refrigerant.ToString("f1"))
                    BaseSheets.Item(targetColumn, rowIndex + RowOffset.Refrigerant).Tag = capacity
                Else
                    ' A rank the model lacks shows "-" and gets a quantity cell that cannot be
                    ' activated. No capacity tag is set, so totals, Save and SetQuantity skip the
                    ' column, and Clear leaves the cell alone.
                    BaseSheets.Item(targetColumn, rowIndex + RowOffset.Quantity).CanActivate = False
                    BaseSheets.SetValue(targetColumn, rowIndex + RowOffset.Refrigerant, "-")
                End If
            Next targetColumn
        End Sub

        ''' <summary>
        ''' Each stored entry is matched by the row's model number and the cell's capacity rank.
        ''' Entries with no matching model and rank on the sheet are not displayed.
        ''' </summary>
        Private Sub SetQuantity()
            For rowIndex As Integer = 0 To BaseSheets.MaxRows - 1 Step 2
                Dim model As Entity.IndoorModel = BaseSheets.Rows(rowIndex).Tag
                For targetColumn As Integer = Columns.RankStart To BaseSheets.MaxColumns - 1
                    Dim capacity As Entity.IndoorCapacity = BaseSheets.Item(targetColumn, rowIndex + RowOffset.Refrigerant).Tag
                    If capacity IsNot Nothing Then
                        Dim result As Table.IndoorCapacity = EditCollection.FirstOrDefault(Function(c) c.Kind = model.No AndAlso c.Rank = capacity.Rank)
                        If result IsNot Nothing Then
                            BaseSheets.SetValue(targetColumn, rowIndex + RowOffset.Quantity, result.Quantity)
                        End If
                    End If
                Next targetColumn
            Next rowIndex
        End Sub

        ''' <summary>
        ''' Refrigerant 1.5 with quantity 4 plus 0.8 with quantity 5, for example, gives 6.0 + 4.0 =
        ''' 10.0. A hidden sheet counts as 0, so only the shown group contributes.
        ''' </summary>
        Public Function GetTotalRefrigerant() As Double
            If (Not BaseSheets.Visible) Then
                Return 0
            End If

            Dim result As Double = 0D
            For rowIndex As Integer = 0 To BaseSheets.MaxRows - 1 Step 2
                For targetColumn As Integer = Columns.RankStart To BaseSheets.MaxColumns - 1
                    Dim capacity As Entity.IndoorCapacity = _
                        BaseSheets.Item(targetColumn, rowIndex + RowOffset.Refrigerant).Tag
                    If capacity IsNot Nothing Then
                        Dim quantity As Integer = _
                            BaseSheets.GetValue(Of Integer)(targetColumn, rowIndex + RowOffset.Quantity)
                        result += capacity.Refrigerant * quantity
                    End If
                Next targetColumn
            Next rowIndex
            Return result
        End Function

        ''' <summary>
        ''' Headers come first, then SetItem's layout and tags, which SetQuantity needs. EndUpdate
        ''' runs even if rank parsing throws.
        ''' </summary>
        Public Overrides Sub Load()
            Try
                BaseSheets.BeginUpdate()
                SetUnitString()
                SetItem()
                SetQuantity()
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        Public Overrides Sub Save()
            ' Every group's editor adds to the same collection, but only group 0 empties it first.
            ' It does so even while its sheet is hidden.
            If TargetGroupNo = 0 Then
                EditCollection.Clear()
            End If

            If Not BaseSheets.Visible Then
                Return
            End If


            ' Only quantities above 0 are stored, so a cleared or zero cell drops that model and
            ' rank from the collection.
            For rowIndex As Integer = 0 To BaseSheets.MaxRows - 1 Step 2
                Dim model As Entity.IndoorModel = BaseSheets.Rows(rowIndex).Tag
                For targetColumn As Integer = Columns.RankStart To BaseSheets.MaxColumns - 1
                    Dim capacity As Entity.IndoorCapacity = _
                        BaseSheets.Item(targetColumn, rowIndex + RowOffset.Refrigerant).Tag
                    If capacity IsNot Nothing Then
                        Dim quantity = BaseSheets.GetValue(Of Integer)(targetColumn, rowIndex + RowOffset.Quantity)
                        If quantity > 0 Then
                            EditCollection.Add(New Table.IndoorCapacity() With {
                                               .Kind = model.No,
                                               .Rank = capacity.Rank,
                                               .Quantity = quantity})
                        End If
                    End If
                Next targetColumn
            Next rowIndex
        End Sub

        ''' <summary>
        ''' Quantity rows are the odd indices 1, 3, 5 and so on. Only cells that can be activated
        ''' are emptied, so refrigerant rows and model names stay.
        ''' </summary>
        Public Overrides Sub Clear()
            Try
                BaseSheets.BeginUpdate()
                For rowIndex As Integer = 1 To BaseSheets.MaxRows - 1 Step 2
                    For targetColumn As Integer = Columns.RankStart To BaseSheets.MaxColumns - 1
                        If BaseSheets.Item(targetColumn, rowIndex).CanActivate Then
                            BaseSheets.SetValue(targetColumn, rowIndex, Nothing)
                        End If
                    Next targetColumn
                Next rowIndex
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' The sheet is visible exactly when the group's number equals TargetGroupNo, and that
        ''' visibility also switches Save and GetTotalRefrigerant on or off.
        ''' </summary>
        Public Sub ChangeModelGroupView(ByVal group As ModelGroup)
            Try
                BaseSheets.BeginUpdate()
                BaseSheets.Visible = TargetGroupNo = group.No
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub
    End Class
End Namespace
