''' <summary>
''' Hosts a legend control in the first panel of SplitContainer1 and a data list control in the
''' second, keeping both bound to one TeeChart chart. Setting BaseChart pushes the chart to
''' whichever controls are attached and copies its header into the window title. Attaching a control
''' later hands it the current chart, so the chart and the controls may be set in either order.
''' IsRangeSelect is only the data list control's visibility.
''' </summary>
Public Class GraphLegendWindow


#Region "Member"
    Private _start As Integer
    Private _final As Integer
    Private _baseChart As Steema.TeeChart.TChart
    Private _legendControl As Midarel.DynaDoctor.UI.Forms.Control.LegendControl
    Private _dataListControl As Midarel.DynaDoctor.UI.Forms.Control.DataListControl
#End Region
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub
    <System.ComponentModel.DefaultValue(GetType(Steema.TeeChart.TChart), "Nothing")> _
    Public Property BaseChart() As Steema.TeeChart.TChart
        Get
            Return _baseChart
        End Get
        Set(ByVal value As Steema.TeeChart.TChart)
            _baseChart = value
            If LegendControl IsNot Nothing Then
                LegendControl.Chart = _baseChart
            End If
            If DataListControl IsNot Nothing Then
                DataListControl.Chart = _baseChart
            End If
            ' Clearing the chart to Nothing keeps the previous title.
            If _baseChart IsNot Nothing Then
                Text = _baseChart.Header.Text
            End If
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public Property IsRangeSelect As Boolean
        Get
            ' Without a data list control the getter reports False and the setter discards the
            ' value, so setting True and then reading still gives False.
            If (DataListControl Is Nothing) Then
                Return False
            End If

            Return DataListControl.Visible
        End Get
        Set(ByVal value As Boolean)
            If (Not (DataListControl Is Nothing)) Then
                DataListControl.Visible = value
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue(GetType(Midarel.DynaDoctor.UI.Forms.Control.LegendControl), "Nothing")> _
    Public Property LegendControl() As Midarel.DynaDoctor.UI.Forms.Control.LegendControl
        Get
            Return _legendControl
        End Get
        Set(ByVal value As Midarel.DynaDoctor.UI.Forms.Control.LegendControl)
            ' The old control is taken out of Panel1 first, so a swap never leaves two legends in
            ' the panel.
            If _legendControl IsNot Nothing Then
                SplitContainer1.Panel1.Controls.Remove(_legendControl)
            End If
            _legendControl = value
            If _legendControl IsNot Nothing Then
                ' The chart is assigned before the control joins the panel, and may be Nothing if
                ' BaseChart has not been set yet.
                _legendControl.Chart = Me.BaseChart
                SplitContainer1.Panel1.Controls.Add(_legendControl)
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(Midarel.DynaDoctor.UI.Forms.Control.DataListControl), "Nothing")> _
    Public Property DataListControl() As Midarel.DynaDoctor.UI.Forms.Control.DataListControl
        Get
            Return _dataListControl
        End Get
        Set(ByVal value As Midarel.DynaDoctor.UI.Forms.Control.DataListControl)
            ' Same swap as the legend, applied to Panel2.
            If _dataListControl IsNot Nothing Then
                SplitContainer1.Panel2.Controls.Remove(_dataListControl)
            End If
            _dataListControl = value
            If _dataListControl IsNot Nothing Then
                _dataListControl.Chart = Me.BaseChart
                SplitContainer1.Panel2.Controls.Add(_dataListControl)
            End If
        End Set
    End Property
End Class
