' Fills the tester selection combo box and builds postal-mark text for the report project dialog.
' The combo list starts with a placeholder row and then holds one row per tester read from the
' database.
Imports VALRIVIA.Framework.Globalization
Imports VALRIVIA.Framework.UI.Forms
Imports VALRIVIA.Framework.UI.Forms.Control
Imports VALRIVIA.Framework.UI.Forms.Enumerated
Imports VALRIVIA.Framework.UI.Forms.ElTabelle.v41
Imports VALRIVIA.Framework.UI.Forms.ElTabelle.v41.Events
Imports VALRIVIA.Framework.Util
Imports VALRIVIA.Framework.Collections
Imports VALRIVIA.Framework.Device

Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Table
Imports Midarel.DynaDoctor.Database
Imports Midarel.DynaDoctor.View.Chart

Partial Public NotInheritable Class ReportProjectDialog
	Inherits DynaDoctor.BaseWindow

	Private Sub SetTesterComboBoxItem(selectedID As Integer, baseAccess As SQLiteAccess)

		TesterListComboBox.DataSource = Nothing

		Dim ts As List(Of KeyValuePair(Of String, Tester)) = _
			 New List(Of KeyValuePair(Of String, Tester))
		' The first row has no tester behind it, so choosing it yields Nothing as the selected
		' value.
		ts.Add(New KeyValuePair(Of String, Tester)(Me.MessageManager.GetMessage(2830), Nothing))

		Dim access As TesterAccess = New TesterAccess(baseAccess)
		For Each t As Tester In access.GetCollection
			' The label is the zero-padded four-digit tester ID, a colon, then the company; for
			' example, ID 7 gives "0007:" followed by the company text.
			ts.Add(New KeyValuePair(Of String, Tester)(String.Format("{0:D4}:{1}", t.ID, t.Company), t))
		Next

		Me.TesterListComboBox.DataSource = ts
		Me.TesterListComboBox.DisplayMember = "Key"
		Me.TesterListComboBox.ValueMember = "Value"
		' selectedID is used as a list position, not a tester ID: 0 selects the placeholder, and n
		' selects the nth tester in the order GetCollection returned them.
		Me.TesterListComboBox.SelectedIndex = selectedID

	End Sub

	''' <summary>
	''' Puts message 2839 in front of the postcode, with no separator added between the two.
	''' </summary>
	Private Function SetPostMark(postcode As String) As String
		Return Me.MessageManager.GetMessage(2839) & postcode
	End Function
End Class
