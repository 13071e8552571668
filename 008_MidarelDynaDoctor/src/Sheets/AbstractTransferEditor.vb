' Base class for sheet editors that turn transfer input settings into typed cell editors and keep
' related cells consistent while the user edits. The constructor subscribes to the sheet's check,
' selection, value and key events. Value changes go to SynchronizeEnabled for check boxes and to
' SynchronizeRadioChecked for radio groups. Row 0 of each column summarises rows 1 through the
' last activatable row: SynchronizeValue copies a row-0 edit down to those rows and folds an edit
' in a lower row back into row 0, making a check box three-state when the rows disagree. The input
' setting is read from disk once per instance and then cached.
Imports GrapeCity.Win.ElTabelleSheet
Imports GrapeCity.Win.ElTabelleSheet.Editors
Imports VALRIVIA.Framework.Globalization.Localizer
Imports VALRIVIA.Framework.UI.Forms.Control
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports Midarel.DynaDoctor.UI.Forms.Function

Namespace Sheets
    ''' <summary>传输设定编辑</summary>
    Public MustInherit Class AbstractTransferEditor
        Inherits AbstractSheets

        Private _parameter As Parameter
        ''' <summary>
        ''' Cached by LoadInputSetting: it stays Nothing until the first call and is never reset, so
        ''' later calls return the same object.
        ''' </summary>
        Private _inputSetting As TransferInputSetting

        Protected Sub New(baseSheets As BaseSheet, parameter As Parameter)
            MyBase.New(baseSheets)

            _parameter = parameter

            ' KeyDown is reached through the Control base type, while the other three handlers use
            ' events of the sheet itself.
            AddHandler baseSheets.CellCheckedChanged, AddressOf BaseSheet_CellCheckedChanged
            AddHandler baseSheets.CellSelectedIndexChanged, AddressOf BaseSheet_CellSelectedIndexChanged
            AddHandler CType(baseSheets, Control).KeyDown, AddressOf BaseSheet_KeyDown
            AddHandler baseSheets.ValueChanged, AddressOf BaseSheet_ValueChanged
        End Sub

#Region "事件"
        ''' <summary>处理表单中的单元被检查正在改变事件。</summary>
        Private Sub BaseSheet_CellCheckedChanged(sender As Object, e As CellNotifyEventArgs)
            ' A check toggle and a selection change both issue the same SheetCheckConfirm action
            ' on the sheet.
            BaseSheets.KeyAction(KeyAction.SheetCheckConfirm)
        End Sub
        ''' <summary>处理表单中的所选内容正在更改时发生事件。</summary>
        Private Sub BaseSheet_CellSelectedIndexChanged(sender As Object, e As CellNotifyEventArgs)
            BaseSheets.KeyAction(KeyAction.SheetCheckConfirm)
        End Sub
        ''' <summary>发生于值已更改时</summary>
        Private Sub BaseSheet_ValueChanged(sender As Object, e As ValueChangedEventArgs)
            ' Select Case True takes the first branch whose editor type matches, so cells with any
            ' other editor cause no synchronisation.
            Select Case True
                Case TypeOf BaseSheets(e.Position.Column, e.Position.Row).Editor Is CheckBoxEditor
                    ' 同步IsChecked状态
                    SynchronizeEnabled(e.Position.Column, e.Position.Row)
                Case TypeOf BaseSheets(e.Position.Column, e.Position.Row).Editor Is RadioGroupEditor
                    SynchronizeRadioChecked(e.Position.Column, e.Position.Row)
            End Select
        End Sub
        ''' <summary>发生于按下键时</summary>
        Private Sub BaseSheet_KeyDown(sender As Object, e As KeyEventArgs)
            ' 不允许在非编辑状态下删除单元格内容
            If Not BaseSheets.EditState Then
                ' Handled is assigned, not only set to True, so keys other than Delete pass
                ' through; while the sheet is editing, Delete is left to the editor.
                e.Handled = (e.KeyCode = Keys.Delete)
            End If
        End Sub
#End Region

#Region "方法"

        ''' <summary>创建单元格编辑器实例</summary>
        Protected Function CreateGridEditor(editor As TransferEditor) As GridEditor
            ' Each TransferEditorType maps to one sheet editor, and any type not listed falls
            ' through to the exception at the end.
            Select Case editor.Type
                Case TransferEditorType.Number
                    ' Inside the With block, .Format first reads the new editor's default format,
                    ' so only the digit count is replaced while its prefixes, suffixes and
                    ' zero/null texts are kept; DisplayFormat then reuses that same new format.
                    Return New NumberEditor() With {
                         .MinValue = editor.MinValue,
                         .MaxValue = editor.MaxValue,
                         .Format = New NumberFormat(editor.Digit, .Format.PositivePrefix, .Format.PositiveSuffix, .Format.NegativePrefix, .Format.NegativeSuffix, .Format.Zero, .Format.Null),
                         .DisplayFormat = .Format
                    }
                Case TransferEditorType.RadioButton
                    Dim radioCell = New RadioGroupEditor()
                    ' The radio options are the items' Content values, in the order they are
                    ' listed.
                    radioCell.Items.AddRange(editor.Items.Select(Function(item) item.Content).ToArray())
                    Return radioCell
                Case TransferEditorType.CheckBox
                    Dim checkBoxCell = New CheckBoxEditor()
                    ' Only the first item is used, as the check box caption; with no items the box
                    ' has no text, and GetAlignHorizontal centres it.
                    If editor.Items.Count > 0 Then
                        checkBoxCell.Text = editor.Items(0).Content.ToString()
                    End If
                    Return checkBoxCell
                Case TransferEditorType.ComboBox
                    ' The combo is not editable, and ValueAsIndex False makes the cell's value the
                    ' item's Value rather than its position in the list.
                    Dim comboCell = New SuperiorComboEditor() With {
                         .Editable = False,
                         .ValueAsIndex = False
                    }
                    comboCell.Items.AddRange(editor.Items.Select(Function(res) New ComboItem() With {.Content = res.Content, .Description = res.Description, .Value = res.Value}).ToArray())
                    Return comboCell
                Case TransferEditorType.Mask
                    Return New MaskEditor() With {.Format = New MaskFormat(editor.Format, "", "")}
                Case TransferEditorType.Label
                    Dim labelCell = New LabelEditor()
                    If editor.Items.Count > 0 Then
                        labelCell.Text = editor.Items(0).Content.ToString()
                    End If
                    Return labelCell
            End Select
            ' Reached only for a type that none of the Case branches handle.
            Throw New System.InvalidOperationException()
        End Function
        ''' <summary>获取单元对齐位置</summary>
        Protected Function GetAlignHorizontal(editor As TransferEditor) As AlignHorizontal
            ' Numbers align right, while labels and check boxes without a caption are centred; a
            ' check box with a caption falls through to Inherit like every other type.
            Select Case editor.Type
                Case TransferEditorType.Number
                    Return AlignHorizontal.Right
                Case TransferEditorType.CheckBox
                    If editor.Items.Count = 0 Then
                        Return AlignHorizontal.Center
                    End If
                Case TransferEditorType.Label
                    Return AlignHorizontal.Center
            End Select
            Return AlignHorizontal.Inherit
        End Function
        ''' <summary>加载输入设定</summary>
        Protected Function LoadInputSetting() As TransferInputSetting
            ' The path joins the application folder with the connected equipment's TransferInput
            ' file name, and it is resolved only on the first call.
            If _inputSetting Is Nothing Then
                Dim settingPath = IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath(), _parameter.GetConnectedEquipment().TransferInput)
                Dim manager = New TransferInputSettingManager()
                _inputSetting = manager.Read(settingPath)
            End If
            Return _inputSetting
        End Function
        ''' <summary>同步IsChecked状态</summary>
        Protected Sub SynchronizeEnabled()
            For columnIndex As Integer = 0 To BaseSheets.MaxColumns - 1
                For rowIndex As Integer = 0 To BaseSheets.MaxRows - 1
                    SynchronizeEnabled(columnIndex, rowIndex)
                Next
            Next
        End Sub
        ''' <summary>同步IsChecked状态。</summary>
        Protected Sub SynchronizeEnabled(columnIndex As Integer, rowIndex As Integer)
            ' Only check-box cells control enabling; a cell with any other editor is ignored.
            Dim checkBoxCell = TryCast(BaseSheets(columnIndex, rowIndex).Editor, CheckBoxEditor)
            If checkBoxCell Is Nothing Then
                Return
            End If

            Dim spec = BaseSheets.GetValue(Of ThreeCheckedState)(columnIndex, rowIndex)
            ' Walks right from the check box and stops at the next check box or label, so each
            ' check box controls only the cells up to that boundary. Example: an unchecked check
            ' box in column 2, numbers in columns 3 and 4 and a label in column 5 means columns 3
            ' and 4 are disabled and cleared, and column 5 onward is untouched.
            For col = columnIndex + 1 To BaseSheets.MaxColumns - 1
                Select Case True
                    Case TypeOf BaseSheets(col, rowIndex).Editor Is CheckBoxEditor
                        Exit For
                    Case TypeOf BaseSheets(col, rowIndex).Editor Is LabelEditor
                        Exit For
                    Case Else
                        BaseSheets(col, rowIndex).Enabled = spec.IsChecked()
                        ' Any state other than fully Checked, Mixed included, clears the dependent
                        ' values, whatever Enabled was set to.
                        If spec <> ThreeCheckedState.Checked Then
                            BaseSheets.SetValue(col, rowIndex, Nothing)
                        End If
                End Select
            Next
            Return
        End Sub
        ''' <summary>同步RadioChecked状态</summary>
        Protected Sub SynchronizeRadioChecked(columnIndex As Integer, rowIndex As Integer)
            ' An empty radio cell needs no exclusion, which also stops the clearing below from
            ' cascading if clearing raises further value changes.
            If BaseSheets.GetValue(columnIndex, rowIndex) Is Nothing Then
                Return
            End If

            ' Makes all radio groups in one row mutually exclusive: a selection in one group
            ' clears every other radio group in that row.
            For col = 0 To BaseSheets.MaxColumns - 1
                If (col <> columnIndex AndAlso TypeOf BaseSheets(col, rowIndex).Editor Is RadioGroupEditor) Then
                    BaseSheets.SetValue(col, rowIndex, Nothing)
                End If
            Next
            Return
        End Sub

        ''' <summary>同步数据</summary>
        Protected Sub SynchronizeValue(columnIndex As Integer, rowIndex As Integer)
            SynchronizeValue(New Position(columnIndex, rowIndex))
        End Sub
        ''' <summary>同步数据</summary>
        Protected Sub SynchronizeValue(position As Position)
            ' Row 0 is the column's summary row, and editing it overwrites every active row below
            ' with the same value.
            If position.Row = 0 Then
                Dim value = BaseSheets.GetValue(position)
                SetInputMode(position.Column, 0, value)

                ' GetMaxActiveRow returns the last row of the leading run of activatable cells, so
                ' the fill covers rows 1 to that row.
                Dim lastRow = GetMaxActiveRow(position.Column)
                Dim fillRange As New Range(position.Column, 1, position.Column, lastRow)
                BaseSheets.Fill(fillRange, value)
            Else
                Dim currentValue As Object = BaseSheets.GetValue(position)
                ' Skips row 0 of the column's stored values and compares the next GetMaxActiveRow
                ' values, which are rows 1 to the last active row, with the edited value. Example:
                ' if rows 1 to 3 hold 1, 1 and 0, row 0 gets Mixed in a check-box column or
                ' Nothing elsewhere; if they hold 1, 1 and 1, row 0 gets 1.
                Dim candidateValue = If(DirectCast(BaseSheets.Columns(position.Column).ValueBlock, Object()).Skip(1).Take(GetMaxActiveRow(position.Column)).ToArray().All(Function(value) Object.Equals(value, currentValue)), currentValue, GetIndeteminateValue(position.Column))
                ' The input mode is set before the value is written, so row 0's check box is
                ' already three-state when a Mixed value lands in it.
                SetInputMode(position.Column, 0, candidateValue)
                BaseSheets.SetValue(position.Column, 0, candidateValue)
            End If
        End Sub
        ''' <summary>设定数据同步值</summary>
        Protected Sub SetSynchronousValue(columnIndex As Integer, rowIndex As Integer, value As Object)
            SetSynchronousValue(New Position(columnIndex, rowIndex), value)
        End Sub
        ''' <summary>设定数据同步值</summary>
        Protected Sub SetSynchronousValue(position As Position, value As Object)
            BaseSheets.SetValue(position, value)
            SynchronizeValue(position)
        End Sub
        ''' <summary>设定输入模式</summary>
        ''' <remarks>因为不存在ThreeState值为False,IsChecked值为Indeterminate的数据</remarks>
        Protected Sub SetInputMode(columnIndex As Integer, rowIndex As Integer, candidateValue As Object)
            ' A cell without a check box keeps its editor unchanged.
            Dim editor = TryCast(BaseSheets(columnIndex, rowIndex).Editor, CheckBoxEditor)
            If editor Is Nothing Then
                Return
            End If

            ' Convert.ToInt32 turns Nothing into 0, so an empty candidate gives a two-state box,
            ' and only Mixed turns ThreeState on.
            Dim value = Convert.ToInt32(candidateValue)
            editor.ThreeState = (value = ThreeCheckedState.Mixed)
            ' The changed editor is assigned back to the cell so the sheet applies the new
            ' ThreeState setting.
            BaseSheets(columnIndex, rowIndex).Editor = editor
        End Sub
        ''' <summary>获取拥有数据的最大行号</summary>
        Private Function GetMaxActiveRow(columnIndex As Integer) As Integer
            ' Starting at -1 means a column whose row 0 cannot be activated reports no active
            ' rows; the scan stops at the first row that cannot be activated and ignores any
            ' activatable rows after it.
            Dim rowIndex = -1
            For row = 0 To BaseSheets.MaxRows - 1
                If Not BaseSheets(columnIndex, row).CanActivate Then
                    Exit For
                End If
                rowIndex = row
            Next
            Return rowIndex
        End Function
        ''' <summary>获取设置值</summary>
        Private Function GetIndeteminateValue(columnIndex As Integer) As Object
            ' The mixed value depends on the editor in row 0: a check box gets the Mixed state as
            ' an integer, and any other editor is cleared to Nothing.
            If TypeOf BaseSheets(columnIndex, 0).Editor Is CheckBoxEditor Then
                Return Convert.ToInt32(ThreeCheckedState.Mixed)
            End If
            Return Nothing
        End Function
#End Region

    End Class
End Namespace
