''' <summary>
''' 历史记录窗口
''' </summary>
Public Class HistoryWindow
    Inherits ChildWindow

#Region "属性"
    Public Overrides Property ScrollPosition() As Integer
        Get
            Return MyBase.ScrollPosition
        End Get
        Set(ByVal value As Integer)
            ' 设置窗口位置
            MyBase.ScrollPosition = value

            ' 设置滚动条对应位置
            If Me.Visible Then
                ' The scroll bar is moved only while the window is visible. The scroll bar's
                ' ValueChanged handler in this class writes ScrollPosition back from the scroll
                ' bar's value.
                HistoryHScrollBar.Value = value
            End If
        End Set
    End Property
#End Region

#Region "构造函数"
    ''' <summary>
    ''' 构造函数
    ''' </summary>
    Protected Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region "窗体事件"
    ''' <summary>
    ''' 浏览按钮
    ''' </summary>
    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Try
            Using Dialog As OpenFileDialog = New OpenFileDialog()
                Dialog.Filter = "Dynadoctor Data Files(*.dat)|*.dat"
                ' Seeds the dialog with the path currently in the text box.
                Dialog.FileName = FileTextBox.Text

                If Dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    FileTextBox.Text = Dialog.FileName
                End If
            End Using
        Catch Ex As Exception
            ShowException(Ex)
        End Try
    End Sub

    ''' <summary>
    ''' 打开按钮
    ''' </summary>
    Private Sub OpenButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenButton.Click
        Try
            ' 加载新的历史记录文件
            Parameter.RecordEntity.FileName = FileTextBox.Text
            ' The path from the text box is stored in the record settings before Load runs.
            Recorder.Load()

            ' 设置滚动条对应位置
            HistoryHScrollBar.Value = 0
            ' Positions run from 0 to the last index of ViewBuffer. For example, 120 buffered
            ' records give 0 to 119.
            HistoryHScrollBar.SetMaxSlideValue(Recorder.ViewBuffer.Count - 1)
            HistoryHScrollBar.Enabled = True

            ' The grid window gets the same Analyzer, IndicationCollection, Parameter and Recorder
            ' as this window. They are assigned only when the grid is not already visible.
            Dim Grid As GridWindow = GridWindow.GetInstance()

            ' 显示Grid窗口
            If Not Grid.Visible Then
                Grid.MdiParent = Me.MdiParent
                Grid.Analyzer = Me.Analyzer
                Grid.IndicationCollection = Me.IndicationCollection
                Grid.Parameter = Me.Parameter
                Grid.Recorder = Me.Recorder
                Grid.Show()
            End If

            ' Refreshes the title for the position the scroll bar was just reset to.
            ChangeHistory()
        Catch Ex As Exception
            ShowException(Ex)
        End Try
    End Sub

    ''' <summary>
    ''' HistoryHScrollBar值改变事件
    ''' </summary>
    Private Sub HistoryHScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HistoryHScrollBar.ValueChanged
        Try
            ' Goes through the overridden setter. While the window is visible, that setter assigns
            ' the same value back to the scroll bar.
            ScrollPosition = HistoryHScrollBar.Value
            ChangeHistory()
        Catch Ex As Exception
            ShowException(Ex)
        End Try
    End Sub
#End Region

#Region "公共成员函数"
    ''' <summary>
    ''' 得到历史记录窗口的单件对象，如果不存在则生成一个
    ''' </summary>
    Public Shared Function GetInstance() As HistoryWindow
        ' A disposed form cannot be shown again, so a closed instance is replaced with a new one.
        If _instance Is Nothing OrElse _instance.IsDisposed Then
            _instance = New HistoryWindow()
        End If
        Return _instance
    End Function
#End Region

#Region "保护成员函数"
    ''' <summary>
    ''' 初始化
    ''' </summary>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        ' Removes any " [time]" suffix left from an earlier ChangeHistory call, so the title
        ' starts from its base text.
        Dim Index As Integer = Me.Text.IndexOf("[")

        If Index >= 0 Then
            Me.Text = Me.Text.Substring(0, Index).Trim()
        End If

        ' 初始化历史记录滚动条
        HistoryHScrollBar.Enabled = False

        ' 初始化历史文件名
        FileTextBox.Text = Parameter.RecordEntity.FileName
    End Sub

    ''' <summary>
    ''' 响应历史记录
    ''' </summary>
    Protected Overrides Sub ChangeHistory()
        ' The position is synchronised before the title is rebuilt. For example, "History [old]"
        ' is cut to "History" and then becomes "History [" plus the time for ScrollPosition plus
        ' "]".
        SyncPosition()

        ' 获取窗体Text前缀
        Dim Index As Integer = Me.Text.IndexOf("[")
        Dim Text As String = Me.Text

        If Index >= 0 Then
            Text = Me.Text.Substring(0, Index).Trim()
        End If

        ' 设置窗体Text
        Me.Text = String.Format("{0} [{1}]", Text, GetHistoryTime(ScrollPosition))
    End Sub

#End Region

#Region "私有成员函数"
    ''' <summary>
    ''' The single instance that GetInstance creates and returns.
    ''' </summary>
    Private Shared _instance As HistoryWindow
#End Region
End Class
