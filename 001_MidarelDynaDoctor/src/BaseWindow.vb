' Base form for the application's windows: it loads its caption texts from a localized culture XML
' file, and it can write the current control resources back out to an XML file. As an MDI parent,
' it shows the active child's tool strip inside its own MainToolStrip. Each time a different child
' becomes active, every child's merged items are removed and then only the new active child's
' items are merged in.
Imports VALRIVIA.Framework.Globalization.Localizer
Imports VALRIVIA.Framework.UI.Forms

Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports VALRIVIA.Framework.Serialization
Imports Midarel.DynaDoctor.Common
Imports VALRIVIA.Framework.UI.Forms.Control

Public Class BaseWindow

    Inherits Midarel.DynaDoctor.UI.Forms.Control.BaseWindow

    Public Sub New()
        MyBase.New()

        '- (2009.02.10) MODI BEGIN - 
        InitializeComponent()

    End Sub
    '- (2009.02.10) MODI END > 
#Region " Field: Ribbon "

    Public Property MainToolStrip As ToolStrip

#End Region

   
#Region " Field: Parameter "

    Public Property Parameter As Midarel.DynaDoctor.Entity.Parameter

#End Region

#Region " Method / Function: MDI Controller "

    ''' <summary>
    ''' The unmerge must run before the merge. Otherwise, items from the previously active child
    ''' would stay in the parent's strip next to the new child's items. When no child is active, the
    ''' parent's strip is left with only its own items.
    ''' </summary>
    Protected Overrides Sub OnMdiChildActivate(ByVal e As System.EventArgs)
        MyBase.OnMdiChildActivate(e)

        If MainToolStrip IsNot Nothing Then
            '- 既存のマージを外す。
            For Each frm As Form In Me.MdiChildren
                Dim baseForm = TryCast(frm, Midarel.DynaDoctor.BaseWindow)
                If baseForm IsNot Nothing AndAlso baseForm.MainToolStrip IsNot Nothing Then
                    ToolStripManager.RevertMerge(MainToolStrip, baseForm.MainToolStrip)
                End If
            Next

            '- アクティブフォームの RibbonTool をマージ。
            If Me.ActiveMdiChild IsNot Nothing AndAlso TypeOf Me.ActiveMdiChild Is Midarel.DynaDoctor.BaseWindow Then
                Dim activeForm = TryCast(Me.ActiveMdiChild, Midarel.DynaDoctor.BaseWindow)
                If (activeForm IsNot Nothing) AndAlso (activeForm.MainToolStrip IsNot Nothing) Then
                    ToolStripManager.Merge(activeForm.MainToolStrip, MainToolStrip)
                End If
            End If
        End If

    End Sub

#End Region

    Protected Overrides Sub Initialize()
        MyBase.Initialize()
    End Sub

    Protected Overrides Sub LoadResource()
        ' A null or empty path stops loading with an exception, so the form never opens with
        ' CultureEntity unset. CultureEntity is assigned before MyBase.LoadResource runs.
        Dim cultureFile As String = LocalizeUtil.GetLocalizedPath("culture")
        If (String.IsNullOrEmpty(cultureFile)) Then
            Throw New InvalidOperationException(String.Format("文言ファイルが見つかりませんでした。Language: {0}", Preference.Language))
        End If
        Dim xmlSerializer As New XmlFileSerializer(Of CultureEntity)()
        Me.CultureEntity = xmlSerializer.Deserialize((String.Format(cultureFile)))
        MyBase.LoadResource()
    End Sub


    Public Sub SaveControlResource()

        ' The entity is named by the current culture's two-letter code. For example, a Japanese
        ' culture gives "ja".
        Dim entity As New CultureEntity
        entity.Name = System.Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName

        ' The manager walks ChildControls and writes their resources into entity.ControlResource
        ' when Save is called.
        Dim manager As New VALRIVIA.Framework.UI.Forms.Control.ControlManager(ChildControls)

        manager.Resource = entity.ControlResource
        manager.Save()

        Dim xmlSerializer As New XmlFileSerializer(Of CultureEntity)()
        ' The path is relative, so it resolves against the current working directory. For example,
        ' a form named "ChildWindow" writes "ChildWindow.xml" there.
        xmlSerializer.Serialize(String.Format("{0}.xml", Me.Name), entity)
    End Sub
End Class
