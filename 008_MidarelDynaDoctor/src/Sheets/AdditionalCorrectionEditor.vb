' Shows every outdoor capacity of the system unit's outdoor model as one sheet row, with a check
' column that marks a single capacity as chosen. Load writes the unit captions and calls SetItem,
' which fills the rows and picks the checked row from EditEntity and the system unit's group.
' ExclusiveCheck keeps one row checked. Save reads back the checked row's capacity through its row
' Tag and writes it to EditEntity and the system unit's group. EditEntity and IsGasSheet must be
' set before Load, because SetItem, SetRow and SetUnitString read them.
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.UI.Forms.Control
Namespace Sheets
''' <summary>
''' UchiwaFunctionEditorのAdditionalCorrectiongTableに対するエディタ。
''' </summary>
''' <remarks></remarks>
Public Class AdditionalCorrectionEditor
	Inherits AbstractReportEditor
#Region "Fields"
	'------------------------------------------------------------------------------------
	'   メンバー変数（プライベート）
	'------------------------------------------------------------------------------------
	
	''' <summary>システムユニット情報</summary>
	Private _systemUnit As SystemUnitEntity
	''' <summary>換算項目情報</summary>
	Private _unitInfo As PhysicalUnitEntity
	''' <summary>
	''' Capacity record being edited; SetItem reads CapacityNo and Kind from it, and Save writes
	''' them back.
	''' </summary>
	Private _EditEntity As Midarel.DynaDoctor.Table.OutdoorCapacity
	''' <summary>
	''' Chooses whether the Value column and its header show refrigerant data or the standard
	''' coefficient.
	''' </summary>
	Private _IsGasSheet As Boolean = False
	''' <summary>
	''' Copied from EditEntity.Kind in SetItem; it decides which rows may start checked and is
	''' written back as Kind in Save.
	''' </summary>
	Private _TargetGroupNo As Integer
#End Region
	
