' Edits one row of indoor-unit counts, one column per refrigerant kind, where header row 1 gives
' each kind's volume per unit. Load fills the headers from the defaults for the system unit and
' refrigerant, hiding kinds that have no default. It then places each stored entry in column Kind
' + 1 and tags that cell with the entry. Save turns the five columns back into entries, reusing
' tagged ones, and GetTotalRefrigerant multiplies each visible column's volume by its count.
Imports Midarel.DynaDoctor.Table
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports Midarel.DynaDoctor.Extensions

Namespace Sheets
    Public Class IndoorRefrigerantEditor
        Inherits AbstractReportEditor


        ''' <summary>
        ''' The declaration-order values 0 to 5 are the sheet column indices, and GetKind maps
        ''' Standard through FourWay to kinds 0 through 4.
        ''' </summary>
        Public Enum Columns
            Header
            Standard
            HotWater
            FreshAir
            AirToAir
            FourWay
        End Enum

        Private ReadOnly _systemUnit As SystemUnitEntity
        Private ReadOnly _unitInfo As PhysicalUnitEntity

        Private _EditCollection As Table.IndoorRefrigerantCollection
        Public Property EditCollection() As Table.IndoorRefrigerantCollection
            Get
                Return _EditCollection
            End Get
            Set(ByVal value As Table.IndoorRefrigerantCollection)
                _EditCollection = value
            End Set
        End Property

        Public Sub New(ByVal baseSheets As BaseSheet, ByVal systemUnit As SystemUnitEntity, ByVal unitInfo As PhysicalUnitEntity)
            MyBase.New(baseSheets)
            _systemUnit = systemUnit
            _unitInfo = unitInfo
        End Sub

        Public Overrides Sub Load()
            Try
                BaseSheets.BeginUpdate()
                InitializeHeader()
                For Each refrigerant As IndoorRefrigerant In EditCollection
                    SetViewData(refrigerant)
                Next refrigerant
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' Always writes exactly five entries, one per column. A hidden column gets quantity 0
        ''' whatever its cell holds.
        ''' </summary>
        Public Overrides Sub Save()
            EditCollection.Clear()
            For columnIndex As Integer = 1 To 5
                EditCollection.Add(GetViewData(columnIndex))
            Next columnIndex
        End Sub

        Public Overrides Sub Clear()
            Try
                BaseSheets.BeginUpdate()
                ' Cell tags stay in place, so a later Save still reuses the tagged entries.
                For columnIndex As Integer = 1 To 5
                    BaseSheets.SetValue(columnIndex, 0, Nothing)
                Next columnIndex
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' Captions parse in the current culture, and one that fails adds nothing. For example,
        ''' visible volumes 0.5 and 1.2 with counts 3 and 2 give 1.5 + 2.4 = 3.9.
        ''' </summary>
        Public Function GetTotalRefrigerant() As Double
            Dim result As Double = 0D
            For column As Columns = Columns.Standard To Columns.FourWay
                If BaseSheets.Columns(column).Hidden Then
                    Continue For
                End If

                Dim volume As Double
                If Double.TryParse(BaseSheets.ColumnHeaders(column, 1).Caption, volume) Then
                    result += volume * BaseSheets.GetValue(Of Integer)(column, 0)
                End If
            Next column
            Return result
        End Function

        Private Sub InitializeHeader()
            Dim defaults As DefaultsEntity = _
                New Manager.DefaultsManager().Read().GetDefault(_systemUnit.No)

            Dim result As AppendTextItem
            result = defaults.GetAppendText(String.Format("RefrigerantIndoorTableHeader1_{0}", _unitInfo.Refrigerant.Caption))
            ' Without an override, the refrigerant caption is appended in parentheses. With one,
            ' "{Base}" is replaced by the current caption. Either way, the result builds on
            ' whatever caption the cell already holds.
            BaseSheets.ColumnHeaders(0, 1).Caption = If(result Is Nothing, _
                String.Format("{0}({1})", BaseSheets.ColumnHeaders(0, 1).Caption, _unitInfo.Refrigerant.Caption), _
                result.AppendText.Replace("{Base}", BaseSheets.ColumnHeaders(0, 1).Caption))

            result = defaults.GetAppendText(String.Format("RefrigerantIndoorTableHeader2_{0}", _unitInfo.Refrigerant.Caption))
            If result IsNot Nothing Then
                BaseSheets.SetValue(0, 0, result.AppendText.Replace("{Base}", BaseSheets.GetText(0, 0)))
            End If

            ' Column c reads the default at index c - 1, which matches GetKind. A missing entity
            ' hides the column, so it saves 0 and is left out of the total.
            For columnIndex As Integer = 1 To 5
                Dim entity As IndoorRefrigerantEntity = _
                    defaults.IndoorRefrigerant.GetEntity(columnIndex - 1, _unitInfo.Refrigerant.Kind)


                If entity IsNot Nothing Then
                    BaseSheets.ColumnHeaders(columnIndex, 1).Caption = entity.Volume.ToString()
                Else
                    BaseSheets.Columns(columnIndex).Hidden = True
                End If
            Next columnIndex

        End Sub

        Private Function GetViewData(ByVal columnIndex As Integer) As IndoorRefrigerant
            Dim result As IndoorRefrigerant = _
                TryCast(BaseSheets.Item(columnIndex, 0).Tag, IndoorRefrigerant)
            If result Is Nothing Then
                result = New IndoorRefrigerant() With {.Kind = GetKind(columnIndex)}
            End If

            result.Quantity = If(BaseSheets.Columns(columnIndex).Hidden, 0, _
                BaseSheets.GetValue(Of Integer)(columnIndex, 0))
            Return result
        End Function

        Private Sub SetViewData(ByVal entity As IndoorRefrigerant)
            Dim columnIndex As Integer = entity.Kind + 1
            BaseSheets.SetValue(columnIndex, 0, entity.Quantity)
            BaseSheets.Item(columnIndex, 0).Tag = entity
        End Sub

        ''' <summary>
        ''' An empty kind list leaves visibility unchanged. Otherwise Hidden is set from the group
        ''' alone, so a column hidden for lacking a default is shown again if the group lists its
        ''' kind.
        ''' </summary>
        Public Sub ChangeModelGroupView(ByVal group As ModelGroup)
            If group.IndoorRefrigerantKinds.IsEmpty Then
                Return
            End If

            Try
                BaseSheets.BeginUpdate()
                For columnIndex As Integer = 1 To 5
                    Dim kind As Integer = GetKind(columnIndex)
                    BaseSheets.Columns(columnIndex).Hidden = If(kind > -1, Not group.IndoorRefrigerantKinds.Contains(kind), False)
                Next columnIndex
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' The Header column (0) and numbers outside 1 to 5 yield -1.
        ''' </summary>
        Private Function GetKind(ByVal column As Integer) As Integer
            Return GetKind(CType(column, Columns))
        End Function

        Private Function GetKind(ByVal column As Columns) As Integer
            Select Case column
                Case Columns.Standard
                    Return 0
                Case Columns.HotWater
                    Return 1
                Case Columns.FreshAir
                    Return 2
                Case Columns.AirToAir
                    Return 3
                Case Columns.FourWay
                    Return 4
                Case Else
                    Return -1
            End Select
        End Function


    End Class



End Namespace
