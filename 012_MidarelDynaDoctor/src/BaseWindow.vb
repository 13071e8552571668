' Base MDI parent window that keeps its menu and tool strips in step with the active child window,
' and builds file-extension lists and dialog filter strings from the Parameter entity and
' localized messages. Each child activation updates the menu strip first, then the tool strip. For
' the tool strip, every child's merge is undone before the active child's strip is merged in.
' LoadResource reads the culture file before the base loader runs. Parameter must be assigned
' before any extension or filter helper is called, since each one dereferences it.
Imports VALRIVIA.Framework.Common.Configuration
Imports VALRIVIA.Framework.Common.Utility
Imports VALRIVIA.Framework.Globalization
Imports VALRIVIA.Framework.Globalization.Localizer
Imports VALRIVIA.Framework.Presentation.Controls
Imports VALRIVIA.Framework.Serialization
Imports Midarel.DynaDoctor.Common.Util

Public Class BaseWindow
    Inherits DynaDoctor.UI.Forms.Control.BaseWindow

    Public Property MainToolStrip() As System.Windows.Forms.ToolStrip

    Public Property Parameter As Entity.Parameter

    Protected Overrides Sub OnMdiChildActivate(e As EventArgs)
        MyBase.OnMdiChildActivate(e)

        Me.UpdateMenuStrip()
        Me.UpdateToolStrip()
    End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()
    End Sub

    Private Sub UpdateMenuStrip()
        If TypeOf Me.ActiveMdiChild Is ChildWindow Then

            Dim form As ChildWindow = DirectCast(Me.ActiveMdiChild, ChildWindow)
            If Not form.MainMenuStrip Is Nothing Then
                ' A child marked non-mergeable has its menu strip unmerged from the parent's menu
                ' strip; this method never merges a menu strip in.
                If Not form.Mergeable Then
                    ToolStripManager.RevertMerge(Me.MainMenuStrip, form.MainMenuStrip)
                End If
            End If
        End If
    End Sub

    Private Sub UpdateToolStrip()
        ' Nothing happens when no parent tool strip has been assigned.
        If Not MainToolStrip Is Nothing Then
            ' Reverting every child first leaves at most one child's items merged, so switching
            ' children does not stack items from earlier ones.
            For Each form As System.Windows.Forms.Form In Me.MdiChildren
                If TypeOf form Is ChildWindow Then
                    Dim child As ChildWindow = DirectCast(form, ChildWindow)
                    If Not child.MainToolStrip Is Nothing Then
                        ToolStripManager.RevertMerge(Me.MainToolStrip, child.MainToolStrip)
                    End If
                End If
            Next

            If TypeOf Me.ActiveMdiChild Is ChildWindow Then
                Dim form As ChildWindow = DirectCast(Me.ActiveMdiChild, ChildWindow)
                If Not form.MainToolStrip Is Nothing Then
                    If form.Mergeable Then
                        ToolStripManager.Merge(form.MainToolStrip, Me.MainToolStrip)
                    End If
                End If
            End If
        End If
    End Sub

    Protected Function GetCombinatableExtensions() As IEnumerable(Of String)
        ' Copying into a new List lets the combined-file entry be added without touching the
        ' sequence that Parameter returns.
        Dim extensions As New List(Of String)(Me.Parameter.GetRecordableExtensions())

        '複合ファイル
        Dim complexName As String = Me.MessageManager.GetMessage(3)
        ' A null or empty message 3 is skipped, so no blank entry is added.
        If Not String.IsNullOrEmpty(complexName) Then
            extensions.Add(complexName)
        End If

        Return extensions
    End Function

    Protected Function GetReferenceableExtensions() As IEnumerable(Of String)
        Dim extensions As New List(Of String)(Me.Parameter.GetReferableExtensions())

        '複合ファイル
        Dim complexName As String = Me.MessageManager.GetMessage(3)
        If Not String.IsNullOrEmpty(complexName) Then
            extensions.Add(complexName)
        End If

        Return extensions
    End Function

    Protected Function GetFileFilter() As String
        ' Message 4 is a format string whose {0} receives the recordable filter extensions. The
        ' next two helpers share message 5 but pass different extension sets.
        Return String.Format(Me.MessageManager.GetMessage(4), Me.Parameter.GetRecordableFilterExtensions())
    End Function

    Protected Function GetCombinatableFileFilter() As String
        Return String.Format(Me.MessageManager.GetMessage(5), Me.Parameter.GetRecordableFilterExtensions())
    End Function

    Protected Function GetCompatibleFileFilter() As String
        Return String.Format(Me.MessageManager.GetMessage(5), Me.Parameter.GetReferableFilterExtensions())
    End Function

    Protected Sub SetOwnerCenterPosition()
        If Not Me.Owner Is Nothing Then

            ' Using / gives a Double that CType rounds to an Integer. For example, owner Top 100,
            ' owner Height 600 and own Height 200 give 100 + (300 - 100) = 300.
            Me.Top = CType(Me.Owner.Top + (Me.Owner.Height / 2 - Me.Height / 2), Integer)
            Me.Left = CType(Me.Owner.Left + (Me.Owner.Width / 2 - Me.Width / 2), Integer)
        End If

    End Sub

    Protected Overrides Sub LoadResource()
        Dim fullFilePath As String = LocalizeUtil.GetLocalizedPath("culture")
        ' A missing localized culture file stops loading, and the exception names the current
        ' language.
        If String.IsNullOrEmpty(fullFilePath) Then
            Throw New InvalidOperationException(String.Format("文言ファイルが見つかりませんでした。Language: {0}", Preference.Language))
        End If

        Dim serialize As New XmlFileSerializer(Of CultureEntity)()
        Me.CultureEntity = serialize.Deserialize(String.Format(fullFilePath))

        ' CultureEntity is already assigned when the base loader runs.
        MyBase.LoadResource()
    End Sub

End Class