#Region "Constructors"
	'------------------------------------------------------------------------------------
	'   コンストラクタ
	'------------------------------------------------------------------------------------
	''' <summary>
	''' コンストラクタ
	''' </summary>
	''' <param name="systemUnit"></param>
	''' <param name="unitInfo"></param>
	''' <param name="baseSheets"></param>
	''' <remarks></remarks>
	Public Sub New(ByVal baseSheets As BaseSheet, ByVal systemUnit As SystemUnitEntity, ByVal unitInfo As PhysicalUnitEntity)
		' The system unit and unit info are kept for later calls: SetItem and Save look up the
		' outdoor model by the unit's No, and SetUnitString uses the unit info captions.
		MyBase.New(baseSheets)
		
		_systemUnit = systemUnit
		_unitInfo = unitInfo
	End Sub
#End Region

#Region "Properties"
	'------------------------------------------------------------------------------------
	'   プロパティ（パブリック）
	'------------------------------------------------------------------------------------
    Public Property EditEntity() As Midarel.DynaDoctor.Table.OutdoorCapacity
        Get
            Return _EditEntity
        End Get
        Set(value As Midarel.DynaDoctor.Table.OutdoorCapacity)
            _EditEntity = value
        End Set
    End Property


    Public Property IsGasSheet As Boolean
        Get
            Return _IsGasSheet
        End Get
        Set(value As Boolean)
            _IsGasSheet = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only from outside, since only SetItem assigns it.
    ''' </summary>
    Public ReadOnly Property TargetGroupNo As Integer
        Get
            Return _TargetGroupNo
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Column indexes of the sheet. Use holds the Boolean check state read by GetSelectedCapacity.
    ''' </summary>
    Public Enum Columns As Integer
        [Type] = 0
        Power = 1
        Value = 2
        Use = 3
    End Enum

    ''' <summary>
    ''' Makes the check column act like radio buttons: only activeRowIndex is set True and every
    ''' other row False. An index outside the rows leaves all rows unchecked.
    ''' </summary>
    Public Sub ExclusiveCheck(ByVal activeRowIndex As Integer)
        For i As Integer = 0 To BaseSheets.MaxRows - 1
            BaseSheets.SetValue(Columns.Use, i, (i = activeRowIndex))
        Next
    End Sub

    ''' <summary>
    ''' Scans from the top, so the first checked row whose Tag holds a capacity wins. The Tag is set
    ''' by SetRow.
    ''' </summary>
    Public Function GetSelectedCapacity() As OutdoorCapacity
        For i As Integer = 0 To BaseSheets.MaxRows - 1
            If Convert.ToBoolean(BaseSheets.GetValue(Columns.Use, i)) Then
                If TypeOf BaseSheets.Rows(i).Tag Is OutdoorCapacity Then
                    Return DirectCast(BaseSheets.Rows(i).Tag, OutdoorCapacity)
                End If
            End If
        Next
		
        Return Nothing
    End Function
#Region "Methods"
    '------------------------------------------------------------------------------------
    '   メソッド（パブリック）
    '------------------------------------------------------------------------------------
    Public Sub SetItem()
        ' Drops the old rows so the list is rebuilt from scratch; SetRow adds rows again as
        ' needed.
        BaseSheets.MaxRows = 0
        '室外機情報の取得 20170804 CHANGE
        Dim outdoorEntity As OutdoorModel = (From m As OutdoorModel In (New ModelManager).Read.OutdoorModels _
                                       Where m.SystemType = Me._systemUnit.No _
                                       Select m).First()
		' BEGIN 20170804
		Dim groupsCollection As OutdoorCapacityGroupCollection = outdoorEntity.Groups
		' END 20170804
		
		Dim capacities = (From g As OutdoorCapacityGroup In groupsCollection, c As OutdoorCapacity In g.Capacities _
		                  Select c).ToList()
		
        ' CapacityNo falls back to the first capacity of the system unit's group when the stored
        ' capacity is gone, or when it belongs to another group. Example: stored No 5 is in group
        ' 2, the unit's group is 1 and group 1 starts with No 3, so No 3 is used.
        Dim capacityNo As Integer = EditEntity.CapacityNo
        _TargetGroupNo = EditEntity.Kind

        If (From c As OutdoorCapacity In capacities _
        Where c.No = EditEntity.CapacityNo).FirstOrDefault() IsNot Nothing Then
        	'改造セット項目時のユニット型式のグループが系統のグループと異なる場合 20180702 CHANGE START
        	If (From g As OutdoorCapacityGroup In outdoorEntity.Groups _
                    Where g.Capacities.Any(Function(c As OutdoorCapacity) c.No = capacityNo)).First().No <> Me._systemUnit.Group Then
	        	' First throws if no group matches the unit's group, and Capacities(0) fails if
	        	' that group is empty.
	        	Dim capacityGroupNo As Integer = (From g As OutdoorCapacityGroup In outdoorEntity.Groups _
	                    Where g.No = Me._systemUnit.Group).First().Capacities(0).No
	        	capacityNo = capacityGroupNo
        	End If
        	'改造セット項目時のユニット型式のグループが系統のグループと異なる場合 20180702 CHANGE END
        Else
            ' 選択されているグループが前回より不幸された場合
            Dim capacityGroupNo As Integer = (From g As OutdoorCapacityGroup In outdoorEntity.Groups _
                    Where g.No = Me._systemUnit.Group).First().Capacities(0).No
            capacityNo = capacityGroupNo
        End If


        ' Rows follow the flattened group-then-capacity order. A row is checked only if it matches
        ' capacityNo and also has the refrigerant kind TargetGroupNo, so no row may end up
        ' checked.
        For i As Integer = 0 To capacities.Count - 1
        	'改造セット項目時 20180702 CHANGE
            SetRow(i, capacities.Item(i))
            BaseSheets.SetValue(Columns.Use, i, ((capacities.Item(i).HasKindRefrigerant(TargetGroupNo) AndAlso (capacities.Item(i).No = capacityNo))))
        Next
    End Sub

#Region "Editor"

#End Region

    ''' <summary>行の設定。</summary>
    Private Sub SetRow(ByVal rowIndex As Integer, ByVal capacity As OutdoorCapacity)
        ' Grows the sheet one row at a time, so the row exists before values are written.
        If BaseSheets.MaxRows < rowIndex + 1 Then
            BaseSheets.MaxRows = rowIndex + 1
        End If

        BaseSheets.SetValue(Columns.Type, rowIndex, capacity.Name)
        BaseSheets.SetValue(Columns.Power, rowIndex, capacity.Power.Horsepower)
        BaseSheets.SetValue(Columns.Value, rowIndex, If(IsGasSheet, capacity.Refrigerant, capacity.Coefficient.Standard))

        ' Keeps the capacity on the row, so GetSelectedCapacity can return it without matching
        ' names.
        BaseSheets.Rows(rowIndex).Tag = capacity
    End Sub

