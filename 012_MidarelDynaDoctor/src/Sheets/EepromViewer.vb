Imports System.Globalization

Imports GrapeCity.Win.ElTabelleSheet

Imports Midarel.DynaDoctor.UI.Forms.Control

Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Documents
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer

Namespace Sheets

	''' <summary>
	''' EEPROM画面表示機能を実現します。
	''' </summary>
	Public Class EepromViewer
		Inherits TableGridSheets
		Implements IEepromDataSource

#Region "Fields"

		''' <summary>
		''' サイクル時のキャラクタバッファを取得します。
		''' </summary>
		Private _cycleBuffer As DrawingBuffer

		''' <summary>
		''' EEPROM復元時のキャラクタバッファを取得します。
		''' </summary>
		Private _eepromBuffer As DrawingBuffer

		''' <summary>
		''' アナライザを取得します。
		''' </summary>
		Private _enhancedAnalyzer As EnhancedProtocolAnalyzer

		''' <summary>
		''' 非表示列の追加が可能であることを表す値を格納するフィールドです。
		''' </summary>
		Private _canAppendHiddenColumn As Boolean

#End Region

#Region "Constructors"

		''' <summary>
		''' EepromViewerクラスの新しいインスタンスを初期化します。
		''' </summary>
		''' <param name="baseSheets">ベースシートを指定します。</param>
		''' <param name="analyzer">プロトコルアナライザを指定します。</param>
		''' <param name="eepromBuffer">EEPROM復元のキャラクタバッファを取得します。</param>
		''' <param name="animator">アニメーション制御を指定します。</param>
		Public Sub New(baseSheets As BaseSheet,
					   analyzer As IProtocolAnalyzer,
					   eepromBuffer As DrawingBuffer,
					   Optional animator As IGridAnimator = Nothing)

			MyBase.New(baseSheets, analyzer, animator)
			' DirectCast throws InvalidCastException unless the analyzer is an
			' EnhancedProtocolAnalyzer, which GetContentValue needs in order to switch buffers.
			_enhancedAnalyzer = DirectCast(analyzer, EnhancedProtocolAnalyzer)
			' The cycle buffer is captured here, before GetContentValue starts swapping the
			' analyzer's DrawingBuffer, so it can be restored for "Cycle" items.
			_cycleBuffer = analyzer.DrawingBuffer
			_eepromBuffer = eepromBuffer

		End Sub

#End Region

#Region "GetContentValue"

		''' <summary>
		''' 指定されたアイテムに対して、表示する内容を取得します。
		''' </summary>
		''' <param name="item">内容を取得する対象のアイテムを指定します。</param>
		''' <param name="column">列を指定します。</param>
		''' <param name="row">行を指定します。</param>
		''' <returns>指定されたアイテムに対して、表示する内容を返します。</returns>
		Protected Overrides Function GetContentValue(item As IndicationItem, column As Integer, row As Integer) As String
			' 解析設定を更新
			_enhancedAnalyzer.EepromRecovering = Not item.Links.Contains("Cycle")
			' The analyzer is shared state, so it is switched before every base call. Items linked
			' to "Cycle" use the cycle buffer and all others use the EEPROM buffer.
			_enhancedAnalyzer.DrawingBuffer = If(_enhancedAnalyzer.EepromRecovering,
												_eepromBuffer,
												_cycleBuffer)
			' 文字列を返す
			Return MyBase.GetContentValue(item, column, row)
		End Function

#End Region

#Region "AppendData"

		''' <summary>
		''' データを追加する。
		''' </summary>
		''' <param name="filePath">ファイルパスを指定します。</param>
		''' <param name="title">タイトルを指定します。</param>
		Public Sub AppendData(filePath As String, title As String, Optional canAppendHiddenColumn As Boolean = True)
			' GetAllData reads this flag, so it is set before the export runs. It also stays set
			' after the call returns.
			_canAppendHiddenColumn = canAppendHiddenColumn
			Dim path = LocalizeUtil.GetLocalizedPath("Csv")
			Dim csv As New CsvFile(path)
			csv.Append(filePath, title, Me)
		End Sub

#End Region

