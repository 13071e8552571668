' Validates the dialog's tabs, saves the report with its client, tester and version records to
' SQLite, backs up the template and test file, builds print data, loads a recording in the
' background and captures display images. Each check moves the user to the bad tab or cell before
' raising an ApplicationException with a formatted message. Register runs every write on one
' connection and one transaction, committing only after all of them return. The version name is
' read from a cell of the report template, and it also names the template backup. Captured images
' are cached in _displayImportEditor, so preview, print and import share them.
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Report
Imports Midarel.DynaDoctor.Database
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Manager.Report
Imports Midarel.DynaDoctor.Sheets
Imports Midarel.DynaDoctor.Table
Imports Midarel.DynaDoctor.Table.DataSet
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Common.Util
Imports VALRIVIA.Framework.Dao.SQLite
Imports VALRIVIA.Framework.Util.AppUtils
Imports GrapeCity.Win.ElTabelleSheet

Partial Public NotInheritable Class ReportProjectDialog
    Inherits BaseWindow

#Region "チェック入力"

    ''' <summary>
    ''' 室外入力をチェックする。
    ''' </summary>
    Private Sub CheckInputOutdoor()
        ' _outdoorResultEditor.Check reports a bad cell through InputException, which carries the
        ' sheet, the cell and the item name. Any other exception passes through unchanged.
        Try
            _outdoorResultEditor.Check()
        Catch ex As InputException
            Dim inputSheet = CType(ex.Sheet, Sheet)
            ' Puts the sheet's active cell on the failing cell and switches to the outdoor tab, so
            ' the user lands on the value to correct before the message is shown.
            inputSheet.ActivePosition = New Position(ex.ColumnIndex, ex.RowIndex)
            MainTabControl.SelectedTab = OutdoorTabPage
            Throw New ApplicationException(GetErrorMessage(2834, OutdoorTabPage.Text, ex.Item))
        End Try
    End Sub

    ''' <summary>
    ''' 室内入力をチェックする。
    ''' </summary>
    Private Sub CheckInputIndoor()
        ' Only emptiness is checked here; any non-empty text passes, whatever it contains.
        If String.IsNullOrEmpty(QuantityTextBox.Text) Then
            MainTabControl.SelectedTab = IndoorTabPage
            QuantityTextBox.Focus()
            Throw New ApplicationException(GetErrorMessage(2831, IndoorTabPage.Text, QuantityLabel.Text))
        End If
    End Sub

    ''' <summary>
    ''' 表示・保存入力をチェックする。
    ''' </summary>
    Private Sub CheckInputDisplay()
        ' Same pattern as the outdoor check, but for the display editor and the display tab.
        Try
            _displayImportEditor.Check()
        Catch ex As InputException
            Dim inputSheet = CType(ex.Sheet, Sheet)
            inputSheet.ActivePosition = New Position(ex.ColumnIndex, ex.RowIndex)
            MainTabControl.SelectedTab = DisplayTabPage
            Throw New ApplicationException(GetErrorMessage(2837, DisplayTabPage.Text, ex.Item))
        End Try
    End Sub
#End Region

#Region "登録処理"

    ''' <summary>
    ''' データを登録する
    ''' </summary>
    Private Sub Register()
        ' All writes share this connection and transaction. If any step throws, control leaves the
        ' Using blocks before Commit, so the transaction is never committed.
        ' CreateVersionInformation reads the template file and check sheet before anything is
        ' written. SaveReport works on _dataSet just before RegisterReport writes that same data
        ' set.
        Using access As New SQLiteAccess()
            Using trn As New DbTransaction(access.BeginTransaction())
                RegisterVersion(access, trn, CreateVersionInformation())
                RegisterCompany(access, trn)
                SaveReport(_dataSet)
                RegisterReport(access, trn, _dataSet)
                trn.Commit()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' 印刷データを登録する
    ''' </summary>
    Private Sub RegisterForPrint()
        ' The print path records only the version row, not the client, tester or report.
        Using access As New SQLiteAccess()
            Using trn As New DbTransaction(access.BeginTransaction())
                RegisterVersion(access, trn, CreateVersionInformation())
                trn.Commit()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Any failure from DataSetAccess.Register is traced and replaced by a generic
    ''' ApplicationException, so the original detail exists only in the trace output.
    ''' </summary>
    Private Sub RegisterReport(ByVal baseAccess As SQLiteAccess, ByVal trn As DbTransaction, ByVal targetDataSet As ReportDataSet)

        Try
            Dim access As New DataSetAccess(baseAccess)
            access.Register(trn, targetDataSet)
        Catch e As Exception
            TraceWrite(e)
            Throw New ApplicationException(MessageManager.GetMessage(2803))
        End Try
    End Sub

    ''' <summary>
    ''' バージョン情報を登録する。
    ''' </summary>
    Private Sub RegisterVersion(ByVal baseAccess As SQLiteAccess, ByVal trn As DbTransaction, ByVal versionInfo As Table.Version)
        ' Wraps failures the same way as RegisterReport, with its own message number.
        Try
            Dim access As New VersionAccess(baseAccess)
            access.Regist(trn, versionInfo)
        Catch ex As Exception
            TraceWrite(ex)
            Throw New ApplicationException(MessageManager.GetMessage(2806))
        End Try
    End Sub

    ''' <summary>
    ''' Client is written before tester, both inside the caller's transaction. No exception wrapping
    ''' happens here, so their database errors reach Register unchanged.
    ''' </summary>
    Private Sub RegisterCompany(ByVal baseAccess As SQLiteAccess, ByVal trn As DbTransaction)
        RegisterClient(baseAccess, trn)
        RegisterTester(baseAccess, trn)
    End Sub

    Private Sub RegisterClient(ByVal baseAccess As SQLiteAccess, ByVal trn As DbTransaction)
        ' A saved client picked in the combo box is updated in place with the form text and
        ' registered again. The placeholder row at index 0 has a Nothing value and fails the
        ' TypeOf test, so a new Client is built instead.
        Dim clientData As Client = Nothing
        If TypeOf ClientListComboBox.SelectedValue Is Client Then
            clientData = CType(ClientListComboBox.SelectedValue, Client)
        Else
            clientData = New Client()
        End If
        SetClientInputData(clientData)
        Dim access As New ClientAccess(baseAccess)
        access.Regist(trn, clientData)
    End Sub

    ''' <summary>
    ''' Mirrors RegisterClient for the tester combo box and fields.
    ''' </summary>
    Private Sub RegisterTester(ByVal baseAccess As SQLiteAccess, ByVal trn As DbTransaction)
        Dim testerData As Tester = Nothing
        If TypeOf TesterListComboBox.SelectedValue Is Tester Then
            testerData = CType(TesterListComboBox.SelectedValue, Tester)
        Else
            testerData = New Tester()
        End If
        SetTesterInputData(testerData)
        Dim access As New TesterAccess(baseAccess)
        access.Regist(trn, testerData)
    End Sub

#End Region

#Region "バージョン"

    ''' <summary>
    ''' バージョン情報を作成する
    ''' </summary>
    Private Function CreateVersionInformation() As Table.Version
        ' The version name comes from a cell of the report template through GetCurrentVersion.
        ' Updated stores the template file's last write time as DateTime.ToBinary, so it can be
        ' rebuilt with DateTime.FromBinary.
        Dim systemUnit = Parameter.SystemUnit
        Dim equipment = Parameter.GetConnectedEquipment()
        Dim versionName = GetCurrentVersion()
        ' The timestamp uses the localized template path, while the backup name below is built
        ' from the unlocalized equipment.Report name.
        Dim path = LocalizeUtil.ConvertToLocalizePath(IO.Path.Combine(GetAppPath(), equipment.Report))
        Dim info As New IO.FileInfo(path)
        Dim backupTemplate = IO.Path.Combine(AppUtils.GetAppDocumentPath(), IO.Path.GetFileNameWithoutExtension(equipment.Report))
        ' Same naming as CreateBackupTemplate: for a Report of "Forms\Sheet.xlsx" and version
        ' "2.1", the result is "Sheet_2.1.xlsx" in the app document folder. Only that file name is
        ' stored in BackupFile.
        backupTemplate = String.Format("{0}_{1}{2}", backupTemplate, versionName, IO.Path.GetExtension(equipment.Report))
        Return New Table.Version With
        {
            .SystemType = systemUnit.No,
            .Name = versionName,
            .BackupFile = IO.Path.GetFileName(backupTemplate),
            .Updated = info.LastWriteTime.ToBinary()
        }
    End Function

    ''' <summary>
    ''' The template is copied first. If that copy fails, the test file is not copied, and either
    ''' failure becomes a single generic ApplicationException.
    ''' </summary>
    Private Sub CreateBackupFile()
        Try
            CreateBackupTemplate()
            CreateBackupTestFile(FileNameTextBox.Text)
        Catch ex As Exception
            TraceWrite(ex)
            Throw New ApplicationException(MessageManager.GetMessage(2805))
        End Try
    End Sub

    ''' <summary>
    ''' テンプレートをバックアップする。
    ''' </summary>
    Private Sub CreateBackupTemplate()
        Dim equipment = Parameter.GetConnectedEquipment()
        Dim templatePath = LocalizeUtil.ConvertToLocalizePath(IO.Path.Combine(GetAppPath(), equipment.Report))
        Dim backupTemplate = IO.Path.Combine(AppUtils.GetAppDocumentPath(), IO.Path.GetFileNameWithoutExtension(equipment.Report))
        backupTemplate = String.Format("{0}_{1}{2}", backupTemplate, GetCurrentVersion(), IO.Path.GetExtension(equipment.Report))
        ' Overwrite is allowed, so backing up again under the same version name replaces the
        ' earlier copy.
        IO.File.Copy(templatePath, backupTemplate, True)
    End Sub

    ''' <summary>
    ''' テスト記録をバックアップする
    ''' </summary>
    ''' <param name="source">テスト記録パス</param>
    Private Sub CreateBackupTestFile(ByVal source As String)
        ' The backup folder sits under the app document folder, named by the "Backup" app setting,
        ' and is created when missing.
        Dim backupFolder = IO.Path.Combine(AppUtils.GetAppDocumentPath(), GetAppSetting("Backup"))
        If Not IO.Directory.Exists(backupFolder) Then IO.Directory.CreateDirectory(backupFolder)
        Dim dest = IO.Path.Combine(backupFolder, IO.Path.GetFileName(source))
        ' When the test file already sits at the backup location, there is nothing to copy.
        ' File.Copy would throw if source and destination were the same file.
        If source = dest Then Return
        ' The warning offers only an OK button, so it cannot cancel. The copy below always goes
        ' ahead and overwrites.
        If IO.File.Exists(dest) Then
            MessageBox.Show(
                String.Format(MessageManager.GetMessage(2821), backupFolder),
                Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        IO.File.Copy(source, dest, True)
    End Sub
#End Region

#Region "印刷処理"
    Private Function CreatePrintData() As PrintData
        ' Printing works on _dataSet.Clone(), so SaveReport and TrimReport act on the clone and
        ' not on the data set that Register writes.
        Dim printDataSet = _dataSet.Clone()
        SaveReport(printDataSet)
        TrimReport(printDataSet)

        ' Client and tester are built fresh from the form text rather than from the combo
        ' selections, so unsaved edits appear in print. Post codes go through SetPostMark only
        ' when non-empty.
        Dim clientData As New Table.Client()
        SetClientInputData(clientData)
        If clientData.PostCode <> "" Then
            clientData.PostCode = SetPostMark(clientData.PostCode)
        End If

        Dim testerData As New Table.Tester()
        SetTesterInputData(testerData)
        If testerData.PostCode <> "" Then
            testerData.PostCode = SetPostMark(testerData.PostCode)
        End If

        Dim printContent As New PrintData(printDataSet, clientData, testerData)
        ' One pass per display-sheet row, with the row index as the image key. Rows with no
        ' capture are skipped. GetImportImage may open an ImportWindow to render an image that is
        ' cached but not yet drawn.
        For i As Integer = 0 To DisplaySheet.MaxRows - 1
            Dim importImage = GetImportImage(i)
            If importImage IsNot Nothing Then
                printContent.AddImage(i, importImage)
            End If
        Next

        Return printContent
    End Function

#End Region

#Region "呼び出し"

    ''' <summary>
    ''' 伝票番号を変更する
    ''' </summary>
    ''' <param name="no">変更する番号</param>
    Private Sub ChangeReportNo(ByVal no As Integer, ByVal targetDataSet As ReportDataSet)
        ' The data set is always renumbered, but the text box changes only for a non-zero number.
        ' For example, 7 is shown as "0007", and numbers above 9999 show all their digits.
        targetDataSet.ChangeReportNo(no)
        If no <> 0 Then
            ReportNoTextBox.Text = String.Format("{0:D4}", no)
        End If
    End Sub
#End Region


#Region "記録のみ"
    ''' <summary>
    ''' 記録を呼び出す
    ''' </summary>
    Private Sub OpenFile()
        ' The WaitDialog is given BeginLoadFile to run. While it is shown, the recorder's
        ' ProcessStateChanged events are forwarded to it. The handler is removed once ShowDialog
        ' returns, so the recorder stops referring to the dialog before it is disposed.
        Using dlg As New WaitDialog(AddressOf BeginLoadFile)
            AddHandler _recorder.ProcessStateChanged, AddressOf dlg.ProcessStateChanged
            dlg.Message = MessageManager.GetMessage(214)
            dlg.ShowDialog(Me)
            RemoveHandler _recorder.ProcessStateChanged, AddressOf dlg.ProcessStateChanged
        End Using
    End Sub

    ''' <summary>
    ''' 記録の読み込み処理を別スレッドで行う
    ''' </summary>
    Private Sub BeginLoadFile()
        ' Delegate BeginInvoke runs LoadFile on a thread-pool thread and returns at once. The
        ' delegate is passed as the async state so EndLoadFile can call EndInvoke on it.
        Dim d As New MethodInvoker(AddressOf LoadFile)
        d.BeginInvoke(AddressOf EndLoadFile, d)
    End Sub

    ''' <summary>
    ''' 別スレッドの読み込み結果を受け取り、失敗をUIスレッドで表示する
    ''' </summary>
    Private Sub EndLoadFile(ByVal result As IAsyncResult)
        Try
            ' EndInvoke rethrows any exception raised in LoadFile. This callback runs on the
            ' worker thread, so showing the error is posted to the UI thread with the form's
            ' BeginInvoke.
            CType(result.AsyncState, MethodInvoker).EndInvoke(result)
        Catch ex As Exception
            BeginInvoke(New MethodInvoker(Sub() ShowException(ex)))
        End Try
    End Sub

    ''' <summary>
    ''' 記録の読み込みを行う
    ''' </summary>
    Private Sub LoadFile()
        ' Runs on the worker thread. Both setters below marshal themselves to the UI thread.
        _recorder.Load()
        SetUnitCount()
        SetGraphItemValue()
    End Sub

    ''' <summary>
    ''' 台数を設定する
    ''' </summary>
    Private Sub SetUnitCount()
        ' Invoke is synchronous, so the worker waits until the counts are shown before it moves on
        ' to SetGraphItemValue.
        If InvokeRequired Then
            Invoke(New MethodInvoker(AddressOf SetUnitCount))
            Return
        End If

        ' The presenter combines the current parameters, recorder, analyzer and unit status to
        ' work out the outdoor combination and the indoor unit count.
        Dim presenter As New ReportProjectPresenter(Parameter, _recorder, _analyzer, _unitStatus)

        Me.CombinationComboBox.SelectedValue = presenter.GetOutdoorCount()
        Me.QuantityTextBox.Text = presenter.GetIndoorCount().ToString()
    End Sub

    ''' <summary>
    ''' 推奨設定の評価値を加味してグラフの項目情報を設定する
    ''' </summary>
    Private Sub SetGraphItemValue()
        If InvokeRequired Then
            Invoke(New MethodInvoker(AddressOf SetGraphItemValue))
            Return
        End If

        ' The four sheet groups are handled in a fixed order. After SetValue fills each group,
        ' every hidden row has column 0 forced to False, overriding whatever SetValue put there.
        For Each sheets As TableGridSheets In New TableGridSheets() {_headerSheets, _follower1Sheets, _follower2Sheets, _follower3Sheets}
            sheets.SetValue()
            For row As Integer = 0 To sheets.BaseSheets.MaxRows - 1
                If sheets.BaseSheets.Rows(row).Hidden Then
                    sheets.BaseSheets.SetValue(0, row, False)
                End If
            Next
        Next
    End Sub

#End Region

#Region "輸入表示"

    ''' <summary>
    ''' 取込を行う表示がある記録を持っているかをチェックする。
    ''' </summary>
    Private Sub CheckImport(ByVal rowIndex As Integer)
        ' The row index is cast directly to DisplayTypes, so display rows must follow the enum
        ' order. Only graph displays need at least one graph item; other types always pass.
        Dim displayType = CType(rowIndex, DisplayTypes)
        Select Case displayType
            Case DisplayTypes.GraphList, DisplayTypes.GraphSingle
                If GetGraphSetting().Items.Count = 0 Then
                    Throw New ApplicationException(MessageManager.GetMessage(2812))
                End If
        End Select
    End Sub

    ''' <summary>
    ''' 表示欄を取込む
    ''' </summary>
    ''' <param name="rowIndex">行インデックス</param>
    Private Sub ImportDisplay(ByVal rowIndex As Integer)
        Dim displayType = CType(rowIndex, DisplayTypes)
        ' The cached scroll position, if any, reopens the window where the last capture was taken.
        ' On OK, the cache gets the new position and image and the row's result is set to True.
        ' Cancel leaves both untouched.
        Using dlg As New ImportWindow()
            dlg.Parameter = Parameter
            dlg.Recorder = _recorder
            dlg.DisplayType = displayType
            Dim cache = _displayImportEditor.GetCache(displayType)
            If cache IsNot Nothing Then
                dlg.ScrollPosition = cache.DataIndex
            End If
            dlg.GraphSetting = GetGraphSetting()
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                _displayImportEditor.AddCache(displayType, dlg.ScrollPosition, dlg.RetrieveImage)
                _displayImportEditor.SetResult(CInt(displayType), True)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' 表示のプレビューを行うことが出来るかをチェックする。
    ''' </summary>
    Private Sub CheckPreview(ByVal rowIndex As Integer)
        ' Preview is allowed only after the row has been captured at least once.
        Dim displayType = CType(rowIndex, DisplayTypes)
        Dim cache = _displayImportEditor.GetCache(displayType)
        If cache Is Nothing Then
            Throw New ApplicationException(MessageManager.GetMessage(2813))
        End If
    End Sub

    ''' <summary>
    ''' プレビュー
    ''' </summary>
    ''' <param name="rowIndex">行インデックス</param>
    Private Sub PreviewDisplay(ByVal rowIndex As Integer)
        ' GetImportImage renders and caches the image if only the position was cached.
        Me.PreviewPictureBox.BackgroundImage = GetImportImage(rowIndex)
    End Sub

    ''' <summary>
    ''' 現在の記録に設定されているグラフ設定を取得する
    ''' </summary>
    ''' <returns>グラフ設定を返す</returns>
    Private Function GetGraphSetting() As GraphSettingEntity
        ' Each graph item's cell Tag holds an IndicationItem, and each of its links, read as a
        ' section, becomes one GraphSettingItem. The item count is therefore the total number of
        ' links, which is zero when _graphItems is empty.
        Dim setting As New GraphSettingEntity()
        Dim items As New IndicationCollection()
        For Each item As GraphItemEntity In _graphItems
            Dim indication = CType(item.Sheet(item.Position.Column, item.Position.Row).Tag, IndicationItem)
            For Each link In indication.Links
                setting.Items.Add(CreateGraphItem(link))
            Next
        Next

        Return setting
    End Function

    ''' <summary>
    ''' Uses only the first item of the section's entity, so that entity must have at least one
    ''' item.
    ''' </summary>
    Private Function GetGraphSetting(ByVal section As String) As GraphSettingEntity
        Dim setting As New GraphSettingEntity()
        Dim items As New IndicationCollection()
        Dim indication = _indicationCollection.GetEntityBySection(section).Items(0)
        For Each link In indication.Links
            setting.Items.Add(CreateGraphItem(link))
        Next

        Return setting
    End Function

    ''' <summary>
    ''' sectionからグラフ作成に必要なIndicationItemを取得する
    ''' </summary>
    Private Function CreateGraphItem(ByVal section As String) As GraphSettingItem
        ' Items titled "Hidden" (in any letter case) that have an Animation become hidden
        ' indications, and all others become series. The left axis range comes from series without
        ' a custom axis whose minimum and maximum differ. Each later such series overwrites the
        ' earlier one, so the last one wins. If none qualifies, the axis stays manual with its
        ' default range.
        Dim indicationEntity = _indicationCollection.GetEntityBySection(section)
        Dim item As New GraphSettingItem(indicationEntity.Name)
        item.LeftAxis.AutoMatic = False
        For Each v In indicationEntity.Items
            If v.Title.Equals("Hidden", StringComparison.OrdinalIgnoreCase) AndAlso Not String.IsNullOrEmpty(v.Animation) Then
                item.HiddenIndications.Add(v)
            Else
                If Not v.SeriesAppearance.UseCustomAxis AndAlso v.SeriesAppearance.Minimum <> v.SeriesAppearance.Maximum Then
                    item.LeftAxis.Minimum = v.SeriesAppearance.Minimum
                    item.LeftAxis.Maximum = v.SeriesAppearance.Maximum
                    item.LeftAxis.DivideCount = v.SeriesAppearance.DefaultDivide
                End If
                item.Series.Add(New SeriesSetting(v.Name, v.No, indicationEntity.Section))
            End If
        Next

        ' The bottom axis covers every index of the recorder's view buffer. For example, 600
        ' samples give 0 to 599 in 10 divisions.
        item.BottomAxis.AutoMatic = False
        item.BottomAxis.Minimum = 0
        item.BottomAxis.Maximum = _recorder.ViewBuffer.Count - 1
        item.BottomAxis.ValidMinimum = 0
        item.BottomAxis.ValidMaximum = _recorder.ViewBuffer.Count - 1
        item.BottomAxis.DateTimeFormat = "%m"
        item.BottomAxis.DateTimeStep = DateTimeSteps.ExactTime
        item.BottomAxis.DivideCount = 10

        Return item
    End Function

    ''' <summary>
    ''' 取り込まれている画像を取得する
    ''' </summary>
    ''' <param name="rowIndex">行インデックス</param>
    ''' <returns>画像</returns>
    Private Function GetImportImage(ByVal rowIndex As Integer) As Image
        ' Images are rendered lazily. When a cache entry exists without an image, an ImportWindow
        ' in CreateMode draws it at the cached scroll position. The result is stored back, so
        ' later calls reuse it.
        Dim displayType = CType(rowIndex, DisplayTypes)
        Dim cache = _displayImportEditor.GetCache(displayType)
        If cache Is Nothing Then Return Nothing
        If cache.Image Is Nothing Then
            Cursor.Current = Cursors.WaitCursor
            Using graphWindow As New ImportWindow()
                graphWindow.Parameter = Parameter
                graphWindow.Recorder = _recorder
                graphWindow.DisplayType = displayType
                graphWindow.GraphSetting = GetGraphSetting()
                graphWindow.ScrollPosition = cache.DataIndex
                graphWindow.CreateMode = True
                graphWindow.ShowDialog()
                cache.Image = graphWindow.RetrieveImage
            End Using
            Cursor.Current = Cursors.Default
        End If

        Return cache.Image
    End Function
#End Region

#Region "共通処理"

    ''' <summary>
    ''' The message template receives the tab caption as {0} and the item name as {1}.
    ''' </summary>
    Private Function GetErrorMessage(ByVal messageId As Integer, ByVal tabName As String, ByVal itemName As String) As String
        Return String.Format(MessageManager.GetMessage(messageId), tabName, itemName)
    End Function

    ''' <summary>
    ''' Returns an empty string when no equipment is connected. Version 0 and a stored version name
    ''' equal to the current one both use the live template. Any other version maps to the backup
    ''' named "&lt;template&gt;_&lt;version&gt;&lt;ext&gt;" in the document folder, matching
    ''' CreateBackupTemplate.
    ''' </summary>
    Private Function GetReportTemplatePath(ByVal versionNo As Integer) As String
        Dim equipment = Parameter.GetConnectedEquipment()
        If equipment Is Nothing Then
            Return String.Empty
        ElseIf versionNo = 0 Then
            Return LocalizeUtil.ConvertToLocalizePath(IO.Path.Combine(GetAppPath(), equipment.Report))
        Else
            Dim use = GetUseVersion(versionNo)
            Dim current = GetCurrentVersion()
            If use = current Then
                Return LocalizeUtil.ConvertToLocalizePath(IO.Path.Combine(GetAppPath(), equipment.Report))
            Else
                Dim template = LocalizeUtil.ConvertToLocalizePath(IO.Path.Combine(GetAppPath(), equipment.Report))
                Dim backupTemplate = IO.Path.Combine(AppUtils.GetAppDocumentPath(), IO.Path.GetFileNameWithoutExtension(equipment.Report))
                Return String.Format("{0}_{1}{2}", backupTemplate, use, IO.Path.GetExtension(equipment.Report))
            End If
        End If
    End Function

    Private Function GetUseVersion(ByVal no As Integer) As String
        Using baseAccess As New SQLiteAccess()
            ' Looks up the version name by number for the current system unit, opening and closing
            ' its own connection.
            Return (New VersionAccess(baseAccess)).GetVesionName(no, Parameter.SystemUnit.No)
        End Using
    End Function

    ''' <summary>
    ''' In the check sheet's "OutdoorResult" entity, the first item with Type "Version" and Name
    ''' "Name" gives a column and row. The template text at that cell, on the sheet named after the
    ''' entity, is the version. With no such item the result is empty. Integer.Parse throws on
    ''' non-numeric positions. The template is loaded on every call.
    ''' </summary>
    Private Function GetCurrentVersion() As String
        Dim equipment = Parameter.GetConnectedEquipment()
        Dim path = LocalizeUtil.ConvertToLocalizePath(IO.Path.Combine(GetAppPath(), equipment.CheckSheet))
        Dim sheetManager As New CheckSheetManager()
        Dim checkSheet = sheetManager.Read(path).GetEntity("OutdoorResult")
        For Each itm As CheckItemEntity In checkSheet.Items
            If itm.Type = "Version" AndAlso itm.Name = "Name" Then
                Dim reportPath = LocalizeUtil.ConvertToLocalizePath(IO.Path.Combine(GetAppPath(), equipment.Report))
                Dim rptManager = New ReportFileManager(ExcelManagerFactory.Create())
                rptManager.Load(reportPath)
                Return rptManager.GetText(checkSheet.Name, Integer.Parse(itm.SourcePosition.Column), Integer.Parse(itm.SourcePosition.Row))
            End If
        Next

        Return String.Empty
    End Function

