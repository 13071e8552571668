' Declares the controls and private state of a dialog window derived from BaseWindow, as one part
' of a partial class. Each control sits in a Friend WithEvents field, so methods of the class can
' attach to its events with Handles clauses. Two constants set unit limits and two more name graph
' sections. Private fields hold the report number, data set, controllers, sheet editors, sheet
' groups and graph data that the class's methods share.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class ReportProjectDialog
    Inherits BaseWindow

    ''' <summary>
    ''' The Windows Forms designer uses this container for non-visual components. Like any reference
    ''' field, it stays Nothing until something assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Friend lets any code in the same assembly reach these controls, not only this class.
    ''' WithEvents moves Handles bindings to whatever instance the field holds at the time.
    ''' </summary>
    Friend WithEvents ModelTypeComboBox As Global.VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
    Friend WithEvents RefrigerantLabel As Global.VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents ModelTypeLabel As Global.VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents IndoorJudgeSheet As Global.Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents IndoorAutofillButton As Global.VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents IndoorResultSheet As Global.Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents IndoorModelSheet As Global.Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents DisplaySheet As Global.Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents PreviewGroupBox As Global.VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents PreviewPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents ChartGroupBox As Global.VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents HeaderSheet As Global.Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents ChartTableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Follower3Sheet As Global.Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents Follower1Sheet As Global.Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents Follower2Sheet As Global.Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents QuantityLabel As Global.VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents QuantityTextBox As Global.Midarel.DynaDoctor.UI.Forms.Control.NumericTextBox
    Friend WithEvents IndoorTesterLabel As Global.VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents IndoorTestDateLabel As Global.VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents IndoorTesterTextBox As Global.VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents IndoorTestDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents MenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSelectModelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem


    'ユニットの数
    Private Const OutdoorMaxCount As Integer = 4
    ''' <summary>
    ''' These limits are Const, so their values are fixed at compile time and copied into each place
    ''' that uses them.
    ''' </summary>
    Private Const IndoorMaxCount As Integer = 64

    Private Const PressureGraphSection As String = "ReportPressureGraph"
    Private Const TemperatureGraphSection As String = "ReportTemperatureGraph"

    Private _reportNo As Integer
    ''' <summary>
    ''' These reference fields start as Nothing and the report number starts at zero, so code that
    ''' reads them must run after they are assigned.
    ''' </summary>
    Private _dataSet As Table.DataSet.ReportDataSet
    Private _recorder As Controller.RecordController
    Private _analyzer As Controller.IProtocolAnalyzer
    Private _unitStatus As Entity.UnitStatusEntity

    ''' <summary>
    ''' The editor fields are separate objects, one per sheet role, and each is Nothing until it is
    ''' created.
    ''' </summary>
    Private _outdoorPlaceEditor As Sheets.OutdoorPlaceEditor
    Private _outdoorModelEditor As Sheets.OutdoorModelEditor
    Private _outdoorRefrigerantEditor As Sheets.OutdoorRefrigerantEditor
    Private _outdoorResultEditor As Sheets.OutdoorResultEditor

    Private _indoorJudgeEditor As Sheets.IndoorJudgeEditor
    Private _indoorModelEditor As Sheets.IndoorModelEditor
    Private _indoorResultEditor As Sheets.IndoorResultEditor

    Private _displayImportEditor As Sheets.DisplayImportEditor

    ''' <summary>
    ''' The four sheet groups share one type, so the same handling can be applied to the header and
    ''' each follower group.
    ''' </summary>
    Private _headerSheets As Sheets.TableGridSheets
    Private _follower1Sheets As Sheets.TableGridSheets
    Private _follower2Sheets As Sheets.TableGridSheets
    Private _follower3Sheets As Sheets.TableGridSheets

    ''' <summary>
    ''' The graph items and indications are also Nothing until assigned.
    ''' </summary>
    Private _graphItems As Entity.GraphItemCollection
    Private _indicationCollection As Entity.IndicationCollection


End Class
