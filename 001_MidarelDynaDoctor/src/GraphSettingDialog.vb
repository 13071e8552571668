' Lets the user choose which indication items are plotted as graph series and how often the graph
' refreshes, through one shared dialog window. Initialize reads the indication file of the current
' connected equipment, gives each sheet row its own combo editor of graph-visible items, then
' selects the stored series and interval. Execute writes the rows back into the first item of the
' current graph setting, stores the interval, refreshes a visible graph window and closes. Series
' travel as "name%%%No%%%section" strings, so the combo values built in SetItem must match what
' Execute parses.
Imports System.IO
Imports VALRIVIA.Framework.UI.Forms.Control
Imports VALRIVIA.Framework.Util
Imports GrapeCity.Win.ElTabelleSheet
Imports GrapeCity.Win.ElTabelleSheet.Editors
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Common.Util

Public Class GraphSettingDialog
  Inherits BaseWindow

#Region "フィールド"
  ''' <summary>
  ''' Shared so that GetInstance hands back the same window until it is disposed.
  ''' </summary>
  Private Shared _instance As GraphSettingDialog
  ''' <summary>
  ''' Set by any sheet edit and cleared after Initialize and Execute; closing prompts only while it
  ''' is true.
  ''' </summary>
  Private _isEdited As Boolean = False
  Private _indicationCollection As IndicationCollection
#End Region

#Region "プロパティ"
#End Region

#Region "コンストラクタ"
  Protected Sub New()
    ' この呼び出しは、Windows フォーム デザイナで必要です。
    InitializeComponent()

    ' InitializeComponent() 呼び出しの後で初期化を追加します。
  End Sub
#End Region

#Region "メソッド"
#Region "Protectedメソッド"

#End Region

#Region "Privateメソッド"
  ''' <summary>
  ''' Yes saves through Execute, Cancel keeps the form open, and No closes without saving.
  ''' </summary>
  Private Sub GraphSettingDialog_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    Try
      If Not _isEdited Then
        Exit Sub
      End If

      Dim result As DialogResult

      ' メッセージ表示
      result = MessageManager.Show(1001, _
                                   MessageBoxButtons.YesNoCancel, _
                                   MessageBoxIcon.Question)

      '結果判定
      Select Case result
        Case DialogResult.Yes
          Execute()
        Case DialogResult.Cancel
          e.Cancel = True
      End Select
    Catch ex As ApplicationException
      ShowApplicationException(ex)
    Catch ex As Exception
      ShowException(ex)
    End Try
  End Sub

  Private Sub SeriesSheet_ValueChanged(sender As Object, e As ValueChangedEventArgs) Handles SeriesSheet.ValueChanged
    _isEdited = True
  End Sub

  Private Sub OKActionButton_Click(sender As Object, e As EventArgs) Handles OKActionButton.Click
    Try
      Execute()
    Catch ex As Exception
      ShowException(ex)
    End Try
  End Sub

  Private Sub CancelActionButton_Click(sender As Object, e As EventArgs) Handles CancelActionButton.Click
    Try
      Close()
    Catch ex As Exception
      ShowException(ex)
    End Try
  End Sub
#End Region

