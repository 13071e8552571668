' Grid sheet that lists the indication items of the Others group, with row headers laid out by the
' InformationType fixed in the constructor. Switch sheets split each title on an underscore across
' two header columns, put the name in a third, and allow column autofit. DnCode sheets put the
' whole title and the name in two header columns and autofit each row's height. SetHeader
' overrides GridSheets to pick the layout per row.
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.IndicationGroup
Imports Midarel.DynaDoctor.UI.Forms.Control

Namespace Sheets
    Public Enum InformationType
        ''' <summary>
        ''' 开关量
        ''' </summary>
        [Switch]
        ''' <summary>
        ''' 指令码
        ''' </summary>
        DnCode
    End Enum
    Public Class InformationSheets
        Inherits GridSheets
#Region "属性与字段"

        Private Property SheetType As InformationType

        Private ReadOnly Property IsSwitchSheet() As Boolean
            Get
                Return SheetType = InformationType.Switch
            End Get
        End Property

        Private ReadOnly Property IsDnCodeSheet() As Boolean
            Get
                Return SheetType = InformationType.DnCode
            End Get
        End Property

#End Region

        Public Sub New(ByVal baseSheets As BaseSheet, ByVal type As InformationType, ByVal Analyzer As IProtocolAnalyzer)
            MyBase.New(baseSheets, Analyzer)
            SheetType = type
            ' Column autofit is turned on for switch sheets only.
            AllowAutofitColumn = IsSwitchSheet
        End Sub

        ''' <summary>
        ''' Both sheet types draw from the same Others group; the type changes only the header
        ''' layout.
        ''' </summary>
        Protected Overrides Function GetIndicationItems(ByVal source As IndicationCollection) As IEnumerable(Of IndicationItem)
            Return source.GetIndicationCollection(IndicationGroup.Others)
        End Function

        Protected Overrides Sub SetHeader(ByVal row As Integer, ByVal item As IndicationItem)
            If IsDnCodeSheet Then
                BaseSheets.RowHeaders(0, row).Caption = item.Title
                BaseSheets.RowHeaders(1, row).Caption = item.Name
                BaseSheets.RowHeaders(1, row).WordWrap = 2
                BaseSheets.RowHeaders(1, row).AlignHorizontal = 0
                ' Runs after the captions and wrapping are set, so the row height is measured
                ' against the final header text.
                BaseSheets.AutofitRowHeight(row)
            Else
                ' For example, "A_B" gives "A" and "B", "A_B_C" gives "A" and "B" and drops "C",
                ' and a title with no underscore goes whole into the first column with the second
                ' left empty.
                Dim strTitle() As String = item.Title.Split("_"c)
                If strTitle.Length >= 2 Then
                    BaseSheets.RowHeaders(0, row).Caption = strTitle(0)
                    BaseSheets.RowHeaders(1, row).Caption = strTitle(1)
                Else
                    BaseSheets.RowHeaders(0, row).Caption = item.Title
                    BaseSheets.RowHeaders(1, row).Caption = String.Empty
                End If

                BaseSheets.RowHeaders(2, row).Caption = item.Name

                BaseSheets.RowHeaders(0, row).WordWrap = 1
                BaseSheets.RowHeaders(1, row).WordWrap = 1
                BaseSheets.RowHeaders(2, row).WordWrap = 1
            End If
        End Sub

    End Class
End Namespace
