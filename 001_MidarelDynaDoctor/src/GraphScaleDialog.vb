' Lets the user edit the Y (left axis) and X (bottom axis) minimum and maximum of the first item
' in the current graph setting, through a dialog that GetInstance reuses while it is still alive.
' Initialize sets the X bounds first and only then loads the stored values, so values are clamped
' against the final bounds. Any value change sets _isEdited. OK, and a confirmed close, run Check
' and then Execute. Execute writes the values back, refreshes the graph window if it is showing
' and closes the dialog.
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Expression.Controller
Imports Midarel.DynaDoctor.Controller

Public Class GraphScaleDialog
   Inherits BaseWindow

   ''' <summary>
   ''' Holds the one live dialog. GetInstance replaces it only when it is Nothing or disposed.
   ''' </summary>
   Private Shared _instance As GraphScaleDialog
   ''' <summary>
   ''' Set by every ValueChanged handler, including changes made by code, which is why Initialize
   ''' clears it last.
   ''' </summary>
   Private _isEdited As Boolean = False
   ''' <summary>
   ''' Must be assigned before Initialize runs in record mode, because InitializeScaleRange reads
   ''' its ViewBuffer there.
   ''' </summary>
   Property Recorder As RecordController

#Region "CONSTRUCTOR"
   ''' <summary>
   ''' コンストラクタ
   ''' </summary>
   ''' <remarks></remarks>
   Protected Sub New()
      '初期化
      InitializeComponent()
   End Sub
#End Region

#Region "FORM CONTROLLER"
   ''' <summary>
   ''' フォームクロージング
   ''' </summary>
   ''' <param name="sender">イベント発行元</param>
   ''' <param name="e">イベントデータ</param>
   ''' <remarks></remarks>
   Private Sub GraphScaleDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
      Try
         'データが編集されていない場合スルー
         If Not _isEdited Then Return

         '保存の確認
         Dim result As DialogResult = MessageManager.Show(901, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
         'キャンセル
         If result = Windows.Forms.DialogResult.Cancel Then
            ' Cancel keeps the dialog open and discards nothing.
            e.Cancel = True
            Return
         End If

         '保存
         If result = Windows.Forms.DialogResult.Yes Then
            '入力チェック
            e.Cancel = True
            ' Cancel is set to True before Check, so if Check throws, the form stays open and the
            ' user can correct the values. Cancel goes back to False only after the check passes.
            Check()
            e.Cancel = False
            '確定処理
            Execute()
         End If

      Catch expt As ApplicationException
         ' A validation failure from Check lands here, and the still-true Cancel keeps the dialog
         ' open.
         ShowApplicationException(expt)
      Catch expt As Exception
         ShowException(expt)
      End Try
   End Sub
#End Region

#Region "CONTROL EVENT"
   ''' <summary>
   ''' Yの最小、最大のイベント
   ''' </summary>
   ''' <param name="sender">イベント発行元</param>
   ''' <param name="e">イベントデータ</param>
   ''' <remarks></remarks>
   Private Sub YMinimumNumericUpDown_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles YMinimumNumericUpDown.ValueChanged
      ' The dialog needs no per-field tracking, because any change on any of the four controls
      ' makes the close prompt appear.
      _isEdited = True
   End Sub
   Private Sub YMaximumNumericUpDown_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles YMaximumNumericUpDown.ValueChanged
      _isEdited = True
   End Sub

   ''' <summary>
   ''' Xの最小、最大のイベント
   ''' </summary>
   ''' <param name="sender">イベント発行元</param>
   ''' <param name="e">イベントデータ</param>
   ''' <remarks></remarks>
   Private Sub XMinimumNumericUpDown_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles XMinimumNumericUpDown.ValueChanged
      _isEdited = True
   End Sub
   Private Sub XMaximumNumericUpDown_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles XMaximumNumericUpDown.ValueChanged
      _isEdited = True
   End Sub

   ''' <summary>
   ''' 確定
   ''' </summary>
   ''' <param name="sender">イベント発行元</param>
   ''' <param name="e">イベントデータ</param>
   ''' <remarks></remarks>
   Private Sub OKActionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKActionButton.Click
      ' Check throws before Execute, so nothing is written to the setting when a minimum is not
      ' below its maximum.
      Try
         '入力チェック
         Check()
         '確定処理
         Execute()
      Catch expt As ApplicationException
         ShowApplicationException(expt)
      Catch expt As Exception
         ShowException(expt)
      End Try
   End Sub

   ''' <summary>
   ''' キャンセル
   ''' </summary>
   ''' <param name="sender">イベント発行元</param>
   ''' <param name="e">イベントデータ</param>
   ''' <remarks></remarks>
   Private Sub CancelActionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelActionButton.Click
      Try
         ' Close raises FormClosing, so unsaved edits still get the save prompt on Cancel.
         Me.Close()
      Catch expt As Exception
         ShowException(expt)
      End Try
   End Sub
#End Region

#Region "INSTANCE"
   ''' <summary>
   ''' インスタンス取得
   ''' </summary>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Shared Function GetInstance() As GraphScaleDialog
      '未生成、破棄されている場合
      If _instance Is Nothing OrElse _instance.IsDisposed Then
         ' The constructor is Protected, so this is the only way outside code obtains the dialog.
         _instance = New GraphScaleDialog
      End If

      Return _instance
   End Function
