' Base form whose subclasses put startup work in Initialize, run on load except in the designer,
' and use helpers that trace exceptions and show them in boxes titled with the form's text.
Imports VALRIVIA.Framework.Common.ExceptionService
Imports Midarel.DynaDoctor.Common

Namespace UI.Forms.Control

	Public Class BaseWindow
		Inherits VALRIVIA.Framework.UI.Forms.Control.BasicForm

		Public Sub New()
		End Sub

		Protected Overrides Sub OnLoad(ByVal e As EventArgs)
			MyBase.OnLoad(e)

			If DesignMode = True Then
				Return
			End If

			Initialize()
		End Sub

		Protected Overridable Sub Initialize()
		End Sub

		Protected Sub ShowApplicationException(ByVal ex As Exception)
			' Common Error Message
			Dim message As String = If(ex IsNot Nothing, ex.Message, MessageManager.GetMessage(1))

			' With no exception, the text is message 1 from MessageManager.
			MessageBox.Show(Me, message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.[Exclamation])
		End Sub

		Protected Sub ShowException(ByVal ex As Exception)
			' Tracing comes first, even for a disposed form; the box appears only for a live form
			' and a non-null exception.
			Tracer.Write(ex)

			If IsDisposed = True Then
				Return
			End If

			If ex Is Nothing Then
				Return
			End If

			MessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.[Error])
		End Sub

		Protected Sub TraceWrite(ByVal ex As Exception)
			Tracer.Write(ex)
		End Sub

		Protected Sub TraceAggregateException(ByVal ex As AggregateException)
			Tracer.TraceAggregateException(ex)
		End Sub
	End Class
End Namespace
