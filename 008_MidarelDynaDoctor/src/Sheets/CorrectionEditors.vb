' Two spreadsheet editors that load defaults into a base sheet, let the user edit them, and write
' the result back to an EditCollection that the caller supplies. The first editor lists outdoor
' refrigerant correction entries as rows and keeps exactly one row checked in the Use column. On
' Load it checks the row whose combination matches the horsepowers already in the collection, and
' on Save it copies that row's combination powers back. The second editor lays out indoor
' corrective entries as columns, shows the saved quantities in the Quantity row, totals volume
' times quantity, and on Save adds, updates or removes collection entries. Both do their sheet
' work inside BeginUpdate/EndUpdate, and EditCollection must be set before Load or Save.
Imports Midarel.DynaDoctor.Extensions

Namespace Sheets
    ''' <summary>
    ''' 補正値協調コントロールのエディターです。
    ''' </summary>
    Public Class CorrectionTextCombinationEditor : Inherits AbstractReportEditor

#Region "Enumerations"
        ''' <summary>
        ''' Combination columns run from 1 to 4 in a row; columns 2 and 3 have no names and are
        ''' reached as Combination1 + s in SetRow and by index in HiddenUnusedCombinationColumn.
        ''' </summary>
        Enum Columns
            Horsepower = 0
            Combination1 = 1
            Combination4 = 4
            Correction = 5
            Use = 6
        End Enum
#End Region

#Region "Fields"
        Private _systemUnit As Entity.SystemUnitEntity
        Private _unitInfo As Entity.PhysicalUnitEntity
#End Region

#Region "Properties"
        ''' <summary>
        ''' Must be assigned before Load and Save. SetSelectedRefrigerant reads its horsepowers, and
        ''' Save overwrites them and may append models.
        ''' </summary>
        Public Property EditCollection As Table.OutdoorModelCollection
#End Region

#Region "Constructor"
        ''' <summary>
        ''' インスタンスを生成します。
        ''' </summary>
        ''' <param name="baseSheets">スプレッドコントロール参照</param>
        ''' <param name="systemUnit">室外機情報</param>
        ''' <param name="unitInfo">対象単位情報</param>
        Public Sub New(baseSheets As UI.Forms.Control.BaseSheet, systemUnit As Entity.SystemUnitEntity, unitInfo As Entity.PhysicalUnitEntity)
            MyBase.New(baseSheets)
            Me._systemUnit = systemUnit

            Me._unitInfo = unitInfo
        End Sub
#End Region

#Region "Methods"
        ''' <summary>
        ''' Writes True only on the active row and False on every other row, so at most one row is
        ''' checked; an index outside the rows clears them all.
        ''' </summary>
        Public Sub ExclusiveCheck(activeRowIndex As Integer)
            For index = 0 To Me.BaseSheets.MaxRows - 1
                Me.BaseSheets.SetValue(Columns.Use, index, index = activeRowIndex)
            Next
        End Sub
        ''' <summary>
        ''' Returns the tag of the first checked row that carries a RefrigerantEntity, or Nothing
        ''' when no row is checked; Save treats Nothing as no selection.
        ''' </summary>
        Public Function GetSelectedRefrigerant() As Entity.RefrigerantEntity
            For i = 0 To Me.BaseSheets.MaxRows - 1
                If Not Convert.ToBoolean(Me.BaseSheets.GetValue(Columns.Use, i)) Then Continue For
                If TypeOf Me.BaseSheets.Rows(i).Tag Is Entity.RefrigerantEntity Then
                    Return CType(Me.BaseSheets.Rows(i).Tag, Entity.RefrigerantEntity)
                End If
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' Picks the row whose combination agrees with EditCollection. For each row it compares the
        ''' collection's horsepowers to CombinationDetail powers by position and checks that their
        ''' running total equals the row's Horsepower.
        ''' </summary>
        Public Sub SetSelectedRefrigerant()
            Dim horsepower = New List(Of Double)()
            For Each item In EditCollection
                horsepower.Add(item.Horsepower)
            Next

            ' Stays 0 when no row matches, so row 0 is checked by default; a later matching row
            ' overwrites an earlier one, so the last match wins.
            Dim correct = 0
            For i = 0 To Me.BaseSheets.MaxRows - 1
                If Not TypeOf Me.BaseSheets.Rows(i).Tag Is Entity.RefrigerantEntity Then Continue For
                Dim refrigerant = CType(Me.BaseSheets.Rows(i).Tag, Entity.RefrigerantEntity)

                Dim is_valid = True
                Dim total = 0.0
                For s As Integer = 0 To horsepower.Count - 1
                    total += horsepower(s)
                    ' Runs when the row has fewer details than the collection has models. The
                    ' current horsepower has already been added to total, and later horsepowers
                    ' are not summed.
                    If refrigerant.CombinationDetail.Count < s + 1 Then
                        Exit For
                    End If
                    is_valid = is_valid And horsepower(s) = refrigerant.CombinationDetail(s).Power
                Next

                ' Example: collection horsepowers [10, 8] and a row with one detail of power 10
                ' and Horsepower 18. At s=0 total is 10 and it is valid; at s=1 total is 18 and
                ' the loop exits, so the row matches. A row with details [10, 8] and Horsepower 18
                ' matches too.
                correct = If(is_valid And total = refrigerant.Horsepower, i, correct)
            Next

            ExclusiveCheck(correct)
        End Sub
        ''' <summary>
        ''' Reads the defaults for the system type and takes the entry for the unit's Group, passing
        ''' a predicate that requires a non-empty Compensation. It then narrows the compensation
        ''' list to the given horsepower unit.
        ''' </summary>
        Private Function GetRefrigerantCollection(systemType As Integer, horsepowerUnit As Common.Util.ConvertUtils.PowerUnits) As Entity.RefrigerantCollection
            Dim manager = New Manager.DefaultsManager()
            Dim defaults = manager.Read().GetDefault(systemType)

            Return defaults.GetGroupOrDefault(Me._systemUnit.Group, Function(x) x.Compensation.Any()).Compensation.GetCollectionOfUnit(horsepowerUnit)
        End Function
        ''' <summary>
        ''' Rebuilds every row from the defaults. Rows must exist before the merge and column hiding
        ''' that follow, and the first row is checked only when at least one row was added.
        ''' </summary>
        Public Sub SetItem()
            BaseSheets.MaxRows = 0
            GetRefrigerantCollection(Me._systemUnit.No, Me._unitInfo.Horsepower.Kind).Iterate(
                Sub(x, i)
                    SetRow(i, x)
                End Sub
            )

            If BaseSheets.MaxRows <> 0 Then
                ExclusiveCheck(0)
            End If
            Me.MergeCellVertical(0)
            HiddenUnusedCombinationColumn()
        End Sub
        Private Sub SetRow(rowIndex As Integer, refrigerant As Entity.RefrigerantEntity)
            ' Grows MaxRows only when needed, so entries delivered in index order add one row
            ' each.
            If BaseSheets.MaxRows < rowIndex + 1 Then BaseSheets.MaxRows = rowIndex + 1

            Me.BaseSheets.SetValue(Columns.Horsepower, rowIndex, refrigerant.Horsepower)
            For s = 0 To refrigerant.CombinationDetail.Count - 1
                Me.BaseSheets.SetValue(Columns.Combination1 + s, rowIndex, refrigerant.CombinationDetail.Item(s).Text)
            Next
            Me.BaseSheets.SetValue(Columns.Correction, rowIndex, refrigerant.Volume)
            ' The row tag is how GetSelectedRefrigerant and SetSelectedRefrigerant get back from a
            ' sheet row to its entity.
            BaseSheets.Rows(rowIndex).Tag = refrigerant
        End Sub
        ''' <summary>
        ''' Order matters: captions first, then the rows, then the selection matched against
        ''' EditCollection. EndUpdate sits in Finally so an exception does not leave the sheet
        ''' suspended.
        ''' </summary>
        Public Overrides Sub Load()
            Try
                Me.BaseSheets.BeginUpdate()
                Me.SetUnitString()
                Me.SetItem()

                Me.SetSelectedRefrigerant()
            Finally
                Me.BaseSheets.EndUpdate()
            End Try
        End Sub
        Public Overrides Sub Save()
            Dim refrigerant = Me.GetSelectedRefrigerant()

            ' With no checked row, every model keeps its place but its horsepower is set to 0.
            If refrigerant Is Nothing Then
                For Each item In EditCollection
                    item.Horsepower = 0
                Next
            Else
                ' Only the first entries are overwritten, and models are appended when the
                ' collection is shorter. Entries beyond the combination count have their
                ' horsepower set to 0.
                For s = 0 To refrigerant.CombinationDetail.Count - 1
                    If EditCollection.Count < s + 1 Then
                        EditCollection.Add(New Table.OutdoorModel())
                    End If
                    EditCollection(s).Horsepower = refrigerant.CombinationDetail(s).Power
                Next
                For s = refrigerant.CombinationDetail.Count To EditCollection.Count - 1
                    EditCollection(s).Horsepower = 0
                Next
            End If
        End Sub
        ''' <summary>
        ''' Only unchecks the Use column. Row data and EditCollection are left unchanged, but a Save
        ''' after Clear zeroes every horsepower.
        ''' </summary>
        Public Overrides Sub Clear()
            Try
                Me.BaseSheets.BeginUpdate()

                For index = 0 To Me.BaseSheets.MaxRows - 1
                    Me.BaseSheets.SetValue(Columns.Use, index, False)
                Next
            Finally
                Me.BaseSheets.EndUpdate()
            End Try
        End Sub
        ''' <summary>
        ''' Captions go in header row 1. The combination header gets the defaults' extra text
        ''' appended after a space only when that text is non-empty.
        ''' </summary>
        Private Sub SetUnitString()
            Me.BaseSheets.ColumnHeaders(Columns.Horsepower, 1).Caption = Me._unitInfo.Horsepower.Caption
            Me.BaseSheets.ColumnHeaders(Columns.Combination1, 1).Caption = Me._unitInfo.Horsepower.Caption

            Dim manager = New Manager.DefaultsManager()
            Dim defaults = manager.Read().GetDefault(Me._systemUnit.No)
            If Not String.IsNullOrEmpty(defaults.AdditionalInformationOutdoorCombinationUnit) Then
                Me.BaseSheets.ColumnHeaders(Columns.Combination1, 1).Caption += String.Format(" {0}", defaults.AdditionalInformationOutdoorCombinationUnit)
            End If

            Me.BaseSheets.ColumnHeaders(Columns.Correction, 1).Caption = Me._unitInfo.Refrigerant.Caption
        End Sub

        '運用状態に合わせて列を削っていく関数
        Private Sub HiddenUnusedCombinationColumn()
            Dim NotHidden = New List(Of Integer)({1}) '1列目は必ず使用するので非表示対象にしない

            ' Examines only columns 2 to 4. A column with any non-Nothing value stays visible and
            ' joins the kept list, which later columns share their width with.
            For col_idx = 2 To 4
                Dim target_col = Me.BaseSheets.Columns(col_idx)

                '既に使用されていれば非表示対象にしない
                If target_col.ValueBlock.Any(Function(x) x IsNot Nothing) Then
                    NotHidden.Add(col_idx)
                    Continue For
                End If

                ' Splits the empty column's width among the kept columns; with a width of 60 and
                ' kept columns [1, 2], each gains 30.
                Dim add = CInt(target_col.Width / NotHidden.Count)

                NotHidden.Iterate(Sub(x) Me.BaseSheets.Columns(x).Width += add)

                'target_colに所属するCellをMergeする
                'Cellを非表示列に含めるとそのcellを中心としたMergeが行われないため非表示列に含めない
                Dim rev = CInt(target_col.Width / 2)
                Me.BaseSheets.Columns(col_idx - 1).Width -= rev
                target_col.Width -= rev
                ' Merges the target cell with its left neighbour on each row, so the empty column
                ' reads as part of the previous one.
                Enumerable.Range(0, Me.BaseSheets.MaxRows).Iterate(
                    Sub(x)
                        Me.BaseSheets.Merge(New GrapeCity.Win.ElTabelleSheet.Range(target_col.Index - 1, x, target_col.Index, x))
                    End Sub
                )
            Next
        End Sub