#Region "GetAllData"

		''' <summary>
		''' すべての行列の内容を取得します。
		''' </summary>
		''' <returns>すべての行列の内容を返します。</returns>
		Public Iterator Function GetAllData() As IEnumerable(Of IEnumerable(Of String)) Implements IEepromDataSource.GetAllData

			' Hidden rows are always skipped. Hidden columns are skipped only when the flag is
			' False. This iterator reads the sheet only when it is enumerated.
			For row = 0 To BaseSheets.MaxRows - 1
				If BaseSheets.Rows(row).Hidden Then
					Continue For
				End If
				Dim list As New List(Of String)
				For column = 0 To BaseSheets.MaxColumns - 1
					If _canAppendHiddenColumn OrElse Not BaseSheets.Columns(column).Hidden Then
						list.Add(BaseSheets.GetText(column, row))
					End If
				Next
				Yield list
			Next

		End Function

#End Region

	End Class

#Region "ErrorMultiViewer"

	Public Class ErrorMultiViewer
		Inherits EepromViewer

		''' <summary>
		''' 最小試行回数を取得します。
		''' </summary>
		Private _minimumRound As Int32

		''' <summary>
		''' 最大試行回数を取得します。
		''' </summary>
		Private _maximumRound As Int32

		''' <summary>
		''' ErrorMultiViewerクラスの新しいインスタンスを初期化します。
		''' </summary>
		''' <param name="baseSheets">ベースシートを指定します。</param>
		''' <param name="analyzer">コアを指定します。</param>
		''' <param name="eepromBuffer">EEPROM復元のキャラクタバッファを指定します。</param>
		Public Sub New(baseSheets As BaseSheet, analyzer As IProtocolAnalyzer, eepromBuffer As DrawingBuffer)
			MyBase.New(baseSheets, analyzer, eepromBuffer)
		End Sub

		''' <summary>
		''' 試行を計測する範囲を設定します。
		''' </summary>
		''' <param name="minimum">最小試行回数を指定します。</param>
		''' <param name="maximum">最大試行回数を指定します。</param>
		Public Sub SetRoundRange(minimum As Int32, maximum As Int32)

			' Equal bounds are allowed and give a one-round range.
			If maximum < minimum Then
				Throw New ArgumentException("最大値が最小値より小さい値です。")
			End If

			_minimumRound = minimum
			_maximumRound = maximum

		End Sub

		''' <summary>
		''' 内容を変更します。
		''' </summary>
		''' <param name="indicationCollection">変更内容を指定します。</param>
		''' <param name="pointer">ポインタの位置を指定します。</param>
		Public Sub SetItem(indicationCollection As IndicationCollection, pointer As Int32)

			Dim sectionEntity = indicationCollection _
							.GetEntityBySection(Section) _
							.Clone()

			' If SetRoundRange was never called, both bounds are 0 and only items with Order 0 are
			' relabelled.
			For r = _minimumRound To _maximumRound

				Dim round = r

				Dim num = GetDisplayRound(round, pointer)
				Dim text = num.ToString(CultureInfo.InvariantCulture)

				For Each item In sectionEntity.Items.Where(Function(x) x.Order = round)

					' Column is overwritten with the display number, so items of the same round
					' all show the same label.
					item.Column = text

				Next

			Next

			Dim collection = New IndicationCollection From
					{
						sectionEntity
					}

			MyBase.SetItem(collection)

		End Sub

		Private Function GetDisplayRound(round As Int32, pointer As Int32) As Int32

			' Example with pointer 3 and maximum 10: round 3 gives 1 and round 1 gives 3. Round 4
			' gives n=0, which maps to 10, and round 10 maps to 4. For n<=0, Math.Abs(n) makes the
			' result maximum + n.
			Dim n = pointer - round + 1
			If n <= 0 Then

				Return _maximumRound - Math.Abs(n)

			Else
				Return n
			End If

		End Function

	End Class

#End Region

