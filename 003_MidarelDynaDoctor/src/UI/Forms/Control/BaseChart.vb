' Extends the TeeChart chart with batched updates and an after-paint event. BeginUpdate turns off
' automatic repaint and puts every series into update mode; EndUpdate undoes both in reverse order
' and then refreshes once, so callers pair them around bulk data changes. Repaint switches and the
' refresh run on the control's own thread.
Namespace UI.Forms.Control

	<System.ComponentModel.LicenseProvider(GetType(System.ComponentModel.LicenseProvider))> _
	Public Class BaseChart
		Inherits Steema.TeeChart.TChart

		Public Event AfterPaint As EventHandler

		Public Event ResizeEnd As EventHandler

		''' <summary>
		''' データの描画を止めます
		''' </summary>
		Public Sub BeginUpdate()
			' 再描画無効
			SetRepaint(False)
			' データセットの再計算とブロック
			For Each serie As Steema.TeeChart.Styles.Series In Me.Series
				serie.BeginUpdate()
			Next
		End Sub

		''' <summary>
		''' データの描画を再開します
		''' </summary>
		Public Sub EndUpdate()
			' 再計算とブロック解除
			For Each serie As Steema.TeeChart.Styles.Series In Me.Series
				serie.EndUpdate()
			Next
			' 再描画を有効化
			SetRepaint(True)
			If Me.InvokeRequired = True Then
				Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf Refresh))
			Else
				Refresh()
			End If
		End Sub

		''' <summary>
		''' データクリア
		''' </summary>
		Public Sub DataClear()
			For Each serie As Steema.TeeChart.Styles.Series In Me.Series
				serie.Clear()
			Next
		End Sub


		Private Sub SetRepaint(ByVal repaint As Boolean)
			If Me.InvokeRequired Then
				' Re-enters this method on the control's thread, where InvokeRequired is false and
				' the property is set.
				Me.Invoke(New System.Action(Of Boolean)(AddressOf SetRepaint), repaint)
			Else
				Me.AutoRepaint = repaint
			End If
		End Sub


		Protected Overrides Sub OnPaint(pe As PaintEventArgs)
			' Base drawing finishes before AfterPaint fires, so handlers see the completed chart.
			MyBase.OnPaint(pe)
			OnAfterPaint(pe)
		End Sub

		Protected Overridable Sub OnAfterPaint(e As EventArgs)
			RaiseEvent AfterPaint(Me, e)
		End Sub

		Protected Overrides Sub OnResize(e As EventArgs)
			MyBase.OnResize(e)
		End Sub

		Protected Overridable Sub OnResizeEnd(e As EventArgs)
			RaiseEvent ResizeEnd(Me, e)
		End Sub

	End Class

End Namespace