#End Region

#Region "ComboBoxアイテム"

    Private Sub SetClientInputData(ByVal clientData As Client)
        ' The ID comes from the selected index. The placeholder (0) or no selection (-1) is
        ' replaced by the item count. For example, with the placeholder plus three clients, the
        ' count is 4, so the ID is 4.
        clientData.ID = ClientListComboBox.SelectedIndex
        If clientData.ID <= 0 Then
            clientData.ID = ClientListComboBox.Items.Count
        End If
        clientData.Company = ClientCompanyTextBox.Text
        clientData.Section = ClientSectionTextBox.Text
        clientData.ContactName = ClientPersonTextBox.Text
        clientData.MailAddress = ClientMailTextBox.Text
        clientData.TelephoneNo = ClientTelephoneTextBox.Text
        clientData.PostCode = ClientPostCodeTextBox.Text
        clientData.Address1 = ClientAddress1TextBox.Text
        clientData.Address2 = ClientAddress2TextBox.Text
    End Sub

    ''' <summary>
    ''' Mirrors SetClientInputData for the tester fields, which also include a fax number.
    ''' </summary>
    Private Sub SetTesterInputData(ByVal testerData As Table.Tester)
        testerData.ID = TesterListComboBox.SelectedIndex
        If testerData.ID <= 0 Then
            testerData.ID = TesterListComboBox.Items.Count
        End If
        testerData.Company = TesterCompanyTextBox.Text
        testerData.Section = TesterSectionTextBox.Text
        testerData.ContactName = TesterNameTextBox.Text
        testerData.MailAddress = TesterMailTextBox.Text
        testerData.TelephoneNo = TesterTelephoneTextBox.Text
        testerData.FacsimileNo = TesterFacsimileTextBox.Text
        testerData.PostCode = TesterPostCodeTextBox.Text
        testerData.Address1 = TesterAddress1TextBox.Text
        testerData.Address2 = TesterAddress2TextBox.Text
    End Sub

    ''' <summary>
    ''' ComboBoxアイテムをセットする。
    ''' </summary>
    Private Sub SetComboBoxItem()
        ' Refreshes the client list, then the tester list, each keeping its current selection.
        SetClientComboBoxItem()
        SetTesterComboBoxItem()
    End Sub

    ''' <summary>
    ''' 得意先ComboBoxアイテムをセットする。
    ''' </summary>
    Private Sub SetClientComboBoxItem()
        Dim selectedID As Integer = 0
        ' Keeps the selected client's ID across the rebuild. The placeholder or no selection gives
        ' 0.
        If TypeOf ClientListComboBox.SelectedValue Is Client Then selectedID = CType(ClientListComboBox.SelectedValue, Client).ID
        SetClientComboBoxItem(selectedID)
    End Sub

    ''' <summary>
    ''' 得意先ComboBoxアイテムをセットする。
    ''' </summary>
    Private Sub SetClientComboBoxItem(ByVal selectedID As Integer)
        ' Opens its own connection. The overload that takes one lets callers reuse a connection.
        Using baseAccess As New SQLiteAccess()
            SetClientComboBoxItem(selectedID, baseAccess)
        End Using
    End Sub

    ''' <summary>
    ''' 得意先ComboBoxアイテムをセットする。
    ''' </summary>
    Private Sub SetClientComboBoxItem(ByVal selectedID As Integer, ByVal baseAccess As SQLiteAccess)
        ' Clearing DataSource first resets the binding before the list is rebuilt. Index 0 is a
        ' placeholder with a Nothing value, which the TypeOf checks elsewhere read as "new entry".
        ' Other rows read like "0012:Company". selectedID is then used directly as the list index.
        ClientListComboBox.DataSource = Nothing
        Dim source As New List(Of KeyValuePair(Of String, Client))
        source.Add(New KeyValuePair(Of String, Client)(MessageManager.GetMessage(2829), Nothing))
        Dim access As New ClientAccess(baseAccess)
        For Each clientItem As Client In access.GetCollection()
            source.Add(New KeyValuePair(Of String, Client)(String.Format("{0:D4}:{1}", clientItem.ID, clientItem.Company), clientItem))
        Next
        ClientListComboBox.DataSource = source
        ClientListComboBox.DisplayMember = "Key"
        ClientListComboBox.ValueMember = "Value"
        ClientListComboBox.SelectedIndex = selectedID
    End Sub

    ''' <summary>
    ''' 試験者ComboBoxアイテムをセットする。
    ''' </summary>
    Private Sub SetTesterComboBoxItem()
        ' Same as the client version, for the tester combo box.
        Dim selectedID As Integer = 0
        If TypeOf TesterListComboBox.SelectedValue Is Table.Tester Then selectedID = CType(TesterListComboBox.SelectedValue, Table.Tester).ID
        SetTesterComboBoxItem(selectedID)
    End Sub

    ''' <summary>
    ''' 試験者ComboBoxアイテムをセットする。
    ''' </summary>
    Private Sub SetTesterComboBoxItem(ByVal selectedID As Integer)
        ' Opens a connection for the overload that takes the ID and a connection, and disposes it
        ' when that returns.
        Using baseAccess As New SQLiteAccess()
            SetTesterComboBoxItem(selectedID, baseAccess)
        End Using
    End Sub
#End Region

End Class
