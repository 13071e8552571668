' Hosts a chart's legend control and data display control side by side in the two panels of
' SplitContainer1 and keeps both bound to one base chart. Chart and controls can be assigned in
' either order: setting the chart pushes it to whichever controls exist, and setting a control
' binds it to whatever chart is current.
Imports Steema.TeeChart.Drawing

Public Class GraphLegendWindow
    Inherits ChildWindow

    Private _start, _final As Integer
    Dim _baseChart As Steema.TeeChart.TChart
    Dim _legendControl As UI.Forms.Control.LegendControl
    Dim _dataDisplayControl As UI.Forms.Control.DataDisplayControl

    <System.ComponentModel.DefaultValue(GetType(Steema.TeeChart.TChart), "Nothing")>
    Public Property BaseChart As Steema.TeeChart.TChart
        Get
            Return _baseChart
        End Get
        Set(value As Steema.TeeChart.TChart)
            _baseChart = value

            ' Each hosted control is rebound on every chart change, so neither keeps showing the
            ' previous chart.
            If Not LegendControl Is Nothing Then LegendControl.Chart = _baseChart
            If Not DataDisplayControl Is Nothing Then DataDisplayControl.Chart = _baseChart

            ' Assigning Nothing leaves the window title unchanged rather than clearing it.
            If Not _baseChart Is Nothing Then
                Text = _baseChart.Header.Text
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property DataDisplayVisible As Boolean
        Get
            ' Reports False when no data display control is hosted, and the setter then ignores
            ' the value.
            Return If(DataDisplayControl Is Nothing, False, DataDisplayControl.Visible)
        End Get
        Set(value As Boolean)
            If Not DataDisplayControl Is Nothing Then
                DataDisplayControl.Visible = value
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(UI.Forms.Control.LegendControl), "Nothing")>
    Public Property LegendControl As UI.Forms.Control.LegendControl
        Get
            Return _legendControl
        End Get
        Set(value As UI.Forms.Control.LegendControl)
            ' The outgoing control is detached first so the panel never holds both the old and new
            ' controls.
            If Not _legendControl Is Nothing Then
                SplitContainer1.Panel1.Controls.Remove(_legendControl)
            End If

            _legendControl = value
            If Not _legendControl Is Nothing Then
                ' This may be Nothing if no chart is assigned yet; a later BaseChart assignment
                ' binds it.
                _legendControl.Chart = BaseChart
                SplitContainer1.Panel1.Controls.Add(_legendControl)
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(UI.Forms.Control.DataDisplayControl), "Nothing")>
    Public Property DataDisplayControl As UI.Forms.Control.DataDisplayControl
        Get
            Return _dataDisplayControl
        End Get
        Set(value As UI.Forms.Control.DataDisplayControl)
            If Not _dataDisplayControl Is Nothing Then
                SplitContainer1.Panel2.Controls.Remove(_dataDisplayControl)
            End If

            _dataDisplayControl = value
            If Not _dataDisplayControl Is Nothing Then
                _dataDisplayControl.Chart = BaseChart
                SplitContainer1.Panel2.Controls.Add(_dataDisplayControl)
            End If
        End Set
    End Property
End Class
