Imports Midarel.DynaDoctor.Activation

''' <summary>APPウィンドウ</summary>
Public Class SplashWindow

#Region " フィールド "
  ''' <summary>
  ''' Taken from the activation dialog in CheckActivation, then reused by the link dialog and by
  ''' UpdateActivation.
  ''' </summary>
  Private controller As Midarel.DynaDoctor.Activation.ActivationController
  ''' <summary>
  ''' A negative value disables the link; zero makes the OK button return Cancel.
  ''' </summary>
  Private remainDays As Integer
#End Region

#Region " コンストラクタ "
  ''' <summary>コンストラクタ</summary>
  Public Sub New()
    MyBase.New()

    'この呼び出しは、Windows フォーム デザイナで必要です。
    InitializeComponent()

    'InitializeComponent() 呼び出しの後で初期化を追加します。

  End Sub
#End Region

#Region " その他 "
  ''' <summary>初期化</summary>
  Protected Overrides Sub Initialize()
    MyBase.Initialize()

    If Me.Owner IsNot Nothing Then
      ' Centers over the owner: with the owner at X 100 and width 800, and this form 400 wide, X
      ' is 100 + 400 \ 2 = 300.
      Me.Location = New System.Drawing.Point((Me.Owner.Location.X + (Me.Owner.Width - Me.Width) \ 2), _
                                              (Me.Owner.Location.Y + (Me.Owner.Height - Me.Height) \ 2))
    End If

    ' _IsAbout backs IsAbout, which defaults to True, so the welcome title applies only when a
    ' caller clears it.
    If (Me._IsAbout = False) Then
      Me.Text = WelcomeLabel.Text
    End If
    VersionLabel.Text = String.Format("Ver. {0}", VALRIVIA.Framework.Util.AppUtils.GetEntryAssembly.GetName.Version)
    CopyrightLabel.Text = VALRIVIA.Framework.Util.AppUtils.GetAssemblyCopyrightAttribute.Copyright
    Call CheckActivation()
  End Sub

  Private Sub CheckActivation()
      Using activationDlg As New ActivationDialog()
          remainDays = activationDlg.GetRemainDays()
          controller = activationDlg.Controller
      End Using
      ChangeActivationControl(remainDays)
  End Sub

  Private Sub ChangeActivationControl(ByVal remainDays As Integer)
      ' A negative count disables the link, which is why the link handler passes -1 after a
      ' successful activation.
      If remainDays < 0 Then
          ActivationLinkLabel.Text = MessageManager.GetMessage(9008)
          ActivationLinkLabel.Enabled = False
      Else
          ActivationLinkLabel.Text = String.Format(MessageManager.GetMessage(9009), remainDays)
      End If
  End Sub

  Private Sub UpdateActivation()
      controller.Update()
  End Sub

#End Region

#Region "方法"

  Public Property IsAbout As Boolean = True

  <ComponentModel.Browsable(False)> _
    Public Property CanRollChange As Boolean

  <ComponentModel.Browsable(False)> _
    Public Property PasswordTriggerRange As New Rectangle(456, 76, 66, 20)

#End Region
#Region "ハンドラ"
  Private Sub SplashWindow_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
      Try
          Call UpdateActivation()
      Catch ex As Exception
          Call ShowException(ex)
      End Try
  End Sub

  Private Sub SplashWindow_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
    Try
      If Me.CanRollChange = False Then Exit Sub

      If TypeOf e Is System.Windows.Forms.MouseEventArgs Then
        Dim me_ As System.Windows.Forms.MouseEventArgs = DirectCast(e, System.Windows.Forms.MouseEventArgs)
        ' A 1x1 rectangle at the click point intersects only if the point lies inside the range;
        ' the default range covers X 456–521 and Y 76–95, so (460, 80) matches.
        If Me.PasswordTriggerRange.IntersectsWith(New Rectangle(me_.Location.X, me_.Location.Y, 1, 1)) Then
          Using dlg As New PasswordDialog
            If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
              Parameter.RecordEntity.HiddenMode = True
            End If
          End Using
          ' The window closes after any click in the range, whatever the password dialog returned.
          Me.Close()
        End If
      End If
    Catch ex As System.Exception
      Call ShowException(ex)
    End Try
  End Sub

  Private Sub OkActionButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkActionButton.Click
    Try
      Me.Close()
      ' Zero days gives Cancel; any other count, including a negative one, gives OK.
      Me.DialogResult = If(remainDays = 0, System.Windows.Forms.DialogResult.Cancel, System.Windows.Forms.DialogResult.OK)
    Catch ex As Exception
      Call ShowException(ex)
    End Try
  End Sub

  Private Sub ActivationLinkLabel_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ActivationLinkLabel.LinkClicked
      Try
          Using activationDlg As New ActivationDialog()
              activationDlg.Controller = controller
              If activationDlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                  ChangeActivationControl(-1)
              End If
          End Using
      Catch ex As Exception
          Call ShowException(ex)
      End Try
  End Sub

#End Region

End Class
