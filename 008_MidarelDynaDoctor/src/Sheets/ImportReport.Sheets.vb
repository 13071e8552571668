' Shows transfer history records in the sheet through a BindingList bound as its DataSource.
' SetItem reads records from a history file and replaces the list, AddHistories appends to it, and
' SaveFile writes the list back. SetItem must run first, because AddHistories and SaveFile both
' use the list it creates. Each file operation builds a TransferHistoryManager on the localized
' "Csv" folder path.
Imports Midarel.DynaDoctor.Common
Imports Midarel.DynaDoctor.Common.ErrorHandling
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Extensions
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Printing
Imports Midarel.DynaDoctor.SQLite
Imports Midarel.DynaDoctor.Table
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports Midarel.DynaDoctor.Types
Imports VALRIVIA.Framework.UI.Forms.Control
Imports VALRIVIA.Framework.UI.Forms
Imports VALRIVIA.Framework.UI.Forms.ElTabelle
Imports VALRIVIA.Framework.UI.Forms.ElTabelle.Contorols
Imports GrapeCity.Win.ElTabelleSheet
Imports GrapeCity.Win.ElTabelleSheet.Data
Imports GrapeCity.Win.ElTabelleSheet.Editors
Imports GrapeCity.Win.ElTabelleSheet.Formulas
Imports GrapeCity.Win.ElTabelleSheet.Resources
Imports GrapeCity.Win.ElTabelleSheet.Virtual
Imports VALRIVIA.Framework.Common.Util
Imports System
Imports System.ComponentModel
Imports System.Resources
Imports System.Reflection.Emit
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports System.Collections
Imports Midarel.DynaDoctor.ReportType
Imports Midarel.DynaDoctor.Common.Util.ConvertUtils

Namespace Sheets
    Public Class TransferHistoryViewer : Inherits AbstractSheets
        ''' <summary>
        ''' Bound to the sheet, so items added here show in it without rebinding.
        ''' </summary>
        Private _bindingList As BindingList(Of TransferHistory)

        Public Sub New(ByVal baseSheets As BaseSheet)
            MyBase.New(baseSheets)
        End Sub

        ''' <summary>
        ''' 履歴ファイルを読込み、表示する
        ''' </summary>
        ''' <param name="historyFilePath">過去表示のより、データ送信を行ったときの情報情報ファイル
        ''' 送信データをする際に保存する、当機で最後に送信した機器選択時のデータなど</param>
        ''' <remarks></remarks>
        Public Sub SetItem(ByVal historyFilePath As String)
            Try
                BaseSheets.BeginUpdate()

                Dim folder As String = LocalizeUtil.GetLocalizedPath("Csv")
                Dim manager As New TransferHistoryManager(folder)

                Dim items = manager.Read(historyFilePath)

                '当sheetを読込みの場合は履歴は保持しない。
                _bindingList = New BindingList(Of TransferHistory)
                For Each item In items
                    _bindingList.Add(item)
                Next
                BaseSheets.DataSource = _bindingList
            Finally
                BaseSheets.EndUpdate()
            End Try

        End Sub

        ''' <summary>
        ''' 履歴を追加する
        ''' </summary>
        ''' <param name="histories">追加する情報</param>
        ''' <remarks>メソッドのEndUpdateが呼ばれることを確認し、処理をすすめる</remarks>
        Public Sub AddHistories(ByVal histories As IEnumerable(Of TransferHistory))
            ' Called from another thread, the method re-runs itself on the sheet's UI thread
            ' through Invoke. Invoke waits for that call to finish, so the caller returns only
            ' after the rows are added.
            If BaseSheets.InvokeRequired Then
                BaseSheets.Invoke(New Action(Of IEnumerable(Of TransferHistory))(AddressOf AddHistories), histories)
                Exit Sub
            End If
            Try
                BaseSheets.BeginUpdate()

                For Each item In histories
                    _bindingList.Add(item)
                Next

            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' 今の内容を保存する
        ''' </summary>
        ''' <param name="filePath">保存先ファイルパス</param>
        ''' <remarks></remarks>
        Public Sub SaveFile(ByVal filePath As String)
            Dim folder As String = LocalizeUtil.GetLocalizedPath("Csv")
            Dim manager As New TransferHistoryManager(folder)

            ' Writes everything currently in the list, including entries added after loading.
            manager.Write(filePath, _bindingList)
        End Sub

    End Class
End Namespace
