' Fills a sheet control's layout, captions and cell texts from a check-sheet definition and a
' report template. Derived editors then load their own data on top. SetItem loads the template
' from ReportTemplatePath, reads the check-sheet file of the system unit's outdoor equipment, and
' takes the entity named by the derived class's SheetName. Each item's destination position
' chooses one routine: a "*" row or column shows or hides a whole column or row, an "H" prefix
' writes a header caption, and anything else writes template text into a cell. ReportTemplatePath
' must be set before SetItem runs.
Imports VALRIVIA.Framework.UI.Forms
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Report
Imports GrapeCity.Win.ElTabelleSheet.Editors
Imports VALRIVIA.Framework.Globalization.Localizer

Namespace Sheets

    Public MustInherit Class AbstractResultEditor
        Inherits AbstractReportEditor

#Region "変数"

        ''' <summary>
        ''' Set once by the constructor together with _equipments; GetEquipment combines the two to
        ''' find the outdoor equipment.
        ''' </summary>
        Private _systemUnit As Entity.SystemUnitEntity
        Private _equipments As Entity.EquipmentCollection
        ''' <summary>
        ''' Both managers are created anew on each SetItem call. The header and cell helpers read
        ''' _reportFileManager, so they only work once SetItem has created it.
        ''' </summary>
        Private _checkSheetManager As Manager.CheckSheetManager
        Private _reportFileManager As Manager.ReportFileManager
        Private _ReportTemplatePath As String

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' シート名を取得します。
        ''' </summary>
        ''' <value>シート名</value>
        Protected MustOverride ReadOnly Property SheetName As String

        ''' <summary>
        ''' エディタの内容チェックを行います。
        ''' </summary>
        Public MustOverride Sub Check()

        ''' <summary>
        ''' レポートテンプレートのパスを取得・設定します。
        ''' </summary>
        ''' <value>レポートテンプレートパス</value>
        ''' <returns>レポートテンプレートパス</returns>
        Public Property ReportTemplatePath As String
            Get
                Return _ReportTemplatePath
            End Get
            Set(ByVal value As String)
                _ReportTemplatePath = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        Public Sub New(ByVal baseSheets As UI.Forms.Control.BaseSheet, ByVal systemUnit As Entity.SystemUnitEntity, ByVal equipments As Entity.EquipmentCollection)
            MyBase.New(baseSheets)

            _systemUnit = systemUnit
            _equipments = equipments

        End Sub

