' Binds an equipment list to a checkbox grid, one row per equipment item. SetUnit fills the rows
' for one equipment type, stores each entity in its row's Tag, and enables or disables the
' checkbox by the entity's condition. SetValue then ticks the rows whose matching system unit is
' marked in use. GetValue reads the ticked rows back into a new SystemUnitCollection. SetUnit has
' to run first, because the other two methods cast each row's Tag to PreparationEquipmentEntity.
' Both methods that write to the grid wrap their changes in BeginUpdate and EndUpdate, with
' EndUpdate in a Finally block.
Imports VALRIVIA.Framework.Common
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.UI.Forms.Control

Namespace Sheets
    Public Class AccessoriesViewer
        Inherits AbstractSheets

        Public Sub New(ByVal baseSheets As BaseSheet, ByVal equipmentCollection As EquipmentCollection, ByVal systemUnitCollection As SystemUnitCollection)
            MyBase.New(baseSheets)
            _EquipmentCollection = equipmentCollection
            _SystemUnitCollection = systemUnitCollection
        End Sub

#Region "  Properties  "

        Private _EquipmentCollection As EquipmentCollection

        Public Property EquipmentCollection() As EquipmentCollection
            Get
                Return _EquipmentCollection
            End Get
            Set(ByVal value As EquipmentCollection)
                _EquipmentCollection = value
            End Set
        End Property

        Private _SystemUnitCollection As SystemUnitCollection

        Public Property SystemUnitCollection() As SystemUnitCollection
            Get
                Return _SystemUnitCollection
            End Get
            Set(ByVal value As SystemUnitCollection)
                _SystemUnitCollection = value
            End Set
        End Property

#End Region

#Region "  Enums  "

        Public Enum Columns

            ''' <summary>
            ''' 选择
            ''' </summary>
            Use

            ''' <summary>
            ''' 设备
            ''' </summary>
            Device
        End Enum

#End Region

#Region "  Methods  "

        ''' <summary>
        ''' Walks every row and adds a SystemUnitEntity with Use set to True for each ticked row
        ''' only, so unticked rows leave no entry and an empty grid yields an empty collection; for
        ''' example, three rows with rows 0 and 2 ticked give two entries.
        ''' </summary>
        Public Function GetValue() As Entity.SystemUnitCollection
            Dim result As New Entity.SystemUnitCollection
            For i As Integer = 0 To BaseSheets.MaxRows - 1
                If BaseSheets.GetValue(Of Boolean)(Columns.Use, i) Then
                    '若启用，则将选择状态加入到集合中
                    Dim equipmentEntity As PreparationEquipmentEntity = DirectCast(BaseSheets.Rows(i).Tag, PreparationEquipmentEntity)
                    result.Add(New SystemUnitEntity(equipmentEntity.No, equipmentEntity.Type, True))
                End If
            Next
            Return result
        End Function

        Public Sub SetUnit(ByVal type As EquipmentType)
            Try
                BaseSheets.BeginUpdate()

                Dim equipmentList As List(Of AbstractEquipment) = EquipmentCollection.GetEquipmentCollection(type)
                ' Setting MaxRows to the list count drops rows left over from a previously shown
                ' type; an empty list leaves the grid with no rows.
                BaseSheets.MaxRows = equipmentList.Count
                For rowIndex As Integer = 0 To equipmentList.Count - 1
                    ' DirectCast throws InvalidCastException if the list holds any other
                    ' AbstractEquipment subtype.
                    Dim equipmentEntity As PreparationEquipmentEntity = DirectCast(equipmentList(rowIndex), PreparationEquipmentEntity)
                    BaseSheets.SetText(Columns.Device, rowIndex, equipmentEntity.Name)
                    ' Every row starts unticked here, and SetValue applies the saved selections
                    ' afterwards.
                    BaseSheets.SetValue(Columns.Use, rowIndex, False)
                    ' The Tag is the only link from a row back to its entity, and both GetValue
                    ' and SetValue depend on it.
                    BaseSheets.Rows(rowIndex).Tag = equipmentEntity
                    ' The checkbox can be ticked only for Normal
                    ' condition or when the Option condition is present.
                    BaseSheets(Columns.Use, rowIndex).Enabled = equipmentEntity.Condition = Conditions.Normal _
                        OrElse equipmentEntity.HasCondition(Conditions.Option)
                Next
            Finally
                ' EndUpdate runs even when a cast or lookup throws, so the grid is not left in
                ' update mode.
                BaseSheets.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' Only ever sets ticks and never clears them, relying on SetUnit having reset every row; a
        ''' row whose unit is not found or has Use False keeps its current state.
        ''' </summary>
        Public Overrides Sub SetValue()
            Try
                BaseSheets.BeginUpdate()

                For rowIndex As Integer = 0 To BaseSheets.MaxRows - 1
                    Dim equipmentEntity As PreparationEquipmentEntity = DirectCast(BaseSheets.Rows(rowIndex).Tag, PreparationEquipmentEntity)
                    Dim unit As SystemUnitEntity =
                        SystemUnitCollection.GetSystemUnit(equipmentEntity.No, equipmentEntity.Type)
                    If unit IsNot Nothing AndAlso unit.Use Then
                        BaseSheets.SetValue(Columns.Use, rowIndex, True)
                    End If
                Next
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

#End Region

    End Class
End Namespace
