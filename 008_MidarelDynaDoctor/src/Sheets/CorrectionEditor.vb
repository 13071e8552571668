' Shows the refrigerant correction table for one system unit and ticks the Use box of the row that
' matches the outdoor models being edited. Load fills the header captions, rows and selection
' inside a single BeginUpdate/EndUpdate pair. SetItem builds one row per RefrigerantEntity and
' stores the entity in the row's Tag, which GetSelectedRefrigerant, SetSelectedRefrigerant and
' ChangeModelGroupView read back. Save writes the ticked row's combination back into
' EditCollection. ChangeModelGroupView hides rows of other groups, and the Use column is kept to a
' single ticked row.
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Extensions
Imports Midarel.DynaDoctor.Table
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports VALRIVIA.Framework.UI.Forms.Control
Imports GrapeCity.Win.ElTabelleSheet
Imports GrapeCity.Win.ElTabelleSheet.Data
Imports GrapeCity.Win.ElTabelleSheet.Editors
Imports GrapeCity.Win.ElTabelleSheet.Formulas
Imports VALRIVIA.Framework.Common.Util
Imports Midarel.DynaDoctor.Common.Util.ConvertUtils

Namespace Sheets
    Public Class CorrectionEditor : Inherits AbstractReportEditor
        Private _systemUnit As SystemUnitEntity
        Private _unitInfo As PhysicalUnitEntity
        ''' <summary>
        ''' Outdoor models being edited; SetSelectedRefrigerant and Save both need this set
        ''' beforehand.
        ''' </summary>
        Public Property EditCollection As Table.OutdoorModelCollection

        Private _TargetGroupNo As Integer
        ''' <summary>
        ''' Set by SetSelectedRefrigerant to the highest GroupNo in EditCollection, or 0 when the
        ''' collection is empty.
        ''' </summary>
        Public ReadOnly Property TargetGroupNo As Integer
            Get
                Return _TargetGroupNo
            End Get
        End Property

        Public Sub New(ByVal baseSheets As BaseSheet, _
                       ByVal systemUnit As SystemUnitEntity, _
                       ByVal unitInfo As PhysicalUnitEntity)
            MyBase.New(baseSheets)
            _systemUnit = systemUnit
            _unitInfo = unitInfo
        End Sub


        ''' <summary>
        ''' activeRowIndexの行のみ、Useチェックをつける。
        ''' </summary>
        ''' <param name="activeRowIndex"></param>
        ''' <remarks></remarks>
        Public Sub ExclusiveCheck(ByVal activeRowIndex As Integer)
            ' Covers hidden rows too, and an index outside 0..MaxRows-1 clears every row.
            For i = 0 To BaseSheets.MaxRows - 1
                BaseSheets.SetValue(Columns.Use, i, i = activeRowIndex)
            Next
        End Sub

        ''' <summary>
        ''' activeRowIndexの行のみ、Useチェックをつける。
        ''' しかし、Hiddenの行にはチェックをつけない。
        ''' </summary>
        ''' <param name="activeRowIndex"></param>
        ''' <remarks></remarks>
        Public Sub ExclusiveCheckVisibleRow(Optional ByVal activeRowIndex As Integer = -1)
            ' With the default -1, the first visible row is ticked and every later visible row is
            ' cleared; with an index given, only that row is ticked. Hidden rows keep their
            ' current value.
            Dim resetFlag As Boolean = activeRowIndex < 0

            For i = 0 To BaseSheets.MaxRows - 1
                If BaseSheets.Rows(i).Hidden = True Then Continue For
                BaseSheets.SetValue(Columns.Use, i, If(i = activeRowIndex, True, resetFlag))
                resetFlag = False
            Next
        End Sub

        ''' <summary>
        ''' Returns the first visible ticked row whose Tag is a RefrigerantEntity, or Nothing if
        ''' there is none.
        ''' </summary>
        Public Function GetSelectedRefrigerant() As RefrigerantEntity
            For i = 0 To BaseSheets.MaxRows - 1
                'Hiddenの場合、無限ループにならないように素通り
                If BaseSheets.Rows(i).Hidden Then Continue For

                'チェックがない場合素通り
                If BaseSheets.GetValue(Of Boolean)(Columns.Use, i) = False Then
                    Continue For
                End If

                If TypeOf BaseSheets.Rows(i).Tag Is RefrigerantEntity Then
                    Return DirectCast(BaseSheets.Rows(i).Tag, RefrigerantEntity)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Picks the row in the target group whose combination matches the edited units in order
        ''' and whose Horsepower equals their sum. A later match overwrites an earlier one, and row
        ''' 0 is used when nothing matches.
        ''' </summary>
        Public Sub SetSelectedRefrigerant()
            Dim unitHPs = EditCollection.Select(Function(x) x.Horsepower).ToArray
            _TargetGroupNo = (From x In EditCollection Select x.GroupNo).OrderByDescending(Function(x) x).FirstOrDefault

            Dim selected As Integer = 0
            For i = 0 To BaseSheets.MaxRows - 1
                If TypeOf BaseSheets.Rows(i).Tag IsNot RefrigerantEntity Then Continue For
                Dim rf = DirectCast(BaseSheets.Rows(i).Tag, RefrigerantEntity)
                If rf.Group <> TargetGroupNo Then Continue For

                Dim flag As Boolean = True
                Dim totalHP As Double = 0
                ' Example: units 8,10 against combination (8,10) with Horsepower 18 match. Units
                ' 8,10,12 against (8,10) add all three units (total 30) before the loop exits,
                ' because the sum is taken ahead of the length test.
                For j = 0 To unitHPs.Count - 1
                    totalHP += unitHPs(j)

                    '判定するコンビネーションがないとき
                    If rf.Combination.Count < j + 1 Then Exit For

                    'コンビネーションの比較
                    flag = flag And unitHPs(j) = rf.Combination(j)
                Next

                selected = If(flag And totalHP = rf.Horsepower, i, selected)
            Next

            ' Hidden rows are included here, so only the chosen row stays ticked.
            For i = 0 To BaseSheets.MaxRows - 1
                BaseSheets.SetValue(Columns.Use, i, i = selected)
            Next
        End Sub

        ''' <summary>
        ''' 冷媒一覧を返す
        ''' </summary>
        ''' <param name="systemType">システム型式</param>
        ''' <param name="horsepowerUnit">表示対象の馬力単位</param>
        ''' <returns></returns>
        ''' <remarks>システム型式、馬力単位を引数にとる</remarks>
        Private Function GetRefrigerantCollection(ByVal systemType As Integer, ByVal horsepowerUnit As PowerUnits) As RefrigerantCollection
            ' _systemUnit.No serves as the system type. The group is the one for
            ' _systemUnit.Group, with a predicate that requires a non-empty Compensation, and it
            ' is then narrowed to the requested horsepower unit.
            Dim defaults = (New Manager.DefaultsManager).Read.GetDefault(systemType)

            Return defaults.GetGroupOrDefault(_systemUnit.Group, Function(x) x.Compensation.Any).Compensation.GetCollectionOfUnit(horsepowerUnit)
        End Function

        Public Sub SetItem()
            ' Resetting MaxRows to 0 drops the old rows, and SetRow grows the sheet again one row
            ' at a time.
            BaseSheets.MaxRows = 0

            GetRefrigerantCollection(_systemUnit.No, _unitInfo.Horsepower.Kind).Iterate(Sub(x, i) SetRow(i, x))
            If BaseSheets.MaxRows <> 0 Then
                ' Row 0 starts ticked so that a selection exists before SetSelectedRefrigerant
                ' runs.
                ExclusiveCheck(0)
            End If
            MergeCellVertical(Columns.Horsepower)
        End Sub

        ''' <summary>
        ''' Combination values go into consecutive columns starting at Combination1, so the second
        ''' value lands in column 2. The entity is kept in the Tag for later lookup.
        ''' </summary>
        Private Sub SetRow(ByVal rowIndex As Integer, ByVal refrigerant As RefrigerantEntity)
            If BaseSheets.MaxRows < rowIndex + 1 Then
                BaseSheets.MaxRows = rowIndex + 1
            End If

            BaseSheets.SetValue(Columns.Horsepower, rowIndex, refrigerant.Horsepower)
            For i = 0 To refrigerant.Combination.Count - 1
                BaseSheets.SetValue(Columns.Combination1 + i, rowIndex, refrigerant.Combination(i))
            Next
            BaseSheets.SetValue(Columns.Correction, rowIndex, refrigerant.Volume)
            BaseSheets.Rows(rowIndex).Tag = refrigerant
        End Sub

        Public Overrides Sub Load()
            ' EndUpdate sits in Finally so the sheet resumes updating even if a step throws. Order
            ' matters: rows must exist before SetSelectedRefrigerant can choose one.
            Try
                BaseSheets.BeginUpdate()
                SetUnitString()
                SetItem()
                SetSelectedRefrigerant()
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        Public Overrides Sub Save()
            ' With no ticked row, every edited model gets horsepower 0. Otherwise model i takes
            ' combination value i, and models are added when the combination is longer. Models
            ' past the combination's length keep their values.
            Dim selected = GetSelectedRefrigerant()
            If selected Is Nothing Then
                For Each model As Table.OutdoorModel In EditCollection
                    model.Horsepower = 0R
                Next
                Exit Sub
            End If
            For i = 0 To selected.Combination.Count - 1
                If EditCollection.Count < i + 1 Then EditCollection.Add(New Table.OutdoorModel)
                EditCollection(i).Horsepower = selected.Combination(i)
                EditCollection(i).GroupNo = selected.Group
            Next
        End Sub

        Public Overrides Sub Clear()
            Try
                BaseSheets.BeginUpdate()
                For i = 0 To BaseSheets.MaxRows - 1
                    BaseSheets.SetValue(Columns.Use, i, False)
                Next
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' Header captions are in header row 1. The combination columns show the unit as the number
        ''' format's positive suffix, and the rest of the existing format is copied over.
        ''' </summary>
        Private Sub SetUnitString()
            BaseSheets.ColumnHeaders(Columns.Horsepower, 1).Caption = _unitInfo.Horsepower.Caption

            'We must change the LayoutArea if we want to change the caption of combination.
            'So We are forced to change the editorformat.
            Dim editor As NumberEditor
            For col = Columns.Combination1 To Columns.Combination4
                editor = DirectCast(BaseSheets.Columns(col).Editor, NumberEditor)
                Dim format As Editors.NumberFormat = editor.DisplayFormat
                editor.DisplayFormat = New Editors.NumberFormat(format.Digit, _
                                                                format.PositivePrefix, _unitInfo.Horsepower.Caption, _
                                                                format.NegativePrefix, format.NegativeSuffix, _
                                                                format.Zero, format.Null)
                ' The editor is assigned back so the column picks up the new display format.
                BaseSheets.Columns(col).Editor = editor
            Next

            BaseSheets.ColumnHeaders(Columns.Correction, 1).Caption = _unitInfo.Refrigerant.Caption
        End Sub

        ''' <summary>
        ''' Columns 2 and 3 have no names and are reached as Combination1 + i.
        ''' </summary>
        Public Enum Columns
            Horsepower = 0
            Combination1 = 1
            Combination4 = 4
            Correction = 5
            Use = 6
        End Enum

        Public Sub ChangeModelGroupView(ByVal group As ModelGroup)
            Try
                BaseSheets.BeginUpdate()
                'カレントの行がhidden降りないか確認
                Dim check As Boolean = False
                For r = 0 To BaseSheets.MaxRows - 1
                    Dim row = BaseSheets.Rows(r)
                    ' A row with no Tag gives Nothing here and is skipped.
                    Dim entity = DirectCast(row.Tag, RefrigerantEntity)
                    If entity Is Nothing Then Continue For

                    row.Hidden = Not group.No.Equals(entity.Group)
                    If row.Hidden Then Continue For

                    check = check Or BaseSheets.GetValue(Of Boolean)(Columns.Use, r)
                Next

                ' When the tick was on a row that is now hidden, the first visible row is ticked
                ' instead.
                If Not check Then ExclusiveCheckVisibleRow()
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub
    End Class
End Namespace