#End Region

#Region "EXECUTER"
   ''' <summary>
   ''' 初期化
   ''' </summary>
   ''' <remarks></remarks>
   Protected Overrides Sub Initialize()
      ' The base initialization runs first. The range and value setup follow in this order because
      ' clamping depends on the bounds set just before it.
      MyBase.Initialize()

      'スケールレンジ初期設定
      InitializeScaleRange()
      'スケール値初期設定
      InitializeScaleValue()

      '未変更状態にする
      _isEdited = False
   End Sub

   ''' <summary>
   ''' スケールレンジ初期設定
   ''' </summary>
   ''' <remarks></remarks>
   Private Sub InitializeScaleRange()
      '波形録音の場合
      If Parameter.RecordEntity.OperatingMode = OperatingMode.Record AndAlso Recorder.ViewBuffer.Count <> 0 Then
         '最大値を決定する
         XMaximumNumericUpDown.Maximum = Recorder.ViewBuffer.Count - 1
         'レンジを決定する(最小=最大-1)  
         XMinimumNumericUpDown.Maximum = XMaximumNumericUpDown.Maximum - 1
         'ラベル更新
         UpdateScaleRange(XMaximumRangeLabel, XMaximumNumericUpDown)
         ' For example, a ViewBuffer of 100 samples gives an X maximum bound of 99 and an X
         ' minimum bound of 98. This leaves room for the minimum to stay below the maximum.
         UpdateScaleRange(XMinimumRangeLabel, XMinimumNumericUpDown)
      End If
   End Sub

   ''' <summary>
   ''' スケールレンジ表示を更新する
   ''' </summary>
   ''' <param name="label"></param>
   ''' <param name="updown"></param>
   ''' <remarks></remarks>
   Private Sub UpdateScaleRange(ByVal label As Label, ByVal updown As NumericUpDown)
      ' Message 903 is formatted with the control's current Minimum and Maximum.
      label.Text = MessageManager.GetMessage(903, updown.Minimum, updown.Maximum)
   End Sub

   ''' <summary>
   ''' スケール値初期設定
   ''' </summary>
   ''' <remarks></remarks>
   Private Sub InitializeScaleValue()
      ' Only Items(0) is shown and edited. Other items in the setting are left as they are.
      Dim item = Parameter.GraphSettingCollection.CurrentSetting.Items(0)
      'Y
      SetSatulateValue(YMinimumNumericUpDown, item.LeftAxis.Minimum)
      SetSatulateValue(YMaximumNumericUpDown, item.LeftAxis.Maximum)
      'X
      SetSatulateValue(XMinimumNumericUpDown, item.BottomAxis.Minimum)
      SetSatulateValue(XMaximumNumericUpDown, item.BottomAxis.Maximum)
   End Sub

   ''' <summary>
   ''' Minimum Maximum の範囲内に飽和させる
   ''' </summary>
   ''' <param name="updown">NumericUpDown</param>
   ''' <param name="value">設定値</param>
   ''' <remarks></remarks>
   Private Sub SetSatulateValue(ByVal updown As NumericUpDown, ByVal value As Decimal)
      ' The stored value is clamped into the control's range before assignment, because
      ' NumericUpDown.Value throws ArgumentOutOfRangeException outside Minimum..Maximum.
      updown.Value = NumberUtils.Saturate(updown.Maximum, updown.Minimum, value)
   End Sub

   ''' <summary>
   ''' 入力チェック
   ''' </summary>
   ''' <remarks></remarks>
   Private Sub Check()
      '軸最大、最小逆転
      If YMinimumNumericUpDown.Value >= YMaximumNumericUpDown.Value Then
         ' Equal values are rejected too, for example minimum 5 and maximum 5. Focus moves to the
         ' maximum control before the throw.
         YMaximumNumericUpDown.Focus()
         Throw New ApplicationException(MessageManager.GetMessage(902))
      End If
      If XMinimumNumericUpDown.Value >= XMaximumNumericUpDown.Value Then
         XMaximumNumericUpDown.Focus()
         Throw New ApplicationException(MessageManager.GetMessage(902))
      End If

   End Sub

   ''' <summary>
   ''' 確定処理
   ''' </summary>
   ''' <remarks></remarks>
   Private Sub Execute()
      ' Reads the same Items(0) that InitializeScaleValue loaded, so the edits return to where
      ' they came from.
      Dim item = Parameter.GraphSettingCollection.CurrentSetting.Items(0)
      'Y軸保存
      item.LeftAxis.Minimum = YMinimumNumericUpDown.Value
      item.LeftAxis.Maximum = YMaximumNumericUpDown.Value
      'X軸保存
      item.BottomAxis.Minimum = XMinimumNumericUpDown.Value
      item.BottomAxis.Maximum = XMaximumNumericUpDown.Value

      'グラフ更新
      Dim window = GraphWindow.GetInstance()
      ' The graph is redrawn only when its window is visible.
      If window.Visible Then
         window.RefreshGraph()
      End If

      '編集状態リセット
      _isEdited = False
      '画面クローズ
      Me.Close()
   End Sub
#End Region

End Class
