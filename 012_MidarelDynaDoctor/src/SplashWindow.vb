Option Strict On
Option Explicit On

Imports VALRIVIA.Framework.UI.Forms
Imports VALRIVIA.Framework.Util

Imports Midarel.DynaDoctor.Common.Config


''' <summary>スプラッシュウィンドウのクラスです。</summary>
Partial Public NotInheritable Class SplashWindow
    Inherits BaseWindow

#Region " オブジェクト変数 "
    ''' <summary>
    ''' When False, Initialize copies WelcomeLabel's text into the window caption.
    ''' </summary>
    Private _isAbout As Boolean = True      ' バージョン情報画面かどうか
    ''' <summary>
    ''' Gate for the double-click handler: while False, every double click is ignored.
    ''' </summary>
    Private _canRollChange As Boolean = False

    ''' <summary>
    ''' Form client coordinates, tested before the QA range, so the hidden range wins any overlap;
    ''' e.g. a click at (340,45) lies in X 338..393, Y 40..59 and maps to Hidden.
    ''' </summary>
    Private _HiddenModeTriggerRange As New Rectangle(338, 40, 56, 20)
    ''' <summary>
    ''' Covers X 62..68, Y 40..47 in form client coordinates.
    ''' </summary>
    Private _QAModeTriggerRange As New Rectangle(62, 40, 7, 8)
#End Region

#Region " コンストラクタ "
    ''' <summary>コンストラクタです。</summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
#End Region

#Region " オブジェクト プロパティ "
    Public Property IsAbout() As Boolean
        Get
            Return _isAbout
        End Get
        Set(ByVal value As Boolean)
            _isAbout = value
        End Set
    End Property

    Public Property CanRollChange() As Boolean
        Get
            Return _canRollChange
        End Get
        Set(ByVal value As Boolean)
            _canRollChange = value
        End Set
    End Property

    ''' <summary>Hidden mode への変更を受け付ける範囲を設定します。この範囲を double click する事により、 hidden mode に変更されます。 </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Property HiddenModeTriggerRange() As Rectangle
        Get
            Return _HiddenModeTriggerRange
        End Get
        Set(ByVal value As Rectangle)
            _HiddenModeTriggerRange = value
        End Set
    End Property
    ''' <summary>QA mode への変更を受け付ける範囲を設定します。この範囲を double click する事により、 QA mode に変更されます。 </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Property QAModeTriggerRange() As Rectangle
        Get
            Return _QAModeTriggerRange
        End Get
        Set(ByVal value As Rectangle)
            _QAModeTriggerRange = value
        End Set
    End Property
#End Region

    ''' <summary>Splash 領域を double cilck された時の処理を行います。</summary>
    Private Sub SplashWindow_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DoubleClick
        Try
            If _canRollChange = False Then Return
            ' Only mouse double clicks carry a location, so other event arguments are ignored.
            If TypeOf e Is MouseEventArgs = False Then
                Return
            End If
            Dim mouseEvent As MouseEventArgs = DirectCast(e, MouseEventArgs)
            Dim requiredPermisson = GetRequiredPermmision(mouseEvent.Location)
            ' When the flag is already held, the handler returns here and the window stays open.
            If Parameter.Permission.HasFlag(requiredPermisson) = True Then
                Return
            End If

            Using dialog As New PasswordDialog
                dialog.Permission = requiredPermisson
                If dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' The OR keeps previously granted flags and adds the new one.
                    Parameter.Permission = Parameter.Permission Or requiredPermisson
                End If
            End Using

            ' Runs whether the password was accepted or cancelled, so an attempt always ends the
            ' splash.
            Me.Close()
        Catch ex As Exception
            ' Failures from the dialog or the permission update are shown instead of escaping the
            ' event handler.
            ShowException(ex)
        End Try
    End Sub

    Private Sub TitleLabel_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TitleLabel.DoubleClick
        Dim mouseEvent As MouseEventArgs = TryCast(e, Windows.Forms.MouseEventArgs)
        If mouseEvent Is Nothing = False Then
            ' Label coordinates go through screen coordinates into form client coordinates, so
            ' clicks on the label are tested against the same rectangles as clicks on the form.
            Dim location As Point = Me.PointToClient(TitleLabel.PointToScreen(mouseEvent.Location))
            SplashWindow_DoubleClick(sender, New MouseEventArgs(mouseEvent.Button, mouseEvent.Clicks, location.X, location.Y, mouseEvent.Delta))
        End If
    End Sub

    ''' <summary>OKボタンが押されたときに呼ばれます。</summary>
    Private Sub OkActionButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkActionButton.Click
        Try
            ' Setting DialogResult closes the window when it is shown modally.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>フォームが初期化されたときに処理を行います。</summary>
    ''' <remarks>フォームロード後でキャプチャ取得後に行う初期化処理を記述します。</remarks>
    Protected Overrides Sub Initialize()
        'process for form initialize
        MyBase.Initialize()
        ' 親フォームが存在するときの位置設定.
        If Not Me.Owner Is Nothing Then
            ' Integer division centres the window; e.g. an owner at X 100 with width 800 and a
            ' splash width of 400 gives X 100 + 200 = 300.
            Me.Location = New Point( _
                                 Me.Owner.Location.X + ((Me.Owner.Width - Me.Width) \ 2), _
                                 Me.Owner.Location.Y + ((Me.Owner.Height - Me.Height) \ 2) _
                                )
        End If
        'Get Version Information

        If _isAbout = False Then
            Me.Text = WelcomeLabel.Text
        End If

        TitleLabel.Text = Common.Util.AppUtils.GetProductName
        VersionLabel.Text = String.Format("Ver. {0}", AppUtils.GetEntryAssembly.GetName.Version)
        CopyrightLabel.Text = AppUtils.GetAssemblyCopyrightAttribute.Copyright

    End Sub

#Region " Private Method "
    Private Function GetRequiredPermmision(ByVal clickedPoint As Point) As Permissions
        Dim requiredPermisson As Permissions
        ' A 1x1 rectangle stands for the point, so IntersectsWith acts as a point-in-rectangle
        ' test.
        Dim clickedArea As New Rectangle(clickedPoint.X, clickedPoint.Y, 1, 1)
        If _HiddenModeTriggerRange.IntersectsWith(clickedArea) = True Then
            requiredPermisson = Permissions.Hidden
        ElseIf _QAModeTriggerRange.IntersectsWith(clickedArea) = True Then
            requiredPermisson = Permissions.Engineering
            'Engineering 相当の permission.
        Else
            requiredPermisson = Permissions.None ' No needed.
        End If
        Return requiredPermisson
    End Function

#End Region

#Region " Protected Method "
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

#End Region


End Class
