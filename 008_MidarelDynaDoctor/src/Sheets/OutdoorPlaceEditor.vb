' Edits one OutdoorInformation entity through two cells in column 0: row 0 holds the install place
' and row 1 holds the breaker place. Load writes both values, Save reads them back into the same
' entity, and Clear blanks them. EditEntity must be assigned before Load or Save.
Namespace Sheets

    Public Class OutdoorPlaceEditor
        Inherits AbstractReportEditor

        Public Sub New(ByVal baseSheets As UI.Forms.Control.BaseSheet)
            MyBase.New(baseSheets)
        End Sub

#Region "列挙型"

        Public Enum Rows

            ''' <summary>
            ''' 室外 設置場所
            ''' </summary>
            InstallPlace = 0

            ''' <summary>
            ''' 室外 ブレーカー配置手段
            ''' </summary>
            BreakerPlace = 1

        End Enum

#End Region

        Public Property EditEntity As Table.OutdoorInformation

        Public Overrides Sub Load()
            Try
                BaseSheets.BeginUpdate()
                BaseSheets.SetValue(0, 0, EditEntity.InstallPlace)
                BaseSheets.SetValue(0, 1, EditEntity.BreakerPlace)
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        Public Overrides Sub Save()

            ' Save reads the cells' text rather than their values, so the entity stores the
            ' displayed strings.
            EditEntity.InstallPlace = BaseSheets.GetText(0, 0)
            EditEntity.BreakerPlace = BaseSheets.GetText(0, 1)

        End Sub

        Public Overrides Sub Clear()
            Try
                BaseSheets.BeginUpdate()
                BaseSheets.SetValue(0, 0, Nothing)
                BaseSheets.SetValue(0, 1, Nothing)
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

    End Class

End Namespace
