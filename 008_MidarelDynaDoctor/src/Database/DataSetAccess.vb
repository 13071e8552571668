' Loads and saves everything stored under one report number as a single ReportDataSet by
' delegating each part to its own table access class. GetData fans out to the Get helpers. Each
' helper creates a fresh access object on the shared SQLiteAccess and wraps the returned rows in
' typed collections and builders. Register walks the same parts in a fixed order: it upserts
' single-row parts, and it replaces multi-row parts by deleting the report's rows before writing
' the current items. Delete removes a report's rows from every part; both write paths take the
' caller's transaction and return summed row counts.
Namespace Database
	Public Class DataSetAccess

		''' <summary>SQLiteアクセスオブジェクト</summary>
		Private _baseAccess As SQLiteAccess

		''' <summary>コンストラクタ</summary>
		Public Sub New(baseAccess As SQLiteAccess)
			_baseAccess = baseAccess
		End Sub

		''' <summary>データセット取得</summary>
		Public Function GetData(reportNo As Integer) As Table.DataSet.ReportDataSet
			' Every initializer queries with the same reportNo, and the builder then assembles the
			' parts. Report and Project are never Nothing here, because their helpers substitute
			' blank entities when no row exists.
			Return (New Table.DataSet.ReportDataSet.Builder With {
					.Report = GetReport(reportNo),
					.Project = GetProject(reportNo),
					.Outdoor = GetOutdoor(reportNo),
					.Indoor = GetIndoor(reportNo),
					.Ice = GetIce(reportNo),
					.Pipes = GetPipes(reportNo),
					.Import = GetImport(reportNo)
				}).Build
		End Function
		''' <summary>報告書タブ取得</summary>
		Private Function GetReport(reportNo As Integer) As Table.Report
			Dim access As New ReportAccess(_baseAccess)
			' A Nothing result is replaced below with a blank Table.Report, so callers never
			' receive Nothing for this part.
			Dim temp = access.GetData(reportNo)
			If temp IsNot Nothing Then
				'' 他の情報が全て揃っていた場合
				Return temp
			Else
				'' 新規作成、または初めて他のタブから開いた場合
				Return New Table.Report
			End If
		End Function
		''' <summary>プロジェクト情報取得</summary>
		Private Function GetProject(reportNo As Integer) As Table.Project
			Dim access As New ProjectAccess(_baseAccess)
			' This uses the same blank-entity substitution as GetReport, here with a new
			' Table.Project.
			Dim temp = access.GetData(reportNo)
			If temp IsNot Nothing Then
				'' 他の情報が全て揃っていた場合
				Return temp
			Else
				'' 新規作成、または初めて他のタブから開いた場合
				Return New Table.Project
			End If
		End Function
		''' <summary>屋外機データセット取得</summary>
		Private Function GetOutdoor(reportNo As Integer) As Table.DataSet.OutdoorDataSet
			' Information and Capacity are passed on exactly as GetData returns them, with no
			' blank substitute as Report and Project get. The model and result sequences are
			' copied into typed collections.
			Return (New Table.DataSet.OutdoorDataSet.Builder With {
					.Information = (New OutdoorInformationAccess(_baseAccess)).GetData(reportNo),
					.Models = New Table.OutdoorModelCollection((New OutdoorModelAccess(_baseAccess)).GetCollection(reportNo)),
					.Results = New Table.OutdoorResultCollection((New OutdoorResultAccess(_baseAccess)).GetCollection(reportNo)),
					.Capacity = (New OutdoorCapacityAccess(_baseAccess)).GetData(reportNo)
				}).Build
		End Function
		''' <summary>屋内機データセット取得</summary>
		Private Function GetIndoor(reportNo As Integer) As Table.DataSet.IndoorDataSet
			' The indoor side follows the outdoor pattern, but here capacities form a collection
			' rather than a single entity, and refrigerants are an extra collection.
			Return (New Table.DataSet.IndoorDataSet.Builder With {
					.Information = (New IndoorInformationAccess(_baseAccess)).GetData(reportNo),
					.Models = New Table.IndoorModelCollection((New IndoorModelAccess(_baseAccess)).GetCollection(reportNo)),
					.Results = New Table.IndoorResultCollection((New IndoorResultAccess(_baseAccess)).GetCollection(reportNo)),
					.Refrigerants = New Table.IndoorRefrigerantCollection((New IndoorRefrigerantAccess(_baseAccess)).GetCollection(reportNo)),
					.Capacities = New Table.IndoorCapacityCollection((New IndoorCapacityAccess(_baseAccess)).GetCollection(reportNo))
				}).Build
		End Function
		''' <summary>氷蓄熱データセット取得</summary>
		Private Function GetIce(reportNo As Integer) As Table.DataSet.IceDataSet
			' The ice part has no capacity: only information plus the model and result
			' collections.
			Return (New Table.DataSet.IceDataSet.Builder With {
					.Information = (New IceInformationAccess(_baseAccess)).GetData(reportNo),
					.Models = New Table.IceModelCollection((New IceModelAccess(_baseAccess)).GetCollection(reportNo)),
					.Results = New Table.IceResultCollection((New IceResultAccess(_baseAccess)).GetCollection(reportNo))
				}).Build
		End Function
		''' <summary>配管情報取得</summary>
		Private Function GetPipes(reportNo As Integer) As Table.PipeInformationCollection
			' Pipes are a bare collection and are not wrapped in a builder like the other parts.
			Return New Table.PipeInformationCollection((New PipeInformationAccess(_baseAccess)).GetCollection(reportNo))
		End Function
		''' <summary>ディスプレイ取り込み情報取得</summary>
		Private Function GetImport(reportNo As Integer) As Table.DataSet.ImportDataSet
			' The import part holds two collections and no single-row information part.
			Return (New Table.DataSet.ImportDataSet.Builder With {
					.Displays = New Table.DisplayImportCollection((New DisplayImportAccess(_baseAccess)).GetCollection(reportNo)),
					.Graphs = New Table.GraphImportCollection((New GraphImportAccess(_baseAccess)).GetCollection(reportNo))
				}).Build
		End Function

		''' <summary>登録</summary>
		Public Function Register(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, dataset As Table.DataSet.ReportDataSet) As Integer
			' Operands of + are evaluated left to right, so the calls run in the written order.
			' Single-row parts go through Regist. Each multi-row part is first cleared with its
			' Delete helper for dataset.Report.No and then rewritten item by item, so items
			' removed from a collection in memory also vanish from the table. The delete must come
			' before the register, or freshly written rows would be removed. The sum mixes deleted
			' and written counts: replacing 3 stored outdoor models with 2 adds 3 + 2 = 5.
			Return 0 + RegistReport(trn, dataset.Report) +
					   RegistProject(trn, dataset.Project) +
					   RegistOutdoorInformation(trn, dataset.Outdoor.Information) +
						DeleteOutdoorModel(trn, dataset.Report.No) +
					   RegistOutdoorModel(trn, dataset.Outdoor.Models) +
						DeleteOutdoorResult(trn, dataset.Report.No) +
					   RegistOutdoorResult(trn, dataset.Outdoor.Results) +
					   RegistOutdoorCapacity(trn, dataset.Outdoor.Capacity) +
					   RegistIndoorInformation(trn, dataset.Indoor.Information) +
						DeleteIndoorModel(trn, dataset.Report.No) +
					   RegistIndoorModel(trn, dataset.Indoor.Models) +
						DeleteIndoorResult(trn, dataset.Report.No) +
					   RegistIndoorResult(trn, dataset.Indoor.Results) +
						DeleteIndoorRefrigerant(trn, dataset.Report.No) +
					   RegistIndoorRefrigerant(trn, dataset.Indoor.Refrigerants) +
						DeleteIndoorCapacity(trn, dataset.Report.No) +
					   RegistIndoorCapacity(trn, dataset.Indoor.Capacities) +
					   RegistIceInformation(trn, dataset.Ice.Information) +
						DeleteIceModel(trn, dataset.Report.No) +
					   RegistIceModel(trn, dataset.Ice.Models) +
						DeleteIceResult(trn, dataset.Report.No) +
					   RegistIceResult(trn, dataset.Ice.Results) +
						DeletePipeInformation(trn, dataset.Report.No) +
					   RegistPipeInformation(trn, dataset.Pipes) +
						DeleteDisplayImport(trn, dataset.Report.No) +
					   RegistDisplayImport(trn, dataset.Import.Displays) +
						DeleteGraphImport(trn, dataset.Report.No) +
					   RegistGraphImport(trn, dataset.Import.Graphs)
		End Function
		''' <summary>報告書タブ登録</summary>
		Private Function RegistReport(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, entity As Table.Report) As Integer
			' A fresh ReportAccess is created for each call on the shared SQLiteAccess, and every
			' Regist and Delete helper below follows this pattern.
			Return (New ReportAccess(_baseAccess)).Regist(trn, entity)
		End Function
		''' <summary>プロジェクト情報登録</summary>
		Private Function RegistProject(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, entity As Table.Project) As Integer
			Return (New ProjectAccess(_baseAccess)).Regist(trn, entity)
		End Function
		''' <summary>屋外機情報登録</summary>
		Private Function RegistOutdoorInformation(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, entity As Table.OutdoorInformation) As Integer
			Return (New OutdoorInformationAccess(_baseAccess)).Regist(trn, entity)
		End Function
		''' <summary>屋外機番組別主仕様登録</summary>
		Private Function RegistOutdoorModel(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, collection As Table.OutdoorModelCollection) As Integer
			' One access object is reused for the whole loop, and each item goes through Regist on
			' its own. An empty collection writes nothing and returns 0.
			Dim result As Integer = 0
			Dim access As New OutdoorModelAccess(_baseAccess)
			For Each obj As Table.OutdoorModel In collection
				result += access.Regist(trn, obj)
			Next
			Return result
		End Function
		''' <summary>屋外機能力算出登録</summary>
		Private Function RegistOutdoorCapacity(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, entity As Table.OutdoorCapacity) As Integer
			' Outdoor capacity is a single entity, so unlike the collections it is upserted
			' without a prior delete in Register.
			Return (New OutdoorCapacityAccess(_baseAccess)).Regist(trn, entity)
		End Function
		''' <summary>屋外機計算結果登録</summary>
		Private Function RegistOutdoorResult(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, collection As Table.OutdoorResultCollection) As Integer
			Dim result As Integer = 0
			Dim access As New OutdoorResultAccess(_baseAccess)
			' Register calls this right after DeleteOutdoorResult for the same report number, so
			' these items are written after that table has been cleared for the report.
			For Each obj As Table.OutdoorResult In collection
				result += access.Regist(trn, obj)
			Next
			Return result
		End Function
		''' <summary>屋内機情報登録</summary>
		Private Function RegistIndoorInformation(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, entity As Table.IndoorInformation) As Integer
			' Information parts are upserted like Report and Project. In this class only the
			' report-deletion path removes them.
			Return (New IndoorInformationAccess(_baseAccess)).Regist(trn, entity)
		End Function
		''' <summary>屋内機番組別主仕様登録</summary>
		Private Function RegistIndoorModel(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, collection As Table.IndoorModelCollection) As Integer
			Dim result As Integer = 0
			Dim access As New IndoorModelAccess(_baseAccess)
			For Each obj As Table.IndoorModel In collection
				result += access.Regist(trn, obj)
			Next
			Return result
		End Function
		''' <summary>屋内機能力算出登録</summary>
		Private Function RegistIndoorCapacity(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, collection As Table.IndoorCapacityCollection) As Integer
			' Register calls this after DeleteIndoorCapacity. Indoor capacities are therefore
			' replaced as a set, while outdoor capacity is a single upserted row.
			Dim result As Integer = 0
			Dim access As New IndoorCapacityAccess(_baseAccess)
			For Each obj As Table.IndoorCapacity In collection
				result += access.Regist(trn, obj)
			Next
			Return result
		End Function
		''' <summary>屋内機計算結果登録</summary>
		Private Function RegistIndoorResult(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, collection As Table.IndoorResultCollection) As Integer
			Dim result As Integer = 0
			Dim access As New IndoorResultAccess(_baseAccess)
			For Each obj As Table.IndoorResult In collection
				result += access.Regist(trn, obj)
			Next
			Return result
		End Function
		''' <summary>屋内機冷媒量算出登録</summary>
		Private Function RegistIndoorRefrigerant(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, collection As Table.IndoorRefrigerantCollection) As Integer
			Dim result As Integer = 0
			Dim access As New IndoorRefrigerantAccess(_baseAccess)
			' An empty refrigerant collection leaves the table without rows for this report,
			' because Register has already cleared it.
			For Each obj As Table.IndoorRefrigerant In collection
				result += access.Regist(trn, obj)
			Next
			Return result
		End Function
		''' <summary>氷蓄熱情報登録</summary>
		Private Function RegistIceInformation(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, entity As Table.IceInformation) As Integer
			' Ice information is upserted on its own, with no delete step in Register.
			Return (New IceInformationAccess(_baseAccess)).Regist(trn, entity)
		End Function
		''' <summary>氷蓄熱主仕様登録</summary>
		Private Function RegistIceModel(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, collection As Table.IceModelCollection) As Integer
			Dim result As Integer = 0
			Dim access As New IceModelAccess(_baseAccess)
			' Register follows the same clear-then-write pairing here, using DeleteIceModel.
			For Each obj As Table.IceModel In collection
				result += access.Regist(trn, obj)
			Next
			Return result
		End Function
		''' <summary>氷蓄熱計算結果登録</summary>
		Private Function RegistIceResult(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, collection As Table.IceResultCollection) As Integer
			Dim result As Integer = 0
			Dim access As New IceResultAccess(_baseAccess)
			For Each obj As Table.IceResult In collection
				result += access.Regist(trn, obj)
			Next
			Return result
		End Function
		''' <summary>配管情報登録</summary>
		Private Function RegistPipeInformation(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, collection As Table.PipeInformationCollection) As Integer
			Dim result As Integer = 0
			Dim access As New PipeInformationAccess(_baseAccess)
			' Register pairs this loop with DeletePipeInformation, while the report-deletion path
			' uses only the delete.
			For Each obj As Table.PipeInformation In collection
				result += access.Regist(trn, obj)
			Next
			Return result
		End Function
		''' <summary>ディスプレイ取り込み情報登録</summary>
		Private Function RegistDisplayImport(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, collection As Table.DisplayImportCollection) As Integer
			Dim result As Integer = 0
			Dim access As New DisplayImportAccess(_baseAccess)
			For Each obj As Table.DisplayImport In collection
				' Display imports are cleared and rewritten as a set, like the other collections.
				result += access.Regist(trn, obj)
			Next
			Return result
		End Function
		''' <summary>グラフ取り込み情報登録</summary>
		Private Function RegistGraphImport(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, collection As Table.GraphImportCollection) As Integer
			Dim result As Integer = 0
			Dim access As New GraphImportAccess(_baseAccess)
			' Graph imports are the last part written by Register, and the count each Regist
			' returns adds into the result.
			For Each obj As Table.GraphImport In collection
				result += access.Regist(trn, obj)
			Next
			Return result
		End Function

		''' <summary>削除</summary>
		Public Function Delete(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, noList As IEnumerable(Of Integer)) As Integer
			' Each report number is removed in its own pass of the private overload, all under the
			' same trn. An empty list returns 0, and a repeated number runs the deletes a second
			' time.
			Dim result As Integer = 0
			For Each no As Integer In noList
				result += Delete(trn, no)
			Next
			Return result
		End Function
		''' <summary>削除</summary>
		Private Function Delete(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, no As Integer) As Integer
			' Removes the report from the seventeen tables listed, passing trn to each step. The
			' result is the total of affected rows over all the steps, so one report can count for
			' many rows.
			Return 0 + DeleteReport(trn, no) +
					   DeleteProject(trn, no) +
					   DeleteOutdoorInformation(trn, no) +
					   DeleteOutdoorModel(trn, no) +
					   DeleteOutdoorResult(trn, no) +
					   DeleteOutdoorCapacity(trn, no) +
					   DeleteIndoorInformation(trn, no) +
					   DeleteIndoorModel(trn, no) +
					   DeleteIndoorResult(trn, no) +
					   DeleteIndoorRefrigerant(trn, no) +
					   DeleteIndoorCapacity(trn, no) +
					   DeleteIceInformation(trn, no) +
					   DeleteIceModel(trn, no) +
					   DeleteIceResult(trn, no) +
					   DeletePipeInformation(trn, no) +
					   DeleteDisplayImport(trn, no) +
					   DeleteGraphImport(trn, no)
		End Function
		''' <summary>報告書タブ情報削除</summary>
		Private Function DeleteReport(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, reportNo As Integer) As Integer
			' Both Delete paths reach the report table only through this helper.
			Return (New ReportAccess(_baseAccess)).Delete(trn, reportNo)
		End Function
		''' <summary>プロジェクト情報削除</summary>
		Private Function DeleteProject(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, reportNo As Integer) As Integer
			Return (New ProjectAccess(_baseAccess)).Delete(trn, reportNo)
		End Function
		''' <summary>屋外機情報削除</summary>
		Private Function DeleteOutdoorInformation(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, reportNo As Integer) As Integer
			Return (New OutdoorInformationAccess(_baseAccess)).Delete(trn, reportNo)
		End Function
		''' <summary>屋外機番組別主仕様削除</summary>
		Private Function DeleteOutdoorModel(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, reportNo As Integer) As Integer
			' This helper is shared by Register, which calls it before RegistOutdoorModel, and by
			' the report-deletion path.
			Return (New OutdoorModelAccess(_baseAccess)).Delete(trn, reportNo)
		End Function
		''' <summary>屋外機計算結果削除</summary>
		Private Function DeleteOutdoorResult(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, reportNo As Integer) As Integer
			Return (New OutdoorResultAccess(_baseAccess)).Delete(trn, reportNo)
		End Function
		''' <summary>屋外機能力算出削除</summary>
		Private Function DeleteOutdoorCapacity(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, reportNo As Integer) As Integer
			Return (New OutdoorCapacityAccess(_baseAccess)).Delete(trn, reportNo)
		End Function
		''' <summary>屋内機情報削除</summary>
		Private Function DeleteIndoorInformation(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, reportNo As Integer) As Integer
			Return (New IndoorInformationAccess(_baseAccess)).Delete(trn, reportNo)
		End Function
		''' <summary>屋内機番組別主仕様削除</summary>
		Private Function DeleteIndoorModel(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, reportNo As Integer) As Integer
			Return (New IndoorModelAccess(_baseAccess)).Delete(trn, reportNo)
		End Function
		''' <summary>屋内機計算結果削除</summary>
		Private Function DeleteIndoorResult(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, reportNo As Integer) As Integer
			Return (New IndoorResultAccess(_baseAccess)).Delete(trn, reportNo)
		End Function
		''' <summary>屋内機冷媒量算出削除</summary>
		Private Function DeleteIndoorRefrigerant(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, reportNo As Integer) As Integer
			Return (New IndoorRefrigerantAccess(_baseAccess)).Delete(trn, reportNo)
		End Function
		''' <summary>屋内機能力算出削除</summary>
		Private Function DeleteIndoorCapacity(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, reportNo As Integer) As Integer
			Return (New IndoorCapacityAccess(_baseAccess)).Delete(trn, reportNo)
		End Function
		''' <summary>氷蓄熱情報削除</summary>
		Private Function DeleteIceInformation(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, reportNo As Integer) As Integer
			' Ice information is removed only by the report-deletion path, since Register upserts
			' it instead.
			Return (New IceInformationAccess(_baseAccess)).Delete(trn, reportNo)
		End Function
		''' <summary>氷蓄熱主仕様削除</summary>
		Private Function DeleteIceModel(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, reportNo As Integer) As Integer
			Return (New IceModelAccess(_baseAccess)).Delete(trn, reportNo)
		End Function
		''' <summary>氷蓄熱計算結果削除</summary>
		Private Function DeleteIceResult(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, reportNo As Integer) As Integer
			Return (New IceResultAccess(_baseAccess)).Delete(trn, reportNo)
		End Function
		''' <summary>配管情報削除</summary>
		Private Function DeletePipeInformation(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, reportNo As Integer) As Integer
			Return (New PipeInformationAccess(_baseAccess)).Delete(trn, reportNo)
		End Function
		''' <summary>ディスプレイ取り込み情報削除</summary>
		Private Function DeleteDisplayImport(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, reportNo As Integer) As Integer
			Return (New DisplayImportAccess(_baseAccess)).Delete(trn, reportNo)
		End Function
		''' <summary>グラフ取り込み情報削除</summary>
		Private Function DeleteGraphImport(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, reportNo As Integer) As Integer
			' This is the last step of both Register's replace sequence and the report-deletion
			' sequence.
			Return (New GraphImportAccess(_baseAccess)).Delete(trn, reportNo)
		End Function

	End Class
End Namespace
