' Fills a spreadsheet grid from a collection of indication items and keeps its cells, column
' visibility and row visibility in step with those items afterwards. SetItem lays the items out
' and stores each item in the Tag of the cell it occupies. UpdateItemVisible and
' UpdateItemContents later find the items again through GetCellItem and reapply their hidden
' state, colours and values. SetItem reads Section and TitleVisible, so they need to be set before
' it runs, while setting HiddenMode reruns the visibility pass at once. An optional animator is
' bound to the grid when it is constructed and receives animation requests through DrawAnimation.
Imports System
Imports System.Collections.Generic
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Language
Imports Midarel.DynaDoctor.UI.Forms.Control

Namespace Sheets
    Partial Public Class GridSheets
        Inherits AbstractSheets

        ''' <summary>
        ''' Starts with HiddenTarget set to All, which UpdateItemVisible tests flag by flag against
        ''' Column and Row.
        ''' </summary>
        Public Sub New(ByVal baseSheets As BaseSheet, _
                       ByVal analyzer As IProtocolAnalyzer)
            MyBase.New(baseSheets)
            _analyzer = analyzer
            Me.HiddenTarget = HiddenTarget.All
        End Sub

        ''' <summary>
        ''' Without an animator the grid behaves as the first constructor leaves it, and
        ''' DrawAnimation does nothing; with one, the animator is told which grid it draws on.
        ''' </summary>
        Public Sub New(ByVal baseSheets As BaseSheet, _
                       ByVal analyzer As IProtocolAnalyzer, _
                       ByVal animator As IGridAnimator)
            Me.New(baseSheets, analyzer)
            If animator IsNot Nothing Then
                _animator = animator
                _animator.SetTargetGrid(Me)
            End If
        End Sub

        ''' <summary>
        ''' Returns the item SetItem stored in the cell's Tag, or Nothing for a cell that holds no
        ''' item, so callers can skip empty cells.
        ''' </summary>
        Protected Function GetCellItem(ByVal columnIndex As Integer, _
                                       ByVal rowIndex As Integer) As IndicationItem
            Dim item As IndicationItem
            If TypeOf BaseSheets(columnIndex, rowIndex).Tag Is IndicationItem Then
                item = TryCast(BaseSheets(columnIndex, rowIndex).Tag, IndicationItem)
            Else
                item = Nothing
            End If

            Return item
        End Function

        ''' <summary>
        ''' Selects the Grid-group items for the current Section; a derived sheet can override this
        ''' to feed SetItem a different set of items.
        ''' </summary>
        Protected Overridable Function GetIndicationItems(ByVal source As IndicationCollection) As IEnumerable(Of IndicationItem)
            Return source.GetIndicationCollection(IndicationGroup.Grid, Section)
        End Function

        ''' <summary>
        ''' Items that share a Name share a row, and each item's Order picks its column. For
        ''' example, A with Order 0, A with Order 1 and B with Order 0 give row A with cells in
        ''' columns 0 and 1 and row B with a cell in column 0; in a three-column sheet, column 2 is
        ''' then hidden. New rows are appended after any existing rows, and the Finally block makes
        ''' sure EndUpdate runs even if an item throws.
        ''' </summary>
        Public Overridable Sub SetItem(ByVal source As IndicationCollection)
            Try
                BaseSheets.BeginUpdate()

                ' rowNames maps a Name to its row; columnMaxRows counts items per column and only
                ' serves to show which columns received any item.
                Dim rowNames As New Dictionary(Of String, Integer)
                Dim columnMaxRows As New Dictionary(Of Integer, Integer)
                For Each ii As IndicationItem In GetIndicationItems(source)
                    Dim row As Integer = -1
                    If Not rowNames.ContainsKey(ii.Name) Then
                        With BaseSheets
                            .MaxRows += 1
                            row = BaseSheets.MaxRows - 1
                            ' Empty names are never registered, so every item with an empty name
                            ' gets a row of its own.
                            If Not String.IsNullOrEmpty(ii.Name) Then
                                rowNames.Add(ii.Name, row)
                            End If

                            BaseSheets(ii.Order, row).Tag = ii
                            BaseSheets(ii.Order, row).AlignHorizontal = ii.HeaderAlign
                            ' The header is written only when the row is created; later items with
                            ' the same Name reuse that row and leave its header as it is.
                            SetHeader(row, ii)
                        End With
                    Else
                        row = rowNames(ii.Name)
                        BaseSheets(ii.Order, row).Tag = ii
                        BaseSheets(ii.Order, row).AlignHorizontal = ii.HeaderAlign
                    End If

                    If Not columnMaxRows.ContainsKey(ii.Order) Then
                        columnMaxRows.Add(ii.Order, 0)
                    End If
                    columnMaxRows(ii.Order) += 1
                Next

                If BaseSheets.RowHeaders.MaxColumns > 1 AndAlso _titleVisible Then
                    MergeRowHeader(0)
                End If

                ' Columns that received no item are hidden; columns that did receive one are left
                ' as they were, not forced visible.
                For index As Integer = 0 To BaseSheets.MaxColumns - 1
                    If Not columnMaxRows.ContainsKey(index) Then
                        BaseSheets.Columns(index).Hidden = True
                    End If
                Next

                If AllowAutofitRow Then
                    BaseSheets.AutofitMode = GrapeCity.Win.ElTabelleSheet.AutofitMode.Both
                    BaseSheets.AutofitRowHeight()
                End If
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' With two or more header columns and titles shown, the Title goes in header column 0 and
        ''' the Name in column 1; otherwise only the Name is written, in column 0.
        ''' </summary>
        Protected Overridable Sub SetHeader(ByVal row As Integer, _
                                            ByVal item As IndicationItem)
            If BaseSheets.RowHeaders.MaxColumns >= 2 AndAlso _titleVisible Then
                BaseSheets.RowHeaders(0, row).Caption = item.Title
                BaseSheets.RowHeaders(0, row).WordWrap = GrapeCity.Win.ElTabelleSheet.WordWrapMode.Character
                BaseSheets.RowHeaders(0, row).AlignHorizontal = item.HeaderAlign
                BaseSheets.RowHeaders(1, row).Caption = item.Name
                BaseSheets.RowHeaders(1, row).WordWrap = GrapeCity.Win.ElTabelleSheet.WordWrapMode.Character
                BaseSheets.RowHeaders(1, row).AlignHorizontal = item.HeaderAlign

                ' When Title and Name are the same text, the row's two header cells are merged so
                ' the text appears once.
                If MergeRowHeaderHorizontal AndAlso _
                    String.Equals(item.Title, item.Name) Then
                    BaseSheets.RowHeaders.Merge(New GrapeCity.Win.ElTabelleSheet.Range(0, row, 1, row))
                End If
            Else
                BaseSheets.RowHeaders(0, row).Caption = item.Name
                BaseSheets.RowHeaders(0, row).WordWrap = GrapeCity.Win.ElTabelleSheet.WordWrapMode.Character
                BaseSheets.RowHeaders(0, row).AlignHorizontal = item.HeaderAlign
            End If
        End Sub

#Region " Update Item "
        ''' <summary>
        ''' The column pass and the row pass each run only if HiddenTarget includes that flag.
        ''' Within a column or row, the last item found decides, because each item overwrites
        ''' visible; a column or row holding no item keeps its current state.
        ''' </summary>
        Public Sub UpdateItemVisible()
            If (Me.HiddenTarget And HiddenTarget.Column) = HiddenTarget.Column Then
                For columnIndex As Integer = 0 To BaseSheets.MaxColumns - 1
                    Dim visible As Boolean?
                    visible = Nothing
                    For index As Integer = 0 To BaseSheets.MaxRows - 1
                        Dim item As IndicationItem = GetCellItem(columnIndex, index)

                        If item IsNot Nothing Then
                            visible = Not item.Hidden(_hiddenMode)
                        End If
                    Next

                    If visible.HasValue Then
                        BaseSheets.Columns(columnIndex).Hidden = Not visible.Value
                    End If
                Next
            End If

            If (Me.HiddenTarget And HiddenTarget.Row) = HiddenTarget.Row Then
                For rowIndex As Integer = 0 To BaseSheets.MaxRows - 1
                    Dim visible As Boolean?
                    visible = Nothing
                    For index As Integer = 0 To BaseSheets.MaxColumns - 1
                        Dim item As IndicationItem = GetCellItem(index, rowIndex)

                        If item IsNot Nothing Then
                            visible = Not item.Hidden(_hiddenMode)
                        End If
                    Next

                    If visible.HasValue Then
                        BaseSheets.Rows(rowIndex).Hidden = Not visible.Value
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Only items flagged with IsUpdateItem are touched, and ClearUpdateItem resets each one
        ''' afterwards so the same changes are not applied again on the next call.
        ''' </summary>
        Public Sub UpdateItemContents()
            For columnIndex As Integer = 0 To BaseSheets.MaxColumns - 1
                For index As Integer = 0 To BaseSheets.MaxRows - 1
                    Dim item As IndicationItem = GetCellItem(columnIndex, index)

                    If item IsNot Nothing AndAlso _
                        item.IsUpdateItem Then
                        If item.UpdateItems.HasFlag(UpdateItemType.ForeColor) Then
                            ' FontColor is an HTML colour string such as #FF0000, converted by
                            ' ColorTranslator.FromHtml.
                            BaseSheets.SetCellInfo(columnIndex, _
                                                   index, _
                                                   GrapeCity.Win.ElTabelleSheet.CellInfo.ForeColor, _
                                                   Drawing.ColorTranslator.FromHtml(item.FontColor))
                        End If

                        If item.UpdateItems.HasFlag(UpdateItemType.Value) Then
                            BaseSheets.SetValue(columnIndex, _
                                                index, _
                                                item.UpdateValue)
                        End If

                        If item.UpdateItems.HasFlag(UpdateItemType.ChangeHiddenColumn) Then
                            BaseSheets.Columns(columnIndex).Hidden = item.Hidden(_hiddenMode)
                        End If
                        item.ClearUpdateItem()
                    End If
                Next
            Next
        End Sub

        ''' <summary>
        ''' Does nothing when the grid was built without an animator.
        ''' </summary>
        Protected Sub DrawAnimation(ByVal item As IndicationItem, _
                                    ByVal value As String)
            If _animator IsNot Nothing Then
                _animator.Animate(item, value)
            End If
        End Sub

#End Region

        Protected ReadOnly Property Analyzer() As IProtocolAnalyzer
            Get
                Return _analyzer
            End Get
        End Property

        Public Property Section() As String
            Get
                Return _section
            End Get
            Set(ByVal value As String)
                _section = value
            End Set
        End Property

        Public Property TitleVisible() As Boolean
            Get
                Return _titleVisible
            End Get
            Set(ByVal value As Boolean)
                _titleVisible = value
            End Set
        End Property

        ''' <summary>
        ''' Setting the mode reapplies visibility right away through UpdateItemVisible.
        ''' </summary>
        Public WriteOnly Property HiddenMode() As Boolean
            Set(ByVal value As Boolean)
                _hiddenMode = value
                UpdateItemVisible()
            End Set
        End Property

        Public Property AllowAutofitColumn() As Boolean
            Get
                Return _allowAutofitColumn
            End Get
            Set(ByVal value As Boolean)
                _allowAutofitColumn = value
            End Set
        End Property

        Public Property AllowAutofitRow As Boolean = True
        Public Property HiddenTarget As HiddenTarget
        Public Property MergeRowHeaderHorizontal As Boolean = False

        Private _analyzer As IProtocolAnalyzer
        Private _section As String
        ''' <summary>
        ''' Titles are shown by default; SetItem and SetHeader read this flag, so changing it after
        ''' layout does not restyle headers that already exist.
        ''' </summary>
        Private _titleVisible As Boolean = True
        Private _allowAutofitColumn As Boolean = False
        Private _hiddenMode As Boolean = False
        Private _animator As IGridAnimator
    End Class
End Namespace
