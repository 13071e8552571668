' Lets the user edit a two-row, sixteen-column grid of hex bytes plus a hex data count and start
' address, then hands them to a serial or parallel preserver, picked by the communication format
' setting, which does the sending. Execute builds a new preserver from the current text boxes, the
' shared DataTable and the queue given to the constructor, then starts it. Only repeat mode marks
' the form as sending: the send button is disabled, Cancel and closing stop the preserver, and
' validated count or address edits are pushed straight into the running preserver.
Imports VALRIVIA.Framework.Globalization
Imports Midarel.DynaDoctor.Measurement


Public Class TransferWindow
    Inherits BaseWindow

#Region "fields"

    Private _dataCount As Integer = 0
    Private _address As Integer = 0
    ''' <summary>
    ''' Holds the byte grid as two-character hex strings; the same DataTable object is bound to the
    ''' grid and handed to each preserver.
    ''' </summary>
    Private _table As DataTable
    ''' <summary>
    ''' True only from a repeat-mode Execute until Cancel; it gates Stop calls and live
    ''' count/address updates.
    ''' </summary>
    Private _isSending As Boolean = False
    Private _isRepeat As Boolean = False
    Private _thread As Threading.Thread = Nothing
    ''' <summary>
    ''' Nothing until the first Execute, then replaced by a new instance on every send.
    ''' </summary>
    Private _preserver As AbstractPreserver
    Private _queue As Queue


#End Region


#Region "form event"

    Private Sub TransferWindow_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try

            ' Only repeat mode sets the flag, and Execute assigns _preserver before setting it, so
            ' Stop is never reached with no preserver.
            If _isSending Then
                _preserver.Stop()
            End If

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

#End Region


#Region "control event"

    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        DirectCast(sender, TextBox).SelectAll()
    End Sub

    Private Sub TextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim textBox = DirectCast(sender, TextBox)

        '16進数で無い場合はフォーカスを戻す
        If Me.IsHexaDecimal(textBox.Text) = False Then
            ' Focus is returned so the user cannot leave the box until the text parses as hex; the
            ' text also stays red.
            textBox.Focus()
            Exit Sub
        End If

        ' Boxes other than the two named ones get no upper bound.
        Dim max As Integer = Int32.MaxValue

        Select Case textBox.Name

            Case "DataCountTextBox"
                ' 0x1F, matching the "1F" default; e.g. "20" is 32 and is rejected.
                max = 31
            Case "AddressTextBox"
                max = 65535
            Case Else

        End Select

        ' An eight-digit value with the top bit set, such as "80000000", parses as negative and is
        ' caught by the lower bound.
        Dim value As Integer = Convert.ToInt32(textBox.Text, 16)
        If value < 0 OrElse value > max Then
            textBox.Focus()
            Exit Sub
        End If

        '文字色を戻す
        textBox.ForeColor = Color.Black

        '送信中は即反映
        If _isSending Then
            ' Outside repeat sending the new values are only read by the next Execute.
            Select Case textBox.Name

                Case "DataCountTextBox"
                    _preserver.DataCount = Convert.ToInt32(textBox.Text, 16)

                Case "AddressTextBox"
                    _preserver.Address = Convert.ToInt32(textBox.Text, 16)

                Case Else

            End Select
        End If
    End Sub

    Private Sub TextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        '変更があった場合は文字色を変更
        DirectCast(sender, TextBox).ForeColor = Color.Red

    End Sub
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendButton.Click

        Try

            Call Me.Execute()

        Catch ex As Exception
            Me.ShowException(ex)
        End Try

    End Sub

    Private Sub CancelActionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelActionButton.Click

        Try

            If _isSending Then

                _preserver.Stop()

                SendButton.Enabled = True

                _isSending = False

            Else
                '閉じる
                Me.Close()

            End If

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub SendDataGridView_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles SendDataGridView.CellPainting

        ' A negative column index with a real row means a row header cell.
        If e.ColumnIndex < 0 AndAlso e.RowIndex >= 0 Then
            ' The default background and border are painted first, then the label is drawn over
            ' them; Handled stops the default header painting.
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)

            Dim r As Rectangle = e.CellBounds
            r.Inflate(-2, -2)

            ' Row 0 shows "0x" and row 1 shows "1x", set against the hex digit column captions.
            TextRenderer.DrawText(e.Graphics, e.RowIndex.ToString + "x", e.CellStyle.Font, r, e.CellStyle.ForeColor, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
            e.Handled = True
        End If

    End Sub

    Private Sub SendDataGridView_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles SendDataGridView.CellValidating

        Try

            Dim dataGridView = DirectCast(sender, DataGridView)

            '入力最大桁数2桁
            If e.FormattedValue.ToString.Length > 2 Then
                ' CancelEdit reverts the cell to its previous value, and Cancel keeps the cell in
                ' edit focus.
                dataGridView.CancelEdit()
                e.Cancel = True
                Exit Sub

                '16進数判定
            ElseIf Me.IsHexaDecimal(e.FormattedValue.ToString) Then

                '0-255
                Dim data = Convert.ToInt32(e.FormattedValue.ToString, 16).ToString

                Dim result As Byte = 0
                If Byte.TryParse(data, result) Then
                    Exit Sub
                End If
            End If

            '入力エラー
            dataGridView.CancelEdit()
            e.Cancel = True


        Catch ex As Exception
            Me.ShowException(ex)
        End Try

    End Sub

#End Region


#Region "constructor"

    Public Sub New()

        Call Me.InitializeComponent()

    End Sub

    Public Sub New(ByVal queue As Queue)

        ' Chains to the parameterless constructor so the designer controls exist before the queue
        ' is stored.
        Me.New()

        _queue = queue

    End Sub

#End Region


#Region "overrides"

    Protected Overrides Sub Initialize()

        MyBase.Initialize()

        Dim dataColumn As DataColumn

        '列作成
        _table = New DataTable

        ' Columns are captioned and named "0" through "F", so each cell is one byte offset within
        ' its row.
        For index As Integer = 0 To 15
            dataColumn = New DataColumn
            dataColumn.Caption = index.ToString("X")
            dataColumn.ColumnName = dataColumn.Caption
            dataColumn.DataType = GetType(String)
            dataColumn.DefaultValue = "00"
            _table.Columns.Add(dataColumn)
        Next

        '行作成
        For index As Integer = 0 To 1
            ' Two rows of sixteen give 32 cells, each starting at "00" from the column default.
            _table.Rows.Add()
        Next


        '列幅調整とセル制約
        With SendDataGridView
            .DataSource = _table

            ' These columns are generated automatically from the DataSource binding on the
            ' previous line.
            For Each column As DataGridViewColumn In .Columns
                column.SortMode = DataGridViewColumnSortMode.NotSortable
                column.Width = 30
            Next

            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .BorderStyle = BorderStyle.None

            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        End With

        '文字数量の初期値設定
        DataCountTextBox.Text = "1F"
        AddressTextBox.Text = "0000"


        '文字色変更ハンドラの登録
        AddHandler Me.DataCountTextBox.Enter, AddressOf Me.TextBox_Enter
        AddHandler Me.DataCountTextBox.Leave, AddressOf Me.TextBox_Leave
        AddHandler Me.DataCountTextBox.TextChanged, AddressOf Me.TextBox_TextChanged
        AddHandler Me.AddressTextBox.Enter, AddressOf Me.TextBox_Enter
        AddHandler Me.AddressTextBox.Leave, AddressOf Me.TextBox_Leave
        AddHandler Me.AddressTextBox.TextChanged, AddressOf Me.TextBox_TextChanged

    End Sub

#End Region


#Region "methods"


    Private Sub Execute()


        '通信プロトコルに応じてﾌﾟﾘｻﾞｰﾊﾞｰを使い分ける
        Select Case Parameter.SerialSetting.CommunicationFormat
            Case CommunicationFormat.Serial
                _preserver = New SerialPreserver()
            Case CommunicationFormat.Parallel
                _preserver = New ParallelPreserver()
            Case Else
        End Select


        '設定
        With _preserver

            ' The text is parsed as it stands; a value still shown in red is used without Leave's
            ' range check.
            .DataCount = Convert.ToInt32(DataCountTextBox.Text, 16)
            .Address = Convert.ToInt32(AddressTextBox.Text, 16)
            .Table = _table
            .Queue = _queue
            .IsRepeat = RepeatCheckBox.Checked

            '送信中の動作をフォームコントロール側で処理
            If RepeatCheckBox.Checked Then

                '送信ボタン無効
                SendButton.Enabled = False

                '繰り返し
                _isRepeat = True

                '送信中
                _isSending = True

            Else

                _isRepeat = False

            End If

        End With

        '実行
        _preserver.Start()

    End Sub

    Private Function IsHexaDecimal(ByVal value As String) As Boolean

        Try

            ' Only parsing is tested: success means the text is hex digits within the Int64 range.
            ' The result is discarded.
            Convert.ToInt64(value, 16)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region


End Class