#Region "Publicメソッド"
  Public Shared Function GetInstance() As GraphSettingDialog
    ' Closing disposes the form, so the next request builds a fresh one.
    If _instance Is Nothing OrElse _instance.IsDisposed Then
      _instance = New GraphSettingDialog()
    End If
    Return _instance
  End Function

  Protected Overrides Sub Initialize()
    MyBase.Initialize()

    '設定情報読込
    Dim unitEntity As SystemUnitEntity = Parameter.SystemUnitEntity
    Dim eq As ConnectableEquipmentEntity = CType(Parameter.EquipmentCollection.GetEquipment(unitEntity.Type, unitEntity.No), ConnectableEquipmentEntity)
    Dim indicationPath As String

    indicationPath = Path.Combine(AppUtils.GetAppPath(), eq.Indication)
    indicationPath = LocalizeUtil.ConvertToLocalizePath(indicationPath)

    Dim indicationManager As New IndicationManager
    _indicationCollection = indicationManager.Read(indicationPath, True)

    '項目設定
    SetItem()
    ' Only the first item of the current setting is read here and written in Execute.
    Dim graphSettingItem As GraphSettingItem = Parameter.GraphSettingCollection.CurrentSetting.Items(0)

    For i As Integer = 0 To graphSettingItem.Series.Count - 1
      Dim item As SeriesSetting = graphSettingItem.Series(i)
      ' A negative No marks an empty row; it is stored as a number, which Execute sees as a
      ' non-string and saves as an empty series with No -1.
      If item.No >= 0 Then
        ' SetItem has already filled each row's editor, and this string must equal one of its
        ' combo values for the row to show it.
        SeriesSheet.SetValue(0, i, String.Format("{0}%%%{1}%%%{2}", item.Name, item.No, item.Section))
      Else
        SeriesSheet.SetValue(0, i, item.No)
      End If
    Next

    '間隔
    IntervalComboBox.SelectedValue = Convert.ToInt32(Parameter.GraphInterval / 1000)

    ' Reset after loading so the values just set do not count as user edits.
    _isEdited = False
  End Sub

  Private Sub Execute()
    '選択項目設定
    Dim item As GraphSettingItem = Parameter.GraphSettingCollection.CurrentSetting.Items(0)
    ' Rebuilt from every row in order, so the row index becomes the series index.
    item.Series.Clear()

    For i As Integer = 0 To SeriesSheet.MaxRows - 1
      Dim v As Object = SeriesSheet.GetValue(0, i)
      If TypeOf v Is String Then
        Dim s As String = CStr(v)
        ' Splits a "name%%%No%%%section" value back into parts. Empty parts are kept, so a
        ' value with an empty name or section still adds its series.
        Dim args() As String = s.Split(New String() {"%%%"}, StringSplitOptions.None)
        ' A value that does not split into exactly three parts adds no series; a non-numeric
        ' middle part makes Convert.ToInt32 throw.
        If args.Length = 3 Then
          item.Series.Add(New SeriesSetting(args(0), Convert.ToInt32(args(1)), args(2)))
        End If
      Else
        item.Series.Add(New SeriesSetting(String.Empty, -1))
      End If
    Next

    '間隔
    Parameter.GraphInterval = Convert.ToInt32(IntervalComboBox.SelectedValue) * 1000

    'グラフ画面再生成
    Dim graphWin As GraphWindow = GraphWindow.GetInstance()
    ' A hidden graph window is left as it is.
    If graphWin.Visible Then graphWin.RefreshGraph()

    _isEdited = False

    Close()
  End Sub

  Private Sub SetItem()
    For i As Integer = 0 To SeriesSheet.MaxRows - 1
      SetItem(i)
    Next
  End Sub

  Private Sub SetItem(row As Integer)
    ' Each row gets its own copy of the column editor, so the items added below do not pile up on
    ' the shared column editor.
    Dim editor As SuperiorComboEditor = CType(CloneEditor(SeriesSheet.Columns(0)), SuperiorComboEditor)

    '現在の接続機器、観測方式
    Dim items As New List(Of ComboItem)()
    For Each entity As IndicationEntity In _indicationCollection
      For Each item As IndicationItem In entity.Items
        If GetItemVisibility(item) Then
          Dim c As New ComboItem
          c.Content = item.Name
          c.Value = String.Format("{0}%%%{1}%%%{2}", item.Name, item.No, entity.Section)
          items.Add(c)
        End If
      Next
    Next
    editor.Items.AddRange(items.ToArray())

    '設定
    SeriesSheet(0, row).Editor = editor
    ' Defaults the row to the first item; Initialize then overwrites it with the stored series.
    If editor.Items.Count > 0 Then SeriesSheet.SetValue(0, row, editor.Items(0).Value)
  End Sub

  Private Function CloneEditor(column As Column) As GridEditor
    Dim ret As GridEditor
    ' Looks for a non-public instance Clone and invokes it when found, otherwise falls back to the
    ' public Clone.
    Dim ci As System.Reflection.MethodInfo = column.Editor.GetType().GetMethod("Clone", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    If ci Is Nothing Then
      'Cloneメソッドが定義されていないもの(SuperiorComboEditorなど
      ret = CType(column.Editor.Clone(), GridEditor)
    Else
      'Cloneメソッドが定義されているもの(ComboBoxEditorなど
      ret = CType(ci.Invoke(column.Editor, Nothing), GridEditor)
    End If

    Return ret
  End Function

  Private Function GetItemVisibility(item As IndicationItem) As Boolean
    ' The Graph bit must be set in Group, whatever other bits it holds, and the item must be
    ' visible under the record's hidden mode.
    Return (item.Group And IndicationGroup.Graph) = IndicationGroup.Graph AndAlso item.Visible(Parameter.RecordEntity.HiddenMode)
  End Function
#End Region
#End Region

End Class
