' Lists saved reports returned by a SQLite search and lets the user pick or delete them. SetValue
' sets up a Type combo from the equipment list and runs the query with SearchCondition. It writes
' one row per result and tags each row with its SearchResultEntity. SelectedReportNo and CanSelect
' read the tag of the active row. Delete removes the selected rows from the sheet and then deletes
' their records in one transaction; it uses this class as comparer to sort selections by top row.
Imports Midarel.DynaDoctor.Database
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Table
Imports Midarel.DynaDoctor.UI.Forms.Control

Imports VALRIVIA.Framework.Dao.SQLite
Imports GrapeCity.Win.ElTabelleSheet.Editors
Imports GrapeCity.Win.ElTabelleSheet

Namespace Sheets

    Public Class ReportListViewer
        Inherits AbstractSheets
        Implements IComparer
        Implements IComparer(Of Range)

        Private _equipments As EquipmentCollection
        Private _systemUnit As SystemUnitEntity

        Public Enum Columns
            [No]
            Type
            System
            Project
            Customer
            TestStartDate
            TestFinalDate
            FilePath
            VersionNo
            OutdoorQuantity
            IndoorQuantity
        End Enum

        Sub New(baseSheets As BaseSheet, equipments As EquipmentCollection, systemUnit As SystemUnitEntity)
            MyBase.New(baseSheets)
            Me._equipments = equipments
            Me._systemUnit = systemUnit
        End Sub

        ''' <summary>
        ''' Passed as-is to ReportInformationAccess.GetCollection, so it must be set before
        ''' SetValue.
        ''' </summary>
        Property SearchCondition As IQueryable

        ''' <summary>
        ''' Gets -1 when the active row holds no result. Set moves the active cell to column 0 of
        ''' the first row with that number, and leaves it unchanged when no row matches.
        ''' </summary>
        Property SelectedReportNo As Integer
            Get
                Dim row = GetRowResult(BaseSheets.ActivePosition.Row)
                If row Is Nothing Then
                    Return -1
                End If
                Return row.No
            End Get
            Set(value As Integer)
                For rowIndex As Integer = 0 To BaseSheets.MaxRows - 1
                    Dim row = GetRowResult(rowIndex)
                    If row IsNot Nothing AndAlso row.No = value Then
                        BaseSheets.ActivePosition = New Position(0, rowIndex)
                        Return
                    End If
                Next
            End Set
        End Property

        ''' <summary>
        ''' True only when the active row holds a result whose Type equals the current system unit
        ''' number.
        ''' </summary>
        ReadOnly Property CanSelect As Boolean
            Get
                If BaseSheets.ActivePosition.Row < 0 Then
                    Return False
                Else
                    Dim row = GetRowResult(BaseSheets.ActivePosition.Row)
                    If row Is Nothing Then
                        Return False
                    Else
                        Return row.Type = _systemUnit.No
                    End If
                End If
            End Get
        End Property

        Private Function GetResultCollection() As IEnumerable(Of SearchResultEntity)
            ' A new SQLiteAccess is opened for each query and disposed when the function returns.
            Using access As New SQLiteAccess
                Dim manager = New ReportInformationAccess(access)
                Return manager.GetCollection(SearchCondition)
            End Using
        End Function

        Private Function GetRowResult(rowIndex%) As SearchResultEntity
            ' Rows before the start (no active row is -1) or past the end return Nothing instead of throwing.
            If rowIndex < 0 OrElse BaseSheets.MaxRows < rowIndex + 1 Then
                Return Nothing
            End If

            Dim result = BaseSheets.Rows(rowIndex).Tag
            ' Rows tagged with anything else are treated as holding no result.
            If Not TypeOf result Is SearchResultEntity Then
                Return Nothing
            End If

            Return result
        End Function

        Public Overrides Sub SetValue()
            Try
                BaseSheets.BeginUpdate()

                ' Rows are cleared before the refill; the Finally block still autofits and resumes
                ' the sheet if the query throws.
                BaseSheets.MaxRows = 0
                SetTypeCombo()
                Dim i As Integer = 0
                For Each result In GetResultCollection()
                    SetRow(i, result)
                    i += 1
                Next
            Finally
                BaseSheets.AutofitColumnWidth()
                BaseSheets.AutofitRowHeight()
                BaseSheets.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' The Type cells hold the equipment number written by SetRow. The combo items map each
        ''' equipment number (Value) to its name (Content), and the combo cannot be typed into.
        ''' </summary>
        Private Sub SetTypeCombo()
            Dim combo As New SuperiorComboEditor
            combo.Editable = False
            combo.ShowDropDown = Visibility.WithFocus
            combo.ValueAsIndex = False
            For Each equip In _equipments.Equipment
                Dim item As New ComboItem
                item.Content = equip.Name
                item.Value = equip.No
                combo.Items.Add(item)
            Next
            BaseSheets.Columns(Columns.Type).Editor = combo
        End Sub

        Public Sub SetRow(rowIndex%, result As SearchResultEntity)
            If BaseSheets.MaxRows < rowIndex + 1 Then
                BaseSheets.MaxRows = rowIndex + 1
            End If
            BaseSheets.SetValue(Columns.No, rowIndex, result.No)
            BaseSheets.SetValue(Columns.Type, rowIndex, result.Type)
            BaseSheets.SetValue(Columns.System, rowIndex, result.System)
            BaseSheets.SetValue(Columns.Project, rowIndex, result.Project)
            BaseSheets.SetValue(Columns.Customer, rowIndex, result.Customer)
            BaseSheets.SetValue(Columns.TestStartDate, rowIndex, result.TestStartDate)
            BaseSheets.SetValue(Columns.TestFinalDate, rowIndex, result.TestFinalDate)
            ' Only the file name is shown; the full path stays in the tagged entity.
            BaseSheets.SetValue(Columns.FilePath, rowIndex, IO.Path.GetFileName(result.FilePath))
            BaseSheets.SetValue(Columns.VersionNo, rowIndex, result.VersionNo)
            BaseSheets.SetValue(Columns.OutdoorQuantity, rowIndex, result.OutdoorQuantity)
            BaseSheets.SetValue(Columns.IndoorQuantity, rowIndex, result.IndoorQuantity)
            BaseSheets.Rows(rowIndex).Tag = result
        End Sub

        Public Sub Delete()
            Try
                BaseSheets.BeginUpdate()
                Dim rowRanges = BaseSheets.GetSelectedRows()
                ' Ranges are handled top-down so that offset can track how far later rows have
                ' moved up. With rows 2-3 and 6 selected, sheet rows 2, 2 and then 4 are removed.
                Array.Sort(rowRanges, Me)
                Dim idList As New List(Of Integer)
                Dim offset As Integer = 0
                For Each rowRange In rowRanges
                    For rowIndex As Integer = rowRange.TopRow To rowRange.BottomRow
                        Dim row = BaseSheets.Rows(rowIndex - offset)
                        ' Every selected row must be tagged with a SearchResultEntity, because the
                        ' cast does not check the type.
                        Dim sr = DirectCast(row.Tag, SearchResultEntity)
                        idList.Add(sr.No)
                        BaseSheets.RemoveRow(row.Index, 1, False)
                        offset += 1
                    Next
                Next

                '从数据库删除
                Using access As New SQLiteAccess
                    Dim manager As New DataSetAccess(access)
                    ' All numbers are deleted in one transaction, committed only after Delete
                    ' returns. The rows are already gone from the sheet at that point.
                    Using tran As New DbTransaction(access.BeginTransaction())
                        manager.Delete(tran, idList)
                        tran.Commit()
                    End Using
                End Using
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' Orders ranges by TopRow; a negative result means x starts above y. Both Compare forms
        ''' let the class serve as comparer for Array.Sort.
        ''' </summary>
        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            Return DirectCast(x, Range).TopRow - DirectCast(y, Range).TopRow
        End Function

        Public Function Compare(x As Range, y As Range) As Integer Implements IComparer(Of Range).Compare
            Return x.TopRow - y.TopRow
        End Function

    End Class

End Namespace
