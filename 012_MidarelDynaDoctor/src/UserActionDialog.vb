' Shows a choice of three actions, each on a command-link button whose texts come from
' MessageManager. A click stores the chosen UserAction and sets DialogResult, which closes the
' form when it was opened with ShowDialog. The caller then reads UserAction to decide what to do.
' Setting and History return OK, and Return returns Cancel.
Imports System.ComponentModel
Imports VALRIVIA.Framework.UI.Forms.Control

''' -----------------------------------------------------------------------------
''' Project	 : DynaDoctor.Multi.UI
''' Class	 : UserActionDialog
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' ユーザアクションを選択する画面
''' </summary>
''' -----------------------------------------------------------------------------
Public Class UserActionDialog

    Inherits BaseWindow

    ''' <summary>
    ''' ユーザーアクション
    ''' </summary>
    Private _UserAction As UserAction = UserAction.None

    Public Sub New()

        MyBase.New()

        Me.InitializeComponent()

    End Sub

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        ' Each button takes its header and its description from consecutive message IDs, header
        ' first, so a button's two texts stay paired.
        Me.SettingCommandLinkButton.HeaderText = MessageManager.GetMessage(3801)
        Me.SettingCommandLinkButton.DescriptionText = MessageManager.GetMessage(3802)
        Me.HistoryCommandLinkButton.HeaderText = MessageManager.GetMessage(3803)
        Me.HistoryCommandLinkButton.DescriptionText = MessageManager.GetMessage(3804)
        Me.ReturnCommandLinkButton.HeaderText = MessageManager.GetMessage(3805)
        Me.ReturnCommandLinkButton.DescriptionText = MessageManager.GetMessage(3806)
    End Sub

    ''' <summary>
    ''' ユーザーアクション
    ''' </summary>
    <Browsable(False)>
    Public Property UserAction() As UserAction
        Set(ByVal value As UserAction)
            _UserAction = value
        End Set
        Get
            Return _UserAction
        End Get
    End Property

    Private Sub SettingCommandLinkButton_Click(sender As Object, e As EventArgs) Handles SettingCommandLinkButton.Click
        Me.UserAction = UserAction.Setting
        ' On a form shown with ShowDialog, setting DialogResult closes it, and UserAction is
        ' already set when the caller's ShowDialog returns.
        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub HistoryCommandLinkButton_Click(sender As Object, e As EventArgs) Handles HistoryCommandLinkButton.Click
        Me.UserAction = UserAction.History
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub ReturnCommandLinkButton_Click(sender As Object, e As EventArgs) Handles ReturnCommandLinkButton.Click
        Me.UserAction = UserAction.Return
        ' A caller that checks only for OK treats Return like dismissing the dialog, but
        ' UserAction still tells Return apart from the initial None.
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
