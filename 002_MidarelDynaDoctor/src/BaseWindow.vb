''' <summary>
''' MDI parent form that keeps menu and tool strip merging in step with the active child and can
''' write its controls' resources to an XML file. On each child activation, it reverts the menu
''' merge of an active ChildWindow that is not mergeable. Then, when MainToolStrip is set, it
''' reverts every ChildWindow tool strip and merges back only the active child's, if mergeable, so
''' at most one child's tools show at once. SaveControlResource tags a culture entity with the
''' current two-letter language, saves ChildControls into it and writes it to the form Name plus
''' ".xml", such as "MainWindow.xml" tagged "ja".
''' </summary>
Public Class BaseWindow
	Inherits Midarel.DynaDoctor.UI.Forms.Control.BaseWindow

	Private _mainToolStrip As ToolStrip

	Private _parameter As Entity.Parameter

	Public Sub New()
		InitializeComponent()
	End Sub

	Public Property MainToolStrip() As ToolStrip
		Get
			Return Me._mainToolStrip
		End Get
		Set(ByVal value As ToolStrip)
			Me._mainToolStrip = value
		End Set
	End Property

	Public Property Parameter() As Entity.Parameter
		Get
			Return Me._parameter
		End Get
		Set(ByVal value As Midarel.DynaDoctor.Entity.Parameter)
			Me._parameter = value
		End Set
	End Property

	Protected Overrides Sub OnMdiChildActivate(ByVal e As System.EventArgs)
		MyBase.OnMdiChildActivate(e)
		Call UpdateMenuStrip()
		Call UpdateToolStrip()

	End Sub

	Protected Overrides Sub Initialize()
		MyBase.Initialize()
	End Sub

	Private Sub UpdateMenuStrip()
		If TypeOf Me.ActiveMdiChild Is ChildWindow Then
			Dim child As ChildWindow = DirectCast(Me.ActiveMdiChild, ChildWindow)

			If child.MainMenuStrip IsNot Nothing AndAlso Not child.IsMergeable Then
				ToolStripManager.RevertMerge(Me.MainMenuStrip, child.MainMenuStrip)
			End If
		End If
	End Sub

	Private Sub UpdateToolStrip()
		If Me.MainToolStrip IsNot Nothing Then

			For Each window As Form In Me.MdiChildren
				If TypeOf window Is ChildWindow Then
					Dim child As ChildWindow = DirectCast(window, ChildWindow)

					If child.MainToolStrip IsNot Nothing Then
						ToolStripManager.RevertMerge(Me.MainToolStrip, child.MainToolStrip)
					End If
				End If
			Next

			If TypeOf Me.ActiveMdiChild Is ChildWindow Then
				Dim child As ChildWindow = DirectCast(Me.ActiveMdiChild, ChildWindow)

				If child.MainToolStrip IsNot Nothing AndAlso child.IsMergeable Then
					ToolStripManager.Merge(child.MainToolStrip, Me.MainToolStrip)
				End If
			End If
		End If
	End Sub

	Public Sub SaveControlResource()
		Dim cultureEntity As New VALRIVIA.Framework.Globalization.Localizer.CultureEntity
		cultureEntity.Name = System.Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName()
		Dim manager As New VALRIVIA.Framework.UI.Forms.Control.ControlManager(Me.ChildControls)
		manager.Resource = cultureEntity.ControlResource
		Call manager.Save()
		Dim serializer As New VALRIVIA.Framework.Serialization.XmlFileSerializer(Of VALRIVIA.Framework.Globalization.Localizer.CultureEntity)
		Call serializer.Serialize(String.Format("{0}.xml", Me.Name), cultureEntity)
	End Sub
End Class