#End Region

        ''' <summary>
        ''' Returns an empty string when no outdoor equipment is found. Otherwise it joins the
        ''' application path with the equipment's CheckSheet file and passes the result through
        ''' LocalizeUtil.ConvertToLocalizePath.
        ''' </summary>
        Private Function GetCheckSheetPath() As String
            Dim equipment As ConnectableEquipmentEntity = GetEquipment()

            If equipment Is Nothing Then
                Return String.Empty
            End If

            Return Common.Util.LocalizeUtil.ConvertToLocalizePath(System.IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath(), equipment.CheckSheet))
        End Function

        Public Sub SetItem()

            Try
                ' EndUpdate sits in the Finally block, so redrawing resumes even when reading or
                ' parsing throws partway through the items.
                BaseSheets.BeginUpdate()

                _checkSheetManager = New CheckSheetManager
                _reportFileManager = New ReportFileManager(ExcelManagerFactory.Create)

                ' The template must be loaded before the loop, because every caption and cell text
                ' below is read from it through GetText.
                _reportFileManager.Load(ReportTemplatePath)

                Dim sheet As CheckSheetEntity = _checkSheetManager.Read(GetCheckSheetPath).GetEntity(SheetName)

                For Each item As CheckItemEntity In sheet.Items

                    ' Items without a destination position are skipped.
                    If item.DestinationPosition.IsEmpty Then
                        Continue For
                    End If

                    ' The order of tests matters: "*" is checked before any "H" prefix, and the
                    ' corner case (both parts start with "H") is checked before the column-only
                    ' and row-only header cases, which would otherwise catch it.
                    If item.DestinationPosition.Row = "*" Then
                        ''縦項目指定の場合
                        SetColumnItem(sheet, item)
                        Continue For
                    End If

                    If item.DestinationPosition.Column = "*" Then
                        ''横項目指定の場合
                        SetRowItem(sheet, item)
                        Continue For
                    End If

                    ' ToUpper makes a lowercase "h2" match the same way as "H2".
                    If item.DestinationPosition.Column.ToUpper.StartsWith("H") AndAlso
                                          item.DestinationPosition.Row.ToUpper.StartsWith("H") Then
                        ''隅見出し指定の場合
                        SetCornerHeaderItem(sheet, item)
                        Continue For
                    End If

                    If item.DestinationPosition.Column.ToUpper.StartsWith("H") Then
                        ''列見出し指定場合
                        SetColumnHeaderItem(sheet, item)
                        Continue For
                    End If

                    If item.DestinationPosition.Row.ToUpper.StartsWith("H") Then
                        ''行見出し指定場合
                        SetRowHeaderItem(sheet, item)
                        Continue For
                    End If


                    ''セル指定の場合

                    SetCellItem(sheet, item)

                Next

            Finally
                BaseSheets.EndUpdate()

            End Try

        End Sub

        Private Sub SetColumnItem(ByVal sheet As CheckSheetEntity, ByVal item As CheckItemEntity)
            ' The destination column is a zero-based index. For example, column "7" with
            ' MaxColumns 5 raises MaxColumns to 8, so index 7 exists. The size only grows and
            ' never shrinks.
            Dim column As Integer = Integer.Parse(item.DestinationPosition.Column)

            If BaseSheets.MaxColumns < column + 1 Then
                BaseSheets.MaxColumns = column + 1
            End If

            BaseSheets.Columns(column).Hidden = Not item.Visible
        End Sub

        Private Sub SetRowItem(ByVal sheet As CheckSheetEntity, ByVal item As CheckItemEntity)
            Dim row As Integer = Integer.Parse(item.DestinationPosition.Row)

            If BaseSheets.MaxRows < row + 1 Then
                BaseSheets.MaxRows = row + 1
            End If

            BaseSheets.Rows(row).Hidden = Not item.Visible
        End Sub

        Private Sub SetCornerHeaderItem(ByVal sheet As CheckSheetEntity, ByVal item As CheckItemEntity)
            ' Every "H" is removed before parsing, so Column "H2" and Row "H0" address
            ' CornerHeaders(2, 0).
            Dim column As Integer = Integer.Parse(item.DestinationPosition.Column.ToUpper.Replace("H", String.Empty))
            Dim row As Integer = Integer.Parse(item.DestinationPosition.Row.ToUpper.Replace("H", String.Empty))

            ' The caption comes from the template sheet that has the check sheet's name, read at
            ' the item's source column and row, with line breaks normalized.
            BaseSheets.CornerHeaders.Item(column, row).Caption = ReplaceLfToNewLine(_reportFileManager.GetText(sheet.Name, Integer.Parse(item.SourcePosition.Column), Integer.Parse(item.SourcePosition.Row)))
        End Sub

        Private Sub SetColumnHeaderItem(ByVal sheet As CheckSheetEntity, ByVal item As CheckItemEntity)
            ' A column header takes its column from the "H"-stripped text and its row as a plain
            ' number. For example, Column "H0" with Row "1" writes ColumnHeaders(0, 1).
            Dim column As Integer = Integer.Parse(item.DestinationPosition.Column.ToUpper.Replace("H", String.Empty))
            Dim row As Integer = Integer.Parse(item.DestinationPosition.Row)

            BaseSheets.ColumnHeaders.Item(column, row).Caption = ReplaceLfToNewLine(_reportFileManager.GetText(sheet.Name, Integer.Parse(item.SourcePosition.Column), Integer.Parse(item.SourcePosition.Row)))
        End Sub

        Private Sub SetRowHeaderItem(ByVal sheet As CheckSheetEntity, ByVal item As CheckItemEntity)
            ' This mirrors the column header case: the column is parsed as is, and the "H" prefix
            ' is stripped from the row.
            Dim column As Integer = Integer.Parse(item.DestinationPosition.Column)
            Dim row As Integer = Integer.Parse(item.DestinationPosition.Row.ToUpper.Replace("H", String.Empty))

            BaseSheets.RowHeaders.Item(column, row).Caption = ReplaceLfToNewLine(_reportFileManager.GetText(sheet.Name, Integer.Parse(item.SourcePosition.Column), Integer.Parse(item.SourcePosition.Row)))
        End Sub

        ''' <summary>
        ''' Grows the sheet in both directions so the target cell exists, then writes the template
        ''' text at the source position with SetText.
        ''' </summary>
        Private Sub SetCellItem(ByVal sheet As CheckSheetEntity, ByVal item As CheckItemEntity)
            Dim column As Integer = Integer.Parse(item.DestinationPosition.Column)

            If BaseSheets.MaxColumns < column + 1 Then
                BaseSheets.MaxColumns = column + 1
            End If

            Dim row As Integer = Integer.Parse(item.DestinationPosition.Row)
            If BaseSheets.MaxRows < row + 1 Then
                BaseSheets.MaxRows = row + 1
            End If

            Dim sourceColumn As Integer = Integer.Parse(item.SourcePosition.Column)
            Dim sourceRow As Integer = Integer.Parse(item.SourcePosition.Row)
            Dim formula As String = ReplaceLfToNewLine(_reportFileManager.GetText(sheet.Name, sourceColumn, sourceRow))
            BaseSheets.SetText(column, row, formula)
        End Sub


        ''' <summary>
        ''' Clears the editor first, so calling this again replaces the list instead of adding to
        ''' it. Each resource item becomes one ComboItem with the same Content and Value.
        ''' </summary>
        Protected Sub SetEditorResource(ByVal editor As SuperiorComboEditor, ByVal resourceEntity As ResourceEntity)

            editor.Items.Clear()

            For Each item As ResourceItem In resourceEntity.Items
                Dim tag As New ComboItem
                tag.Content = item.Content
                tag.Value = item.Value
                editor.Items.Add(tag)
            Next

        End Sub

        ''' <summary>
        ''' Looks up the Outdoor equipment for the system unit's No. Its result drives both the
        ''' check-sheet path here and the layout file in derived editors.
        ''' </summary>
        Protected Function GetEquipment() As Entity.ConnectableEquipmentEntity
            Return _equipments.GetEquipment(EquipmentType.Outdoor, _systemUnit.No)
        End Function

        ''' <summary>
        ''' A bare LF becomes CRLF only when the text contains no CRLF at all. For example, "a" LF
        ''' "b" becomes "a" CRLF "b", but text that already holds one CRLF is returned unchanged
        ''' even if it also has bare LFs.
        ''' </summary>
        Private Function ReplaceLfToNewLine(ByVal baseText As String) As String
            Dim result As String = baseText
            If result.Contains(vbLf) AndAlso Not result.Contains(vbCrLf) Then
                result = result.Replace(vbLf, vbCrLf)
            End If
            Return result
        End Function

    End Class

End Namespace
