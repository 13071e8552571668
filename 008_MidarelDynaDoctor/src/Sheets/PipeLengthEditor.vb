' Edits the pipe length entered for each liquid pipe size and computes the extra refrigerant they
' need. SetItem builds one row per liquid pipe from the cached defaults, sorted and in the current
' refrigerant unit, and tags each row with its PipeEntity. Load fills the Length cells from
' EditCollection by matching diameters, and Save rebuilds EditCollection from the rows.
' GetTotalRefrigerant turns lengths into refrigerant. GetCoefficient reads the compensation table
' from the same cached defaults, so Load or SetItem must run first.
Imports Midarel.DynaDoctor.Common.Util.ConvertUtils
Imports Midarel.DynaDoctor.Database
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Table
Imports Midarel.DynaDoctor.UI.Forms.Control

Imports Control = Midarel.DynaDoctor.UI.Forms.Control

Namespace Sheets

    Public Class PipeLengthEditor
        Inherits AbstractReportEditor
        Private _systemUnit As SystemUnitEntity
        Private _unitInfo As PhysicalUnitEntity
        Private _perPipeLengthHeaderFormat As String
        ''' <summary>
        ''' Filled on the first GetPipeCollection call and reused after that; GetCoefficient throws
        ''' InvalidOperationException while it is still Nothing.
        ''' </summary>
        Private _defaults As DefaultsEntity

        Public Sub New(baseSheets As Control.BaseSheet, systemUnit As SystemUnitEntity, unitInfo As PhysicalUnitEntity, perPipeLengthHeaderFormat As String)
            MyBase.New(baseSheets)
            Me._systemUnit = systemUnit
            Me._unitInfo = unitInfo
            Me._perPipeLengthHeaderFormat = perPipeLengthHeaderFormat
        End Sub

        Private Function GetPipeCollection(systemType As Integer) As PipeCollection
            ' Defaults are read only once per editor, so a later call with a different systemType
            ' still gets the first system's data.
            If IsNothing(_defaults) Then
                Dim manager As New DefaultsManager
                _defaults = manager.Read.GetDefault(systemType)
            End If

            ' Sorts the cached liquid pipe list in place before taking the collection, so the rows
            ' follow that order.
            _defaults.LiquidPipe.Sort()
            Return _defaults.LiquidPipe.GetCollectionOfRefrigerantUnit(_unitInfo.Refrigerant.Kind)
        End Function

        Public Enum Columns
            Size
            Refrigerant
            Length
        End Enum

        ''' <summary>
        ''' Sums the Length column over all rows; a cell holding Nothing adds 0.
        ''' </summary>
        Public Function GetTotalLength() As Double
            Dim length As Double = 0
            For rowIndex As Integer = 0 To BaseSheets.MaxRows - 1
                length += Convert.ToDouble(BaseSheets.GetValue(Columns.Length, rowIndex))
            Next
            Return length
        End Function

        ''' <summary>
        ''' Only rows tagged with a PipeEntity count. For example, 10 at 0.054 per length plus 5 at
        ''' 0.022 gives 0.65, and a coefficient of 1.1 makes 0.715.
        ''' </summary>
        Public Function GetTotalRefrigerant(coefficient As Double) As Double
            Dim refrigerant As Double = 0
            For rowIndex As Integer = 0 To BaseSheets.MaxRows - 1
                If BaseSheets.Rows(rowIndex).Tag IsNot Nothing AndAlso TypeOf BaseSheets.Rows(rowIndex).Tag Is PipeEntity Then
                    Dim pipe As PipeEntity = DirectCast(BaseSheets.Rows(rowIndex).Tag, PipeEntity)
                    Dim length As Double = Convert.ToDouble(BaseSheets.GetValue(Columns.Length, rowIndex))
                    refrigerant += length * pipe.Refrigerant
                End If
            Next
            Return refrigerant * coefficient
        End Function

        ''' <summary>
        ''' Horsepower and outdoor count go straight to the compensation table chosen for the
        ''' horsepower unit.
        ''' </summary>
        Public Function GetCoefficient(horsepower#, horsepowerUnit As PowerUnits, outdoorCount%) As Double
            If IsNothing(_defaults) Then
                Throw New InvalidOperationException()
            End If

            Dim defaultPersist = _defaults.GetGroupOrDefault(_systemUnit.Group, Function(x) x.Compensation.Any)
            Return defaultPersist.Compensation.GetCollectionOfUnit(horsepowerUnit).GetCoefficient(horsepower, horsepowerUnit, outdoorCount)
        End Function

        Public Sub SetItem()
            ' The sheet is emptied first, so rows left from an earlier load do not survive the
            ' refill.
            BaseSheets.MaxRows = 0
            Dim collection = GetPipeCollection(_systemUnit.No)
            For index As Integer = 0 To collection.Count - 1
                SetRow(index, collection(index))
            Next
        End Sub

        Public Sub SetRow(rowIndex%, pipe As PipeEntity)
            If BaseSheets.MaxRows < rowIndex + 1 Then
                BaseSheets.MaxRows = rowIndex + 1
            End If

            BaseSheets.SetValue(Columns.Size, rowIndex, pipe.ToString)
            BaseSheets.SetValue(Columns.Refrigerant, rowIndex, pipe.Refrigerant)
            BaseSheets.Rows(rowIndex).Tag = pipe
        End Sub

        '页面加载
        Public Overrides Sub Load()
            Try
                BaseSheets.BeginUpdate()
                ' SetItem resets MaxRows, which also drops any lengths shown before.
                SetUnitString()
                SetItem()

                '设置值
                For Each info As PipeInformation In EditCollection
                    ' For each saved entry, the first row whose pipe diameter in millimeters
                    ' exactly equals Size gets the length. Entries with no matching row are not
                    ' shown.
                    For rowIndex As Integer = 0 To BaseSheets.MaxRows - 1
                        If BaseSheets.Rows(rowIndex).Tag IsNot Nothing AndAlso TypeOf BaseSheets.Rows(rowIndex).Tag Is PipeEntity Then
                            Dim pipe = DirectCast(BaseSheets.Rows(rowIndex).Tag, PipeEntity)
                            Dim diameter = pipe.Size.Millimeter
                            If info.Size <> diameter Then
                                Continue For
                            End If

                            BaseSheets.SetValue(Columns.Length, rowIndex, info.Length)
                            Exit For
                        End If
                    Next
                Next
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        Public Overrides Sub Save()
            ' Save writes one entry per tagged row, including blank lengths stored as 0, so every
            ' listed size is kept.
            EditCollection.Clear()
            For rowIndex As Integer = 0 To BaseSheets.MaxRows - 1
                If BaseSheets.Rows(rowIndex).Tag IsNot Nothing AndAlso TypeOf BaseSheets.Rows(rowIndex).Tag Is PipeEntity Then
                    Dim pipe = DirectCast(BaseSheets.Rows(rowIndex).Tag, PipeEntity)
                    Dim size As Double = pipe.Size.Millimeter
                    Dim length As Double = Convert.ToDouble(BaseSheets.GetValue(Columns.Length, rowIndex))
                    EditCollection.Add(New PipeInformation With {
                            .Size = size,
                            .Length = length
                        })
                End If
            Next
        End Sub

        Public Overrides Sub Clear()
            Try
                BaseSheets.BeginUpdate()
                ' Only the Length cells are blanked; rows and tags stay, so Save after Clear
                ' stores zero lengths.
                For rowIndex As Integer = 0 To BaseSheets.MaxRows - 1
                    BaseSheets.SetValue(Columns.Length, rowIndex, Nothing)
                Next
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' Load and Save read and replace this collection, so it must be set before either runs.
        ''' </summary>
        Public Property EditCollection As PipeInformationCollection

        '设置单位
        Private Sub SetUnitString()
            ' Header cell (1, 0) takes _perPipeLengthHeaderFormat with the pipe-length unit
            ' caption as its {0} argument.
            BaseSheets.ColumnHeaders(1, 0).Caption = String.Format(_perPipeLengthHeaderFormat, _unitInfo.PipeLength.Caption)
            BaseSheets.ColumnHeaders(1, 1).Caption = _unitInfo.AdditionalRefrigerantPerLength
            BaseSheets.ColumnHeaders(2, 1).Caption = _unitInfo.PipeLength.Caption
        End Sub
    End Class

End Namespace
