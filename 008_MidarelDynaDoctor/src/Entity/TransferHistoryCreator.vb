' Builds transfer history records for one outdoor or indoor unit from the items the user marked
' for manual sending. The constructor reads a TransferInputSetting from the given path once. Every
' later lookup goes through that shared setting: the target label template, item names, editor
' definitions and triggers. Create keeps the checked items and, for each one, resolves a target
' label, an item name and a display string for its first non-Nothing value. GetInputValue
' dispatches that value by editor type to the combo, number or radio helper, and the radio helper
' recurses to append the following editor's value.
Imports VALRIVIA.Framework.Entity
Imports VALRIVIA.Framework.Common
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Manager
Imports VALRIVIA.Framework.Globalization

Namespace Entity
    Public Class TransferHistoryCreator
        ''' <summary>
        ''' These keys select a language entry whose value is used as a String.Format pattern, with
        ''' the unit number as argument 0.
        ''' </summary>
        Private Const OutdoorTemplateKey As String = "#= HistoryTarget.Outdoor #"   '室外機用メッセージテンプレート
        Private Const IndoorTemplateKey As String = "#= HistoryTarget.Indoor #" '室内機用メッセージテンプレート
        Private _inputSetting As TransferInputSetting

        ''' <summary>
        ''' Every other method reads _inputSetting, so the setting must be loaded here before Create
        ''' runs.
        ''' </summary>
        Public Sub New(transmissionPath As String)
            LoadInputSetting(transmissionPath)
        End Sub
        
        Private Sub LoadInputSetting(transmissionPath As String)
            Dim manager As New TransferInputSettingManager()
            _inputSetting = manager.Read(transmissionPath)
        End Sub

        ''' <summary>
        ''' Only items whose UseManual state reports checked produce a record, and all records share
        ''' sendDateTime. allUnitItems lets combo values be resolved through triggers set on other
        ''' items.
        ''' </summary>
        Public Function Create(sendDateTime As Date, source As TransferUnit, allUnitItems As IEnumerable(Of TransferUnitItem)) As TransferHistoryCollection
            Dim histories As IEnumerable(Of TransferHistory) = (From item In source.Items Where item.UseManual.IsChecked()) _
                        .Select(Function(item) (New TransferHistory.Builder() With {
                        .SendDateTime = sendDateTime,
                        .Target = GetTargetName(source.Type, source.No),
                        .Item = GetItemName(source.Type, item.Key),
                        .Data = GetItemData(source.Type, item, allUnitItems)
                    }).Build())

            Return New TransferHistoryCollection(histories)
        End Function

        Private Function GetTargetName(unitType As TransferUnitType, unitNo As Integer) As String
            Return String.Format(GetTargetFormat(unitType), unitNo)
        End Function

        ''' <summary>
        ''' Only Outdoor and Indoor have templates; any other unit type throws ArgumentException.
        ''' </summary>
        Private Function GetTargetFormat(unitType As TransferUnitType) As String
            Select Case unitType
                Case TransferUnitType.Outdoor
                    Return _inputSetting.Languages.GetKeyValueEntity(OutdoorTemplateKey).Value
                Case TransferUnitType.Indoor
                    Return _inputSetting.Languages.GetKeyValueEntity(IndoorTemplateKey).Value
                Case Else
                    Throw New ArgumentException(String.Format("対応しない機器の種別 {0} が指定されました。", unitType))
            End Select
        End Function

        ''' <summary>
        ''' Returns the Name of the first input item with a matching key, or an empty string when
        ''' none matches.
        ''' </summary>
        Private Function GetItemName(unitType As TransferUnitType, itemKey As String) As String
            Dim item As TransferInputItem = _inputSetting.GetSource(unitType) _
                            .Where(Function(element) element.Key = itemKey) _
                            .FirstOrDefault()

            If item IsNot Nothing Then
                Return item.Name
            End If

            Return ""
        End Function

        ''' <summary>
        ''' inputIndex is the position of the first non-Nothing value, or -1 when all values are
        ''' Nothing, which yields an empty string. First() requires an input item with this key and
        ''' throws if there is none.
        ''' </summary>
        Private Function GetItemData(unitType As TransferUnitType, unitItem As TransferUnitItem, allUnitItems As IEnumerable(Of TransferUnitItem)) As String
            Dim inputSource = _inputSetting.GetSource(unitType)
            Dim inputIndex = unitItem.Values.FindIndex(Function(value) value IsNot Nothing)
            Dim inputItem = inputSource.Where(Function(item) item.Key = unitItem.Key).First()

            Dim inputValue = GetInputValue(inputIndex, inputItem, unitItem, allUnitItems)
            If inputValue IsNot Nothing Then
                Return inputValue.ToString()
            Else
                Return ""
            End If
        End Function

        ''' <summary>
        ''' Leading CheckBox editors are skipped so that value positions line up with the remaining
        ''' editors. For example, with editors [CheckBox, Number, ComboBox] and the first value at
        ''' index 1, ElementAt(1) picks ComboBox. Editor types other than the three handled return
        ''' Nothing.
        ''' </summary>
        Private Function GetInputValue(inputIndex As Integer, inputItem As TransferInputItem, unitItem As TransferUnitItem, allUnitItems As IEnumerable(Of TransferUnitItem)) As Object
            If inputIndex < 0 Then Return Nothing

            Dim inputEditor = inputItem.Editors _
                        .SkipWhile(Function(editor) editor.Type = TransferEditorType.CheckBox) _
                        .ElementAt(inputIndex)

            Select Case inputEditor.Type
                Case TransferEditorType.ComboBox
                    Return GetComboBoxInputValue(inputEditor, inputIndex, inputItem, unitItem, allUnitItems)
                Case TransferEditorType.Number
                    Return GetNumberInputValue(inputEditor, inputIndex, inputItem, unitItem, allUnitItems)
                Case TransferEditorType.RadioButton
                    Return GetRadioButtonInputValue(inputEditor, inputIndex, inputItem, unitItem, allUnitItems)
            End Select

            Return Nothing
        End Function

        ''' <summary>
        ''' With fixed items, returns the Content of the item whose Value equals the stored value.
        ''' Otherwise the list comes from another input, reached in this order: the trigger key's
        ''' item, its first non-Nothing value, the matching trigger, that trigger's ChangeItem
        ''' action for this key, the action's first parameter, the Others entry with that key, and
        ''' finally that entry's first ComboBox. The GetOrElse calls supply Nothing where a link is
        ''' absent.
        ''' </summary>
        Private Function GetComboBoxInputValue(inputEditor As TransferEditor, inputIndex As Integer, inputItem As TransferInputItem, unitItem As TransferUnitItem, allUnitItems As IEnumerable(Of TransferUnitItem)) As Object
            If inputEditor.Items.Count <> 0 Then
                Return inputEditor.Items.
                    FirstOrDefault(Function(item) Equals(unitItem.Values(inputIndex), item.Value)).
                    GetOrElse(Function(item) item.Content, Nothing)
            Else
                Dim triggerKey As String = _inputSetting.GetTriggerKey(unitItem.Key)
                Dim triggerValue As Object = allUnitItems.
                    FirstOrDefault(Function(item) item.Key = triggerKey).
                    GetOrElse(Function(item) _
                        item.Values.FirstOrDefault(Function(v) v IsNot Nothing), Nothing)

                Dim action = _inputSetting.
                    GetTrigger(triggerKey, triggerValue).
                    GetOrElse(Function(trigger) _
                        trigger.Actions.FirstOrDefault( _
                            Function(actionItem) actionItem.Target = unitItem.Key AndAlso
                                        actionItem.Type = TriggerActionType.ChangeItem), Nothing)

                Dim distInput = action.
                    GetOrElse(Function(actionItem) actionItem.Parameters.FirstOrDefault(), Nothing).
                    GetOrElse(Function(parameter) _
                        _inputSetting.Others.
                            FirstOrDefault(Function(other) other.Key = parameter), Nothing)

                Dim distEditor = distInput.
                    GetOrElse(Function(other) _
                        other.Editors.FirstOrDefault(Function(editor) editor.Type = TransferEditorType.ComboBox), Nothing)

                Return distEditor.GetOrElse(Function(combo) _
                    combo.Items.FirstOrDefault(Function(item) Equals(unitItem.Values(inputIndex), item.Value)), Nothing) _
                        .GetOrElse(Function(item) item.Content, Nothing)
            End If
        End Function

        Private Function GetNumberInputValue(inputEditor As TransferEditor, inputIndex As Integer, inputItem As TransferInputItem, unitItem As TransferUnitItem, allUnitItems As IEnumerable(Of TransferUnitItem)) As Object
            Dim value = unitItem.Values(inputIndex)

            If value IsNot Nothing AndAlso Not String.IsNullOrEmpty(inputEditor.Digit) Then
                Return Convert.ToDouble(value).ToString(inputEditor.Digit)
            Else
                Return value
            End If
        End Function

        ''' <summary>
        ''' Looks at the editor after this one. If it exists and is not a radio button, its value is
        ''' appended to the first item's content; for example, "Set" followed by a Number value 25
        ''' gives "Set 25". Otherwise only that content is returned.
        ''' </summary>
        Private Function GetRadioButtonInputValue(inputEditor As TransferEditor, inputIndex As Integer, inputItem As TransferInputItem, unitItem As TransferUnitItem, allUnitItems As IEnumerable(Of TransferUnitItem)) As Object
            Dim editorCount = inputItem.Editors _
                .SkipWhile(Function(editor) editor.Type = TransferEditorType.CheckBox) _
                .ElementAtOrDefault(inputIndex + 1)

            If editorCount IsNot Nothing AndAlso editorCount.Type <> TransferEditorType.RadioButton Then
                Return String.Format("{0} {1}", inputEditor.Items(0).Content, GetInputValue(inputIndex + 1, inputItem, unitItem, allUnitItems))
            Else
                Return inputEditor.Items(0).Content
            End If
        End Function
    End Class

End Namespace
