' Shows a transfer history file in a sheet and lets the user open or save history files, in one of
' two modes. Initialize sets up the menus and the sheet, then the title, then ties the window's
' lifetime to its owner form. In Active mode the open and save items are visible, histories pushed
' by UpdateNotifier are appended to the sheet, sorting is off and the title carries an asterisk.
' In any other mode those items are hidden and sorting is allowed. Opening a file shows another
' window of this class in Browse mode, under the same owner.
Imports System.IO
Imports DynaDoctor.Library
Imports DynaDoctor.Library.Multi
Imports DynaDoctor.Multi.UI
Imports VALRIVIA.Framework.UI.Forms
Imports VALRIVIA.Framework.UI.Forms.ElTabelle
Imports Midarel.DynaDoctor.Sheets

Public Class TransferHistoryWindow
    '''<summary>
    '''<see cref="TransferHistoryViewer"/>
    '''</summary>
    Private _viewer As TransferHistoryViewer
    ''' <summary>
    ''' These properties are read during Initialize and must be set before it runs; UpdateNotifier
    ''' is only read in Active mode, where it must not be Nothing.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Property [HistoryFilePath] As String
    <System.ComponentModel.Browsable(False)>
    Property [BrowseMode] As HistoryBrowseMode
    <System.ComponentModel.Browsable(False)>
    Property [UpdateNotifier] As Controller.IUpdateNotifier

    ''' <summary>
    ''' Owner must be non-null by this point, because AddEventHandler subscribes to its FormClosed
    ''' event.
    ''' </summary>
    Protected Overrides Sub Initialize()

        MyBase.Initialize()

        InitializeMenu()
        InitializeSheets()
        UpdateTitle()

        AddEventHandler()
    End Sub

#Region " Event Handler "
    Private Sub FileOpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FileOpenToolStripMenuItem.Click

        OpenFile()

    End Sub

    Private Sub FileSaveAsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FileSaveAsToolStripMenuItem.Click

        SaveFile()

    End Sub

    Private Sub FileCloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FileCloseToolStripMenuItem.Click

        Me.Close()

    End Sub

    Private Sub HelpAboutToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HelpAboutToolStripMenuItem.Click

        Using window As New SplashWindow
            window.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' The toolbar buttons forward to the menu handlers, so both paths run the same code.
    ''' </summary>
    Private Sub OpenToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles OpenToolStripButton.Click

        FileOpenToolStripMenuItem_Click(sender, e)

    End Sub

    Private Sub SaveAsToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveAsToolStripButton.Click

        FileSaveAsToolStripMenuItem_Click(sender, e)

    End Sub

    Private Sub CloseToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles CloseToolStripButton.Click

        FileCloseToolStripMenuItem_Click(sender, e)

    End Sub
#End Region

#Region " Initialize "
    Private Sub InitializeMenu()
        ' This one flag drives both the menu items and the toolbar items, so the two always show
        ' the same set.
        Dim open = BrowseMode = HistoryBrowseMode.Active

        FileOpenToolStripMenuItem.Available = open
        FileToolStripSeparator1.Available = open
        FileSaveAsToolStripMenuItem.Available = open
        FileToolStripSeparator2.Available = open
        HelpToolStripMenuItem.Available = open

        OpenToolStripButton.Available = open
        ToolbarToolStripSeparator1.Available = open
        SaveAsToolStripButton.Available = open
        ToolbarToolStripSeparator2.Available = open
    End Sub

    Private Sub InitializeSheets()
        _viewer = New TransferHistoryViewer(HistorySheet)

        _viewer.SetItem(HistoryFilePath)

        If BrowseMode = HistoryBrowseMode.Active Then
            ' The delegate is kept in a local so that the exact same instance can be removed on
            ' close; otherwise the notifier would keep adding rows to a closed window.
            Dim handler As EventHandler(Of Controller.HistoriesUpdatedEventArgs) =
                Sub(s, e)
                    _viewer.AddHistories(e.Histories)
                End Sub

            AddHandler UpdateNotifier.HistoriesUpdated, handler

            AddHandler FormClosed, Sub(s, e) RemoveHandler UpdateNotifier.HistoriesUpdated, handler
        End If

        HistorySheet.SortEnabled = BrowseMode <> HistoryBrowseMode.Active
    End Sub

    Private Sub UpdateTitle()
        If String.IsNullOrEmpty(HistoryFilePath) Then
            Me.Text = MessageManager.GetMessage(4002)
        Else
            ' For example, a file "a.his" in Active mode gives message 4003 with "a.his*", and in
            ' Browse mode with "a.his".
            Dim nameAlert = If(BrowseMode = HistoryBrowseMode.Active, "*", "")

            Me.Text = MessageManager.GetMessage(4003, Path.GetFileName(HistoryFilePath) & nameAlert)
        End If
    End Sub

    Private Sub AddEventHandler()
        ' Owner is captured in a local so that the handler is removed from the same form it was
        ' added to.
        Dim ownerForm = Owner
        Dim ownerClosed As FormClosedEventHandler = Sub(s, e)
                                                        Me.Close()
                                                    End Sub
        AddHandler ownerForm.FormClosed, ownerClosed

        AddHandler FormClosed, Sub(s, e) RemoveHandler ownerForm.FormClosed, ownerClosed
    End Sub
#End Region

    Private Function OpenFile() As Boolean
        Using dialog As New OpenFileDialog()
            dialog.Filter = MessageManager.GetMessage(4001)

            If dialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Return False
            End If

            ' The new window starts with SavePosition off and is shifted by one caption height
            ' down and right. After Show, it takes this window's SavePosition setting.
            Dim window As New TransferHistoryWindow With {.HistoryFilePath = dialog.FileName, .BrowseMode = HistoryBrowseMode.Browse, .SavePosition = False}
            window.Top = Me.Top + SystemInformation.CaptionHeight
            window.Left = Me.Left + SystemInformation.CaptionHeight
            window.Width = Me.Width
            window.Height = Me.Height
            window.Owner = Me.Owner
            window.Show()

            window.SavePosition = MyBase.SavePosition

            Return True
        End Using
    End Function

    Private Function SaveFile() As Boolean
        Using dialog As New SaveFileDialog()
            dialog.Filter = MessageManager.GetMessage(4001)

            If dialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Return False
            End If

            ' Writes the sheet's current contents to the chosen file. A cancelled dialog returns
            ' False and writes nothing.
            _viewer.SaveFile(dialog.FileName)

            Return True
        End Using
    End Function

End Class
