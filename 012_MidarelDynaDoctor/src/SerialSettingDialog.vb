' Lets the user choose a serial port and a recording cycle. Initialize fills both combo boxes with
' key/text pairs, showing the text, keeping the key and preselecting the values already held in
' Parameter. The OK button then writes the selected keys back through SetValues. ExplicitMode also
' copies the chosen port into Parameter.CandidatePortNo.
Imports System.Windows.Forms

Imports VALRIVIA.Framework.UI
Imports VALRIVIA.Framework.Util
Imports VALRIVIA.Framework.Device.Serial
Imports VALRIVIA.Framework.UI.Forms.Control

Partial Public NotInheritable Class SerialSettingDialog
    Inherits BaseWindow

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <value>シリアル設定を直接設定します。</value>
    <System.ComponentModel.Browsable(False)>
    Public Property ExplicitMode As Boolean = False

    ''' <summary>
    ''' Handles Ok-button click.
    ''' </summary>
    Private Sub OkActionButton_Click(sender As System.Object, e As System.EventArgs) Handles OkActionButton.Click
        ' If SetValues throws, DialogResult is never set, so the dialog stays open and the error
        ' is shown instead.
        Try
            SetValues()
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        PortComboBox.DisplayMember = "Value"
        PortComboBox.ValueMember = "Key"
        PortComboBox.DataSource = SerialUtils.GetPorts
        PortComboBox.SelectedValue = Parameter.SerialSetting.PortNo
        ' The cycles are the Cycle values that carry a ValueAttribute, shown by its text; None (0h) is left
        ' out, as RecordController would start a new file on every pass with it.
        CycleComboBox.DisplayMember = "Value"
        CycleComboBox.ValueMember = "Key"
        CycleComboBox.DataSource = (From field In GetType(Cycle).GetFields()
                                    From text In field.GetCustomAttributes(GetType(VALRIVIA.Framework.Attribute.ValueAttribute), False).Cast(Of VALRIVIA.Framework.Attribute.ValueAttribute)()
                                    Where CInt(field.GetValue(Nothing)) <> Cycle.None
                                    Select New KeyValuePair(Of Integer, String)(CInt(field.GetValue(Nothing)), text.Value)).ToArray()
        ' The enum is converted to Integer so it equals the boxed Integer keys of the pairs,
        ' because a boxed Cycle value would not match them.
        CycleComboBox.SelectedValue = Convert.ToInt32(Parameter.RecordSetting.Cycle)
    End Sub

    Private Sub SetValues()
        ' Convert.ToInt32 yields 0 when nothing is selected.
        Parameter.SerialSetting.PortNo = Convert.ToInt32(PortComboBox.SelectedValue)
        If ExplicitMode Then
            Parameter.CandidatePortNo = Parameter.SerialSetting.PortNo
        End If
        ' The selected key is an Integer and is cast back to the Cycle enum.
        Parameter.RecordSetting.Cycle = CType(CycleComboBox.SelectedValue, Cycle)
    End Sub

End Class