#End Region

    End Class


    ''' <summary>
    ''' 室内補正値エディタです。
    ''' </summary>
    Public Class IndoorCorrectiveAmountEditor : Inherits AbstractReportEditor
#Region "Enumerations"
        Public Enum Category
            None = 0
            Sheet1 = 1
            Sheet2 = 2
        End Enum
        Public Enum Kind
            Standard = 0
            DxCoil = 1
        End Enum
        Public Enum ColumnHeaderRows
            Rank = 0
            Horsepower = 1
        End Enum
        ''' <summary>
        ''' Column 0 holds labels; data columns start at 1, one per corrective entry.
        ''' </summary>
        Public Enum Columns
            Header = 0
            RankStart = 1
        End Enum
        Public Enum Rows
            Refrigerant = 0
            Quantity = 1
        End Enum
#End Region

#Region "Fields"
        Private _systemUnit As Entity.SystemUnitEntity
        Private _unitInfo As Entity.PhysicalUnitEntity
        ''' <summary>
        ''' Kind and category are compared with each corrective's Kind and Category in SetItem to
        ''' choose which entries become columns.
        ''' </summary>
        Private _targetKind As Integer
        Private _targetCategory As Integer
        Private _refrigerantUnitHeaderFormat As String
        Private _capacityCodeUnitHeaderFormat As String
