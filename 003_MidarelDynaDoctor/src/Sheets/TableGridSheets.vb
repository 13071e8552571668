' Grid sheet whose item values come from the protocol analyzer when the item names both an address
' and a data type, and from the text already in the cell otherwise. Derived sheets can override
' GetContentValue to change this.
Namespace Sheets
Public Class TableGridSheets
    Inherits GridSheets

    Public Sub New(ByVal baseSheets As UI.Forms.Control.BaseSheet, ByVal analyzer As Controller.IProtocolAnalyzer)
        MyBase.New(baseSheets, analyzer)
    End Sub

    Public Sub New(ByVal baseSheets As UI.Forms.Control.BaseSheet, ByVal analyzer As Controller.IProtocolAnalyzer, ByVal animator As IGridAnimator)
        MyBase.New(baseSheets, analyzer, animator)
    End Sub

    ''' <summary>
    ''' 保持している <see cref="Entity.IndicationItem" /> インスタンスのアドレス、フォーマット、データ型に応じて値を取得します。
    ''' </summary>
    Protected Overridable Function GetContentValue(ByVal item As Entity.IndicationItem, ByVal column As Integer, ByVal row As Integer) As String
        Dim value As String = ""
        ' Without an address or a type, the cell's current text is kept as the value. With both,
        ' the analyzer result is put into item.Format: the format "{0} V" with the result "12"
        ' gives "12 V".
        If (String.IsNullOrEmpty(item.Address) OrElse String.IsNullOrEmpty(item.Type)) Then
            value = Me.BaseSheets.Item(column, row).Text
        Else
            value = String.Format(item.Format, Me.Analyzer.Analyze(item.Address, item.Type, item.SubParameter))
        End If
        Return value
    End Function

    ''' <summary>
    ''' SetValue takes each value from GetContentValue, so a derived sheet can prepare the analyzer
    ''' per item.
    ''' </summary>
    Protected Overrides Function GetItemValue(ByVal item As Entity.IndicationItem, ByVal column As Integer, ByVal row As Integer) As String
        Return GetContentValue(item, column, row)
    End Function

End Class
End Namespace
