' Turns each preserved transfer into change histories by comparing it with the values last seen
' for the same unit. When the preserver raises Preserved, units that are not IsAll are cut down to
' template keys whose values changed. Histories are built from those units and raised as
' HistoriesUpdated. The changed items are then merged into an in-memory cache of latest values, so
' the next comparison uses them.
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Measurement

Namespace Controller
Public Class HistoryUpdateNotifier
    Implements IUpdateNotifier

    Private _preserver As IPreserver
    Private _creator As TransferHistoryCreator
    ''' <summary>
    ''' Cache of the latest item values per unit, matched by No and Type; it starts empty, so the
    ''' first transfer counts every template item as changed.
    ''' </summary>
    Private _latestItems As List(Of TransferUnit)

    Public Sub New(preserver As IPreserver, inputPath As String)
        _preserver = preserver
        ' The handler is attached for the notifier's lifetime; nothing in this class detaches it.
        AddHandler _preserver.Preserved, AddressOf Preserved

        _creator = New TransferHistoryCreator(inputPath)
        _latestItems = New List(Of TransferUnit)
    End Sub

    Public Event HistoriesUpdated As EventHandler(Of HistoriesUpdatedEventArgs) Implements IUpdateNotifier.HistoriesUpdated

    Private Sub Preserved(sender As Object, e As PreservedEventArgs)
        ' Histories must be computed before UpdateLatestItems runs, because both compare against
        ' the cache as it was before this transfer.
        Dim histories = CreateHistories(e.Source)
        If histories.Count <> 0 Then
            OnHistoriesUpdated(histories)
        End If

        UpdateLatestItems(CreateHistorySource(e.Source))
    End Sub

    Private Function CreateHistories(source As TransferEngineSource) As TransferHistoryCollection
        ' Only keys listed in the template's items take part; unit items with other keys are never
        ' recorded.
        Dim keys = source.Template.Items.SelectMany(Function(item) item.Keys).ToArray
        Dim historySource = From unit In source.Units
                            Where Not unit.IsAll
                            Let updatedUnit = New TransferUnit(GetUpdatedItems(unit, keys)) With {
                                .No = unit.No,
                                .Type = unit.Type
                            }
                            Select New With {
                                .unit = unit,
                                .item = updatedUnit
                            }
        ' Each history receives the send time, the unit reduced to changed items, and the unit's
        ' full original item list.
        Dim histories = historySource.SelectMany(
            Function(a) _creator.Create(source.SendDateTime, a.item, a.unit.Items), Function(a, history) history)
        Return New TransferHistoryCollection(histories)
    End Function

    Private Function CreateHistorySource(source As TransferEngineSource) As IEnumerable(Of TransferUnit)
        ' Same query as CreateHistories, so the cache receives exactly the changed items that
        ' produced the histories.
        Dim keys = source.Template.Items.SelectMany(Function(item) item.Keys).ToArray
        Dim historySource = From unit In source.Units
                            Where Not unit.IsAll
                            Let updatedUnit = New TransferUnit(GetUpdatedItems(unit, keys)) With {
                                .No = unit.No,
                                .Type = unit.Type
                            }
                            Select New With {
                                .unit = unit,
                                .item = updatedUnit
                            }
        Return historySource.Select(Function(a) a.item)
    End Function

    Private Sub UpdateLatestItems(newUnitCollection As IEnumerable(Of TransferUnit))
        For i = 0 To newUnitCollection.ToArray.Length - 1
            Dim newUnit As TransferUnit = newUnitCollection(i)
            ' 更新
            Dim index = _latestItems.FindIndex(Function(item) item.No = newUnit.No AndAlso item.Type = newUnit.Type)
            ' An existing unit is merged item by item: a matching key is replaced and a new key is
            ' appended, so unchanged items keep their cached values.
            If index >= 0 Then
                Dim targetUnit = _latestItems(index)
                For iItem = 0 To newUnit.Items.Count - 1
                    Dim newItem As TransferUnitItem = newUnit.Items(iItem)
                    ' 更新
                    Dim iTargetItem = targetUnit.Items.FindIndex(Function(item) item.Key = newItem.Key)
                    If iTargetItem >= 0 Then
                        targetUnit.Items(iTargetItem) = newItem
                    Else
                        targetUnit.Items.Add(newItem)
                    End If
                Next
            Else
                ' とりあえず追加
                _latestItems.Add(newUnit)
            End If
        Next
    End Sub

    Protected Overridable Sub OnHistoriesUpdated(histories As TransferHistoryCollection)
        RaiseEvent HistoriesUpdated(Me, New HistoriesUpdatedEventArgs(histories))
    End Sub

    Private Iterator Function GetUpdatedItems(unit As TransferUnit, keys As IEnumerable(Of String)) As IEnumerable(Of TransferUnitItem)
        '   処理の流れ
        '   1. 『ユニット』中 保存対象項目を取得する
        '   2. 前回値 中 対象ユニットを取得する
        '   3. 前回値 中 『1.』の項目を取得する

        Dim updateItems = From item In unit.Items
                          Where keys.Contains(item.Key)
        ' latest is Nothing for a unit not seen before; GetOrElse then falls back to Nothing and
        ' every item is yielded.
        Dim latest = _latestItems.FirstOrDefault(Function(item) item.No = unit.No AndAlso item.Type = unit.Type)
        For Each anItem In updateItems
            Dim latestItem = latest.GetOrElse(Function(item) item.Items.FirstOrDefault(Function(i) i.Key = anItem.Key), Nothing)
            ' Example: cached x = [1, 2]; incoming x = [1, 2] is skipped, while [1, 3] or a key
            ' with no cached entry is yielded.
            If Not latestItem Is Nothing _
                AndAlso latestItem.Values.SequenceEqual(anItem.Values) Then
                Continue For
            End If

            Yield anItem
        Next
    End Function
End Class
End Namespace
