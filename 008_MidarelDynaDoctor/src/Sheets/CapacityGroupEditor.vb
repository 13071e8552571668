' Shows the outdoor capacity groups for the current system type as a sheet where each group takes
' one row per capacity and one merged Check cell. It lets the user pick a single group and writes
' that group's number back to the parameter. Load must run first because it fills _capacityGroup.
' Save and OnRadioButtonClicked then work out each group's first row from that collection in the
' same order, by summing capacity counts, so the sheet layout and the collection must stay in
' step.
Imports GrapeCity.Win.ElTabelleSheet
Imports VALRIVIA.Framework.UI.Forms.Control
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.UI.Forms.Control

Namespace Sheets

    ''' <summary>
    ''' 容量组编辑
    ''' </summary>
    Public Class CapacityGroupEditor
        Inherits AbstractSheets

#Region "内嵌类"
        Public Enum Columns
            Check
            CapacityName
        End Enum
#End Region

#Region "字段"
        Private ReadOnly _parameter As Parameter
        ''' <summary>
        ''' Set only by Load, and holds the groups in display order.
        ''' </summary>
        Private _capacityGroup As OutdoorCapacityGroupCollection
#End Region

#Region "属性"
        ''' <summary>选择容量组</summary>
        Public ReadOnly Property GroupIsSelected As Boolean
            Get
                ' True as soon as any cell in the Check column holds a value.
                For row = 0 To BaseSheets.MaxRows - 1
                    If BaseSheets.GetValue(0, row) IsNot Nothing Then Return True
                Next
                Return False
            End Get
        End Property
#End Region

#Region "构造函数"

        ''' <summary>
        ''' 构造函数
        ''' </summary>
        Public Sub New(baseSheets As BaseSheet, parameter As Parameter)
            MyBase.New(baseSheets)
            _parameter = parameter
        End Sub

#End Region

#Region "方法"

        ''' <summary>
        ''' 加载
        ''' </summary>
        Public Sub Load()
            Try
                ' EndUpdate is in the Finally block so drawing resumes even if reading the models
                ' fails.
                BaseSheets.BeginUpdate()
                BaseSheets.MaxRows = 0

                Dim manager = New ModelManager()
                Dim modelData = manager.Read

                ' First throws InvalidOperationException when no outdoor model matches the system
                ' type.
                Me._capacityGroup = modelData.OutdoorModels.First(Function(g) g.SystemType = _parameter.SystemUnit.No).Groups

                For Each group In _capacityGroup
                    ' 记录添加容量组前的最大行数
                    Dim row = BaseSheets.MaxRows

                    ' 添加容量
                    For Each capacity In group.Capacities
                        ' Each capacity gets its own row, while row keeps the group's first row
                        ' for the merge below. Example: groups of 3 and 2 capacities take rows 0
                        ' to 2 and rows 3 to 4.
                        BaseSheets.MaxRows += 1
                        BaseSheets.SetValue(Columns.CapacityName, BaseSheets.MaxRows - 1, capacity.Name)
                    Next

                    ' 合并容量组单元格
                    Dim groupRange = New Range(Columns.Check, row, Columns.Check, row + group.Capacities.Count - 1)
                    ' Merging the Check cells gives each group a single selectable cell spanning
                    ' all of its capacity rows.
                    BaseSheets.Merge(groupRange)

                    ' 选中容量组
                    If group.No = Me._parameter.SystemUnit.Group Then
                        Dim checkPosition = New Position(Columns.Check, row)
                        ' The value 0 marks the selected group, the same value
                        ' OnRadioButtonClicked writes.
                        BaseSheets.SetValue(checkPosition, 0)
                        BaseSheets.SetActivePosition(checkPosition)
                    End If
                Next

                ' 重定义行高
                BaseSheets.AutofitRowHeight()

                ' 将容量列设置为锁定状态
                BaseSheets.Columns(Columns.CapacityName).Lock = True
                ' The names are disabled so they cannot be edited, and the disabled text colour is
                ' set to the normal fore colour so they still read normally.
                BaseSheets.Columns(Columns.CapacityName).Enabled = False
                BaseSheets.Columns(Columns.CapacityName).DisabledForeColor = BaseSheets.ForeColor
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' 保存
        ''' </summary>
        Sub Save()
            ' 初始行
            Dim row = 0

            ' The first group whose top Check cell holds a value wins; if no group is marked,
            ' SystemUnit.Group is left unchanged.
            For Each group In Me._capacityGroup
                ' 定位容量组范围
                Dim groupRange As New Range(Columns.Check, row, BaseSheets.MaxColumns - 1, row + group.Capacities.Count - 1)
                If BaseSheets.GetValue(Columns.Check, groupRange.TopRow) IsNot Nothing Then
                    ' 保存容量组
                    Me._parameter.SystemUnit.Group = group.No
                    Return
                End If

                ' 无论是否找到，都要将行下移当前容量组的容量数
                row += group.Capacities.Count
            Next
        End Sub

        ''' <summary>
        ''' 选中容量组
        ''' </summary>
        ''' <param name="position">表上位置</param>
        Public Sub OnRadioButtonClicked(position As Position)
            ' 初始行
            Dim row = 0

            For Each group In Me._capacityGroup
                ' The range spans every column of the group's rows, so a click anywhere in a group
                ' selects that group and clears every other group's Check cell.
                If New Range(Columns.Check, row, BaseSheets.MaxColumns - 1, row + group.Capacities.Count - 1).Contains(position) Then
                    BaseSheets.SetValue(Columns.Check, row, 0)
                Else
                    BaseSheets.SetValue(Columns.Check, row, Nothing)
                End If
                row += group.Capacities.Count
            Next
        End Sub
#End Region

    End Class

End Namespace