#End Region

#Region "Properties"
        Public Property EditCollection As Table.IndoorCapacityCollection
        ''' <summary>
        ''' False until SetItem has added at least one column beyond the header column.
        ''' </summary>
        Public ReadOnly Property HasDataColumn As Boolean
            Get
                Return Me.BaseSheets.MaxColumns > 1
            End Get
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' インスタンスを生成します。
        ''' </summary>
        ''' <param name="baseSheets">基本シートコントロール参照</param>
        ''' <param name="systemUnit">系統情報</param>
        ''' <param name="unitInfo">対象単位情報</param>
        ''' <param name="kind">対象種別</param>
        ''' <param name="category">対象区分</param>
        ''' <param name="refrigerantUnitHeaderFormat">能力単位用ヘッダー書式</param>
        ''' <param name="capacityCodeUnitHeaderFormat">冷媒名表示用ヘッダー書式</param>
        Public Sub New(baseSheets As UI.Forms.Control.BaseSheet, systemUnit As Entity.SystemUnitEntity, unitInfo As Entity.PhysicalUnitEntity, kind As Integer, category As Integer, refrigerantUnitHeaderFormat As String, Optional capacityCodeUnitHeaderFormat As String = "")
            MyBase.New(baseSheets)
            Me._systemUnit = systemUnit
            Me._unitInfo = unitInfo
            Me._targetKind = kind
            Me._targetCategory = category
            Me._refrigerantUnitHeaderFormat = refrigerantUnitHeaderFormat
            Me._capacityCodeUnitHeaderFormat = capacityCodeUnitHeaderFormat
        End Sub
#End Region

#Region "Methods"
        ''' <summary>
        ''' The capacity caption is set only when a format was given, because the optional format
        ''' defaults to empty. The refrigerant label is written into the header column's Refrigerant
        ''' row.
        ''' </summary>
        Private Sub SetUnitString()
            If Not String.IsNullOrEmpty(Me._capacityCodeUnitHeaderFormat) Then
                Me.BaseSheets.ColumnHeaders(Columns.Header, 1).Caption = String.Format(Me._capacityCodeUnitHeaderFormat, Me._unitInfo.Horsepower.Caption)
            End If
            Me.BaseSheets.Item(Columns.Header, Rows.Refrigerant).Text = String.Format(Me._refrigerantUnitHeaderFormat, Me._unitInfo.Refrigerant.Caption)
        End Sub
        Private Sub SetItem()
            Dim manager = New Manager.DefaultsManager()
            Dim correctives = manager.Read().GetDefault(Me._systemUnit.No).IndoorRefrigerantCorrective.Where(Function(x) x.Kind = Me._targetKind AndAlso x.Category = Me._targetCategory)
            ' One column per matching entry plus header column 0; with no matches only the header
            ' remains and HasDataColumn is False.
            Me.BaseSheets.MaxColumns = correctives.Count + 1 'add head
            For i = 0 To correctives.Count - 1
                SetIndoorRefrigerant(correctives.ElementAtOrDefault(i), i + 1)
            Next
            MyBase.MergeCellHorizontal(0)
        End Sub
        Private Sub SetIndoorRefrigerant(refrigerant As Entity.IndoorRefrigerantEntity, columnIndex As Integer)
            Me.BaseSheets.ColumnHeaders(columnIndex, ColumnHeaderRows.Rank).Caption = refrigerant.Rank.ToString
            Me.BaseSheets.ColumnHeaders(columnIndex, ColumnHeaderRows.Horsepower).Caption = refrigerant.Code.ToString
            Me.BaseSheets.SetValue(columnIndex, Rows.Refrigerant, refrigerant.Volume)

            ' The column tag links the column back to its entity. SetQuantity, GetTotalRefrigerant
            ' and Save skip columns without one.
            Me.BaseSheets.Columns(columnIndex).Tag = refrigerant
        End Sub
        Private Sub SetQuantity()
            For i = 1 To Me.BaseSheets.MaxColumns - 1
                Dim refrigerant = CType(Me.BaseSheets.Columns(i).Tag, Entity.IndoorRefrigerantEntity)
                If refrigerant Is Nothing Then Continue For
                ' Matches a saved capacity by Kind and Rank; columns with no saved entry keep a
                ' blank quantity.
                Dim entity = Me.EditCollection.FirstOrDefault(Function(d) d.Kind = refrigerant.Kind AndAlso d.Rank = refrigerant.Rank)
                If entity Is Nothing Then Continue For
                Me.BaseSheets.SetValue(i, Rows.Quantity, entity.Quantity)
            Next
        End Sub
        ''' <summary>
        ''' Sums volume times quantity over the tagged columns; for example, volume 1.5 with
        ''' quantity 3 adds 4.5.
        ''' </summary>
        Public Function GetTotalRefrigerant() As Double
            Dim result = 0.0
            For i = 1 To Me.BaseSheets.MaxColumns - 1
                Dim refrigerant = CType(Me.BaseSheets.Columns(i).Tag, Entity.IndoorRefrigerantEntity)
                If refrigerant Is Nothing Then Continue For
                Dim count = Me.BaseSheets.GetValue(Of Integer)(i, Rows.Quantity)
                result += refrigerant.Volume * count
            Next
            Return result
        End Function
        ''' <summary>
        ''' SetQuantity must run after SetItem because it finds entities through the column tags
        ''' that SetItem writes.
        ''' </summary>
        Public Overrides Sub Load()
            Try
                Me.BaseSheets.BeginUpdate()
                Me.SetUnitString()
                Me.SetItem()
                Me.SetQuantity()
            Finally
                Me.BaseSheets.EndUpdate()
            End Try
        End Sub
        ''' <summary>
        ''' Brings the collection in line with the sheet. A positive count with no entry adds one, a
        ''' count of 0 removes an existing entry, and any other count overwrites the quantity; a
        ''' count of 0 with no entry changes nothing.
        ''' </summary>
        Public Overrides Sub Save()
            For i = 1 To Me.BaseSheets.MaxColumns - 1
                Dim refrigerant = CType(Me.BaseSheets.Columns(i).Tag, Entity.IndoorRefrigerantEntity)
                If refrigerant Is Nothing Then Continue For
                Dim entity = Me.EditCollection.FirstOrDefault(Function(d) d.Kind = refrigerant.Kind AndAlso d.Rank = refrigerant.Rank)
                Dim count = Me.BaseSheets.GetValue(Of Integer)(i, Rows.Quantity)
                If entity Is Nothing Then
                    If count > 0 Then
                        EditCollection.Add(New Table.IndoorCapacity() With {
                                           .Kind = refrigerant.Kind,
                                           .Rank = refrigerant.Rank,
                                           .Quantity = count})
                    End If
                Else
                    If count = 0 Then
                        Me.EditCollection.Remove(entity)
                    Else
                        entity.Quantity = count
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Starts at row 1 and column 1, so the label column and the Refrigerant volume row are
        ''' untouched. Only cells that can be activated are emptied, and EditCollection changes only
        ''' on the next Save.
        ''' </summary>
        Public Overrides Sub Clear()
            Try
                Me.BaseSheets.BeginUpdate()
                For i = 1 To Me.BaseSheets.MaxRows - 1
                    For j = 1 To Me.BaseSheets.MaxColumns - 1
                        If Not Me.BaseSheets.Item(j, i).CanActivate Then Continue For
                        Me.BaseSheets.SetValue(j, i, Nothing)
                    Next
                Next
            Finally
                Me.BaseSheets.EndUpdate()
            End Try
        End Sub
#End Region

    End Class
End Namespace
