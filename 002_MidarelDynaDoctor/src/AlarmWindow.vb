''' <summary>
''' Form built on the DynaDoctor base window; its Initialize override only runs the base class
''' initialization.
''' </summary>
Public Class AlarmWindow
	Inherits Midarel.DynaDoctor.BaseWindow

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

	Private Sub btnOK_Click_(sender As System.Object, e As System.EventArgs)
	End Sub

	Private Sub btnCance_Click(sender As System.Object, e As System.EventArgs)
	End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()

    End Sub
End Class
