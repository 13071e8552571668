Imports Midarel.DynaDoctor.Sheets

''' <summary>
''' 一覧表示画面のシート(各シートの表示項目を管理します)。
''' </summary>
Partial Public NotInheritable Class GridWindow

#Region "Field"
    ''' <summary>
    ''' Thirteen GridSheets fields, grouped by name: one outdoor main and six outdoor sub sets (this
    ''' line to 151).
    ''' </summary>
    Private _outdoorMainSheets As GridSheets
    Private _outdoorSubSheets1 As GridSheets
    Private _outdoorSubSheets2 As GridSheets
    Private _outdoorSubSheets3 As GridSheets
    Private _outdoorSubSheets4 As GridSheets
    Private _outdoorSubSheets5 As GridSheets
    Private _outdoorSubSheets6 As GridSheets
    ''' <summary>
    ''' Then two indoor main sets, three indoor sub sets and one indoor single main set.
    ''' </summary>
    Private _indoorMainSheets1 As GridSheets
    Private _indoorMainSheets2 As GridSheets
    Private _indoorSubSheets1 As GridSheets
    Private _indoorSubSheets2 As GridSheets
    Private _indoorSubSheets3 As GridSheets
    Private _indoorSingleMainSheets As GridSheets
#End Region

End Class