#End Region

    Public Overrides Sub Load()
        Try
            ' BeginUpdate and EndUpdate are paired in Finally, so the sheet resumes drawing even
            ' if SetItem throws, for example when First finds no model.
            BaseSheets.BeginUpdate()
            SetUnitString()

            SetItem()
        Finally
            BaseSheets.EndUpdate()
        End Try
    End Sub

    Public Overrides Sub Save()
        ' GetSelectedCapacity returns Nothing when no row is checked, and then the entity and the
        ' system unit are left as they are.
        Dim capacity As OutdoorCapacity = GetSelectedCapacity()
        If capacity Is Nothing Then
            Return
        End If
        EditEntity.CapacityNo = capacity.No
        ' After this, EditEntity holds the same capacity and kind that SetItem read.
        EditEntity.Kind = TargetGroupNo

        Dim outdoorEntity As OutdoorModel = (From m As OutdoorModel In (New ModelManager).Read.OutdoorModels _
                                       Where m.SystemType = Me._systemUnit.No _
                                       Select m).First()
        Dim selectedGroup As OutdoorCapacityGroup = (From g As OutdoorCapacityGroup In outdoorEntity.Groups _
                Where g.Capacities.Any(Function(c As OutdoorCapacity) c.No = capacity.No)).First()
        ' Moves the system unit to the group holding the chosen capacity, so the next SetItem
        ' keeps this choice and does not fall back.
        Me._systemUnit.Group = selectedGroup.No

    End Sub

    Public Overrides Sub Clear()
        Try
            BaseSheets.BeginUpdate()
            ' Only unchecks rows; the rows and their Tags stay in place.
            For rowIndex As Integer = 0 To BaseSheets.MaxRows - 1
                BaseSheets.SetValue(Columns.Use, rowIndex, False)
            Next
        Finally
            BaseSheets.EndUpdate()
        End Try
    End Sub

    Private Sub SetUnitString()
        ' Captions go on header row 1. The Value header is left blank unless this is the gas
        ' sheet.
        BaseSheets.ColumnHeaders(Columns.Power, 1).Caption = Me._unitInfo.Horsepower.Caption
        'BEGIN 20170804
        BaseSheets.ColumnHeaders(Columns.Value, 1).Caption = If(IsGasSheet, Me._unitInfo.Refrigerant.Caption, String.Empty)
        'END 20170804
        'BEGIN 20180703
        Dim editor As GrapeCity.Win.ElTabelleSheet.Editors.NumberEditor = DirectCast(BaseSheets.Columns(Columns.Power).Editor, GrapeCity.Win.ElTabelleSheet.Editors.NumberEditor)
        ' Copies the current number format, changing only the suffix to the horsepower caption,
        ' and puts the editor back on the Power column.
        Dim org As GrapeCity.Win.ElTabelleSheet.Editors.NumberFormat = editor.DisplayFormat
        editor.DisplayFormat = New GrapeCity.Win.ElTabelleSheet.Editors.NumberFormat(org.Digit, org.PositivePrefix, Me._unitInfo.Horsepower.Caption, org.NegativePrefix, org.NegativeSuffix, org.Zero, org.Null)
        BaseSheets.Columns(Columns.Power).Editor = editor
        'END 20180703
    End Sub
End Class
End Namespace
