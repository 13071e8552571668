' Binds a fixed list of display controls to the Information-group indication items of the current
' Section, then fills their text from protocol data. SetItem pairs controls and items by index,
' storing each item in the control's Tag and applying its position and color. SetValue later reads
' each Tag back, asks the analyzer for the item's value and formats it. Section must be set before
' SetItem, and SetItem must run before SetValue for any text to change.
Namespace Graphics
Public Class ControlsGraphics
    Private _analyzer As Controller.IProtocolAnalyzer
    Private _controls As List(Of Control)
    Private _section As String
    Public Property Section() As String
        Get
            Return _section
        End Get
        Set(value As String)
            _section = value
        End Set
    End Property

    Public Sub New(ByVal analyzer As Controller.IProtocolAnalyzer, ByVal controls As List(Of Control))
        _analyzer = analyzer
        _controls = controls
    End Sub

    Public Sub SetItem(ByVal indicationCollection As Entity.IndicationCollection)
        Dim indicationItems As List(Of Entity.IndicationItem) = indicationCollection.GetIndicationCollection(IndicationGroup.Information, Section)

        For index As Integer = 0 To _controls.Count - 1
            ' Pairing stops at the shorter list, so extra controls keep whatever Tag and position
            ' they already had.
            If indicationItems.Count < index + 1 Then Exit For

            Dim currentControl As Control = _controls(index)
            Dim currentItem As Entity.IndicationItem = indicationItems(index)

            currentControl.Tag = currentItem
            currentControl.Location = currentItem.Point

            ' An empty Color keeps the control's existing ForeColor.
            If Not String.IsNullOrEmpty(currentItem.Color) Then
                currentControl.ForeColor = System.Drawing.ColorTranslator.FromHtml(currentItem.Color)
            End If
        Next
    End Sub

    Public Sub SetValue()
        For Each currentControl As Control In _controls
            If TypeOf currentControl.Tag Is Entity.IndicationItem Then
                Dim item As Entity.IndicationItem = currentControl.Tag
                ' The item's Format is a composite format string; for example, "{0} kPa" with an
                ' analyzed value of 12 shows "12 kPa".
                ChangeControlText(currentControl, String.Format(item.Format, _analyzer.Analyze(item.Address, item.Type, item.SubParameter)))
            End If
        Next
    End Sub

    Private Delegate Sub DelegateChangeControlText(ByVal ctl As Control, ByVal text As String)
    Private Sub ChangeControlText(ByVal ctl As Control, ByVal text As String)
        ' When called from a worker thread, this method re-invokes itself on the control's UI
        ' thread and waits; that second call then sets Text directly.
        If ctl.InvokeRequired Then
            ctl.Invoke(New DelegateChangeControlText(AddressOf ChangeControlText), ctl, text)
            Return
        End If
        ctl.Text = text
    End Sub

End Class
End Namespace
