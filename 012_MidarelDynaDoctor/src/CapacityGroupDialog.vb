Imports Midarel.DynaDoctor.Sheets

''' <summary>
''' 容量グループ選択画面
''' </summary>
Partial Public NotInheritable Class CapacityGroupDialog

    ''' <summary>容量グループの編集</summary>
    Private _capacityGroupEditor As CapacityGroupEditor

    Public Sub New()
        MyBase.New()

        ' この呼び出しは Windows フォーム デザイナで必要。
        InitializeComponent()

    End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        ' The groups of the selected outdoor unit are listed and the current group is checked.
        _capacityGroupEditor = New CapacityGroupEditor(Me.CapacityGroupSheet, Me.Parameter)
        _capacityGroupEditor.Load()

        Me.OkActionButton.Enabled = _capacityGroupEditor.GroupIsSelected
        SetOwnerCenterPosition()
    End Sub

    Private Sub CapacityGroupSheet_CellSelectedIndexChanged(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelleSheet.CellNotifyEventArgs) Handles CapacityGroupSheet.CellSelectedIndexChanged
        Try
            ' One group at a time: the clicked group is checked and every other one cleared.
            _capacityGroupEditor.OnRadioButtonClicked(e.Position)
            Me.OkActionButton.Enabled = _capacityGroupEditor.GroupIsSelected
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub OkActionButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OkActionButton.Click
        Try
            ' The chosen group is written to Parameter.SystemUnit.Group.
            _capacityGroupEditor.Save()

            ' Set only after Save succeeds; on an error the dialog stays open.
            DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

End Class