#Region "ErrorRoundViewer"

	Public Class ErrorRoundViewer
		Inherits EepromViewer

		''' <summary>
		''' 現在の表示回数を格納するフィールドです。
		''' </summary>
		Private _round As Int32

		''' <summary>
		''' 最小試行回数を取得します。
		''' </summary>
		Private _minimumRound As Int32

		''' <summary>
		''' 最大試行回数を取得します。
		''' </summary>
		Private _maximumRound As Int32

		''' <summary>
		''' インジケーション.
		''' </summary>
		Private _indicationCollection As IndicationCollection

		''' <summary>
		''' ポインタの位置を示すインデックス.
		''' </summary>
		Private _pointer As Int32

		''' <summary>
		''' キャッシュ.
		''' </summary>
		Private ReadOnly _cache As New Dictionary(Of Int32, IndicationCollection)

		''' <summary>
		''' UpdateRoundから内容を再表示中であることを表す値.
		''' </summary>
		Private _updatingRound As Boolean

		''' <summary>
		''' ターゲット行を示すタグ名を取得または設定します.
		''' </summary>
		Public Property TargetTag As String = ""

		''' <summary>
		''' オフセットを示すタグ名を取得または設定します.
		''' </summary>
		Public Property OffsetTag As String = ""

		''' <summary>
		''' 値を表示する列を示すインデックス.
		''' </summary>
		Public Property ValueColumn As Int32 = -1

		''' <summary>
		''' ErrorRoundViewerクラスの新しいインスタンスを初期化します。
		''' </summary>
		''' <param name="baseSheets">ベースシートを指定します。</param>
		''' <param name="analyzer">コアを指定します。</param>
		''' <param name="eepromBuffer">EEPROM復元のキャラクタバッファを取得します。</param>
		Public Sub New(baseSheets As BaseSheet, analyzer As IProtocolAnalyzer, eepromBuffer As DrawingBuffer)
			MyBase.New(baseSheets, analyzer, eepromBuffer)
		End Sub

		''' <summary>
		''' 前の試行を表示する事が出来ることを表す値を取得します。
		''' </summary>
		Public ReadOnly Property CanMovePrevious() As [Boolean]
			Get
				' MovePrevious and MoveNext throw when these return False.
				Return Me._round > Me._minimumRound
			End Get
		End Property

		''' <summary>
		''' 次の試行を表示する事が出来ることを表す値を取得します。
		''' </summary>
		Public ReadOnly Property CanMoveNext() As [Boolean]
			Get
				Return Me._round < Me._maximumRound
			End Get
		End Property

		''' <summary>
		''' 現在の試行番号を取得します。
		''' </summary>
		Public Property Round() As Int32
			Get
				Return Me._round
			End Get
			Private Set(value As Int32)
				' The round reloads only when the value changes. UpdateRound runs before the event
				' is raised, so handlers see the new contents.
				If Me._round <> value Then
					Me._round = value
					Me.UpdateRound()
					Me.OnRoundChanged(EventArgs.Empty)
				End If
			End Set
		End Property

		''' <summary>
		''' 表示用番号.
		''' </summary>
		Public ReadOnly Property DisplayRound As Int32
			Get
				' This uses the same wrap-around formula as ErrorMultiViewer.GetDisplayRound.
				Dim n = _pointer - _round + 1
				If n <= 0 Then

					Return _maximumRound - Math.Abs(n)

				Else
					Return n
				End If
			End Get
		End Property

		''' <summary>
		''' 現在の前回試行変更通知を行います.
		''' </summary>
		Public Event RoundChanged As EventHandler

		''' <summary>
		''' RoundChangedイベントを発生させます.
		''' </summary>
		''' <param name="e">イベントデータを指定します.</param>
		Protected Sub OnRoundChanged(e As EventArgs)
			RaiseEvent RoundChanged(Me, e)
		End Sub

		''' <summary>
		''' 試行を計測する範囲を設定します。
		''' </summary>
		''' <param name="minimum">最小試行回数を指定します。</param>
		''' <param name="maximum">最大試行回数を指定します。</param>
		Public Sub SetRoundRange(minimum As Int32, maximum As Int32)

			If maximum < minimum Then
				Throw New ArgumentException("最大値が最小値より小さい値です。")
			End If

			Me._minimumRound = minimum
			Me._maximumRound = maximum
			_cache.Clear()

			' The current round is passed through NumberUtils.Saturate with the new bounds.
			' Contents reload only if the round changes.
			Me.Round = NumberUtils.Saturate(_minimumRound, _maximumRound, Me.Round)

		End Sub

		''' <summary>
		''' 前の試行を表示します。
		''' </summary>
        Public Sub MovePrevious()

            If Not Me.CanMovePrevious Then
                Throw New InvalidOperationException("すでに最小値です。")
            End If

			Me.Round -= 1

		End Sub

        ''' <summary>
        ''' 次の試行を表示します.
        ''' </summary>
        Public Sub MoveNext()

            If Not Me.CanMoveNext Then
                Throw New InvalidOperationException("すでに最大値です。")
            End If

            Me.Round += 1

        End Sub

		''' <summary>
		''' 内容を表示します.
		''' </summary>
		''' <param name="indicationCollection">内容を指定します.</param>
		''' <param name="pointer">ポインタの位置を示すインデックスを指定します.</param>
		Public Sub SetItem(indicationCollection As IndicationCollection, pointer As Int32)

			' インデックスを保持
			If Not _updatingRound Then
				' The latest collection is kept, and UpdateRound redraws from it.
				_indicationCollection = indicationCollection
				_cache.Clear()
			End If
			If _pointer <> pointer Then
				_pointer = pointer
			End If

			Dim value As IndicationCollection = Nothing
			' Entries are keyed by DisplayRound and are cleared when SetItem is called from outside
			' UpdateRound or the range changes. On a hit, the indicationCollection argument is not read.
			If Not _cache.TryGetValue(DisplayRound, value) Then

				' バインドする
                Dim sectionEntity = indicationCollection _
						   .GetEntityBySection(Section) _
						   .Clone()

				' 規定範囲外の行を削除.
				Dim offsets = (From item In sectionEntity.Items Where item.Order < _minimumRound OrElse _maximumRound < item.Order).ToArray()

				' 規定範囲内の行.
				Dim targets = (From item In sectionEntity.Items Where item.Order = DisplayRound).ToArray()

				' オフセット値.
				Dim offset As Integer = If(String.IsNullOrEmpty(OffsetTag), 0, offsets.Count(Function(item) item.Links.Contains(OffsetTag)))

				' ターゲット指定されていれば抽出する.
				If Not String.IsNullOrEmpty(TargetTag) Then
					' オフセット情報.
					offsets = (From item In offsets Where item.Links.Contains(TargetTag)).ToArray()
					' 目標行.
					targets = (From item In targets Where item.Links.Contains(TargetTag)).ToArray()
				End If

				' オフセット計算.
				If offset > 0 Then
					For Each item In offsets
						' CDbl throws if Row is not numeric. Example: with two offset-tagged rows
						' outside the range, Row "12" becomes "10".
						item.Row = CStr(CDbl(item.Row) - offset)
					Next
					For Each item In targets
						item.Row = CStr(CDbl(item.Row) - offset)
					Next
				End If

				' 試行指定時
				If ValueColumn > -1 Then
					For Each item In targets
						' All target items are drawn into the single ValueColumn, whatever their
						' own Column was.
						item.Column = CStr(ValueColumn)
					Next
				End If

				' 出力対象.
				sectionEntity.Items.Clear()
				' Any in-range item whose Order differs from DisplayRound is dropped here. Offset
				' rows are listed before target rows.
				sectionEntity.Items.AddRange(offsets)
				sectionEntity.Items.AddRange(targets)

				' 表示.
				value = New IndicationCollection From
					{
						sectionEntity
					}
				_cache.Add(DisplayRound, value)
			End If
			MyBase.SetItem(value)

		End Sub

		''' <summary>
		''' 内容を更新します.
		''' </summary>
		Private Sub UpdateRound()
			If _indicationCollection IsNot Nothing Then
				' The rows of the round shown before are replaced, and its hidden columns shown again.
				BaseSheets.MaxRows = 0
				For column = 0 To BaseSheets.MaxColumns - 1
					BaseSheets.Columns(column).Hidden = False
				Next
				_updatingRound = True
				Try
					SetItem(_indicationCollection, _pointer)
				Finally
					_updatingRound = False
				End Try
				SetValue()
			End If
		End Sub

	End Class

#End Region

End Namespace
