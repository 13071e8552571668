Imports Midarel.DynaDoctor.Entity

Namespace Sheets
    Partial Public Class GridSheets

#Region " Set Value "
        ''' <summary>
        ''' Every cell whose item has an address and a type shows the analyzed value through the
        ''' item's Format, and the item's animation follows the new text. Other cells keep their
        ''' text.
        ''' </summary>
        Public Overrides Sub SetValue()
            For columnIndex As Integer = 0 To BaseSheets.MaxColumns - 1
                For index As Integer = 0 To BaseSheets.MaxRows - 1
                    Dim item As IndicationItem = GetCellItem(columnIndex, index)
                    If item Is Nothing OrElse String.IsNullOrEmpty(item.Address) OrElse String.IsNullOrEmpty(item.Type) Then
                        Continue For
                    End If
                    Dim value As String = GetItemValue(item, columnIndex, index)
                    BaseSheets.SetValue(columnIndex, index, value)
                    DrawAnimation(item, value)
                Next
            Next
        End Sub

        ''' <summary>
        ''' The text shown for an item: the analyzed values placed in its Format.
        ''' </summary>
        Protected Overridable Function GetItemValue(ByVal item As IndicationItem, ByVal column As Integer, ByVal row As Integer) As String
            Return String.Format(item.Format, Analyzer.Analyze(item.Address, item.Type, item.SubParameter))
        End Function
#End Region

    End Class
End Namespace
