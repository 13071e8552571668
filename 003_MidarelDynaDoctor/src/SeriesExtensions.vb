' Returns the text of the vertical-axis label whose value exactly equals the point's Y value, or
' an empty string if none matches.
Imports Steema.TeeChart.Styles

Public Module SeriesExtensions
    <Runtime.CompilerServices.Extension> _
    Public Function GetLabelText(ByVal self As Series, ByVal index As Integer) As String
        Dim pos = self.YValues(index)
        For Each labelItem As Steema.TeeChart.AxisLabelItem In self.GetVertAxis.Labels.Items
            If labelItem.Value = pos Then
                Return labelItem.Text
            End If
        Next
        Return String.Empty
    End Function
End Module
