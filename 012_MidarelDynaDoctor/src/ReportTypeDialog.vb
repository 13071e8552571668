' Lets the user pick an outdoor model and writes that choice to the parameter's system unit. The
' list is filled in Initialize, and pressing OK commits the selection.
Imports Midarel.DynaDoctor.Entity

Partial Public NotInheritable Class ReportTypeDialog

	Public Sub New()
		MyBase.New()

		' この呼び出しは Windows フォーム デザイナで必要。
		InitializeComponent()

	End Sub

	Private Sub OkActionButton_Click(sender As Object, e As EventArgs) Handles OkActionButton.Click
		Try
			SetValues()

			' This line is reached only if SetValues succeeds; setting DialogResult closes a modal
			' dialog. On an exception, the dialog stays open and the error is shown.
			DialogResult = Windows.Forms.DialogResult.OK

		Catch ex As Exception
			ShowException(ex)
		End Try
	End Sub

	Protected Overrides Sub Initialize()

		MyBase.Initialize()

		Dim equipments As List(Of AbstractEquipment) = _
				Parameter.GetConnectableEquipments(EquipmentType.Outdoor).ToList
		Me.ModelComboBox.DataSource = equipments
		Me.ModelComboBox.DisplayMember = "Name"

	End Sub

	Private Sub SetValues()

		' With no ValueMember set, SelectedValue returns the bound AbstractEquipment itself.
		Dim equipment As AbstractEquipment = _
				DirectCast(Me.ModelComboBox.SelectedValue, AbstractEquipment)
		Parameter.SystemUnit.No = equipment.No
		Parameter.SystemUnit.Type = equipment.Type

		Parameter.SystemUnit.Use = True

		Parameter.UpdateSelectedUnit()
	End Sub

End Class
