' Fills a grid with one row per check-code entity. The code, detected device and name go in the
' columns given by the Columns enum, and the entity itself is stored in the row's Tag so it can be
' found again later.
Namespace Sheets
Public Class CheckCodeSheets
    Inherits AbstractSheets

    Public Sub New(ByVal baseSheets As UI.Forms.Control.BaseSheet, ByVal checkCode As Entity.CheckCodeCollection)
        MyBase.New(baseSheets)
        _CheckCode = checkCode
    End Sub

    Private _CheckCode As Entity.CheckCodeCollection

    Public Property CheckCode() As Entity.CheckCodeCollection
        Get
            Return _CheckCode
        End Get
        Set(ByVal value As Entity.CheckCodeCollection)
            _CheckCode = value
        End Set
    End Property

    Public Enum Columns
        CheckCode       'チェックコード
        DetectingPoint  '検出個所
        OperatingElement '操作要素
    End Enum

    Public Overrides Sub SetValue()

        Try
            BaseSheets.BeginUpdate()

            ' The row count is set to the collection size first, so an empty collection leaves no
            ' rows. CheckCode must be set, because Count is read with no check.
            BaseSheets.MaxRows = CheckCode.Count

            For index As Integer = 0 To BaseSheets.MaxRows - 1

                ' チェックコード情報を取得
                Dim checkCodeEnt As Entity.CheckCodeEntity = CheckCode(index)

                ' 行に設定項目を追加
                BaseSheets.SetValue(Columns.CheckCode, index, checkCodeEnt.Code)
                BaseSheets.SetValue(Columns.DetectingPoint, index, checkCodeEnt.DetectedDevice)
                BaseSheets.SetValue(Columns.OperatingElement, index, checkCodeEnt.Name)

                BaseSheets.Rows(index).Tag = checkCodeEnt
            Next

        Finally
            ' EndUpdate is in Finally so the sheet leaves update mode even when reading an entity
            ' throws.
            BaseSheets.EndUpdate()
        End Try

    End Sub

End Class
End Namespace
