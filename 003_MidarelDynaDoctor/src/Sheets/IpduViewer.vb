' Shows IPDU data as a bit grid: column 0 holds each item's check code, and every later column
' stands for one bit, grouped under the data column it belongs to. SetValue rebuilds the column
' headers from Data.Columns, then writes one row per entry in Data.Items. Data must be set before
' SetValue is called.
Namespace Sheets

Public Class IpduViewer
    Inherits AbstractSheets

    Private Enum Columns
        CheckCode       'チェックコード
        BitStartIndex   'ビット開始位置
    End Enum

    Public Sub New(ByVal baseSheets As UI.Forms.Control.BaseSheet)
        MyBase.New(baseSheets)
    End Sub

    Public Property Data() As Entity.IpduData

#Region "メソッド"

    Public Overrides Sub SetValue()
        Try

            BaseSheets.BeginUpdate()

            ' Rows are cleared first, so SetItem can grow the sheet one row at a time as the
            ' indexes come in order.
            BaseSheets.MaxRows = 0

            SetColumnLayout()   '列のレイアウトを設定

            For index As Integer = 0 To Data.Items.Count - 1

                SetItem(index, Data.Items(index))

            Next

        Finally
            ' Row heights are refitted even when filling fails, before the update ends.
            BaseSheets.AutofitRowHeight()

            BaseSheets.EndUpdate()
        End Try
    End Sub

    Private Sub SetColumnLayout()
        ' Bit columns start at index 1, and startIndex moves on by each data column's BitCount.
        ' Example: a column A with 1 bit and a column B with 3 bits put A at column 1 and B at
        ' columns 2 to 4, with startIndex going 1, 2, 5.
        Dim startIndex As Integer = 1
        '列を構成する
        BaseSheets.MaxColumns = 2

        'データに応じて列を追加する
        For Each dataColumn As Entity.IpduColumn In Data.Columns
            For i As Integer = 1 To dataColumn.BitCount
                Dim columnIndex As Integer = startIndex + i - 1
                If (BaseSheets.MaxColumns < columnIndex + 1) Then
                    BaseSheets.MaxColumns = columnIndex + 1
                End If
                If (columnIndex > 1) Then
                    ' Added columns copy the editor and width of column 1, the first bit column.
                    BaseSheets.Columns(columnIndex).Editor = BaseSheets.Columns(1).Editor
                    BaseSheets.Columns(columnIndex).Width = BaseSheets.Columns(1).Width
                End If
                BaseSheets.ColumnHeaders(columnIndex, 0).WordWrap = GrapeCity.Win.ElTabelleSheet.WordWrapMode.CharacterWrap
                BaseSheets.ColumnHeaders(columnIndex, 0).Caption = dataColumn.Name
                BaseSheets.ColumnHeaders(columnIndex, 1).Caption = i.ToString
            Next

            '下段で結合するカラム数を設定
            Dim mergindNumber As Integer
            ' A one-bit column's name cell is merged down over both header rows (A covers column
            ' 1, rows 0 to 1). Wider columns merge only row 0 across their bits (B covers columns
            ' 2 to 4), so the bit numbers stay visible in row 1.
            If (dataColumn.BitCount = 1) Then
                mergindNumber = 1
            Else
                mergindNumber = 0
            End If

            '同項目を結合
            Dim range As New GrapeCity.Win.ElTabelleSheet.Range(startIndex, 0, startIndex + dataColumn.BitCount - 1, mergindNumber)
            BaseSheets.ColumnHeaders.Merge(range)

            startIndex += dataColumn.BitCount
        Next

    End Sub

    Private Sub SetItem(ByVal rowIndex As Integer, ByVal item As Entity.IpduItem)
        If (BaseSheets.MaxRows < rowIndex + 1) Then
            BaseSheets.MaxRows = rowIndex + 1
        End If

        BaseSheets.SetValue(Columns.CheckCode, rowIndex, item.Code)

        For columnIndex As Integer = 1 To BaseSheets.MaxColumns - 1
            ' Column c shows bit c-1 of Element. Element 5 shows 1 in columns 1 and 3. Element
            ' holds 32 bits, so columns past 32 show 0.
            Dim isOn As Boolean = columnIndex <= 32 AndAlso ((item.Element >> (columnIndex - 1)) And 1) = 1
            BaseSheets.SetValue(columnIndex, rowIndex, If(isOn, 1, 0))
        Next

    End Sub

#End Region

End Class
End Namespace
