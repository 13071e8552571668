''' <summary>
''' 試運転報告書画面のシートの列と行です。
''' </summary>
Partial Public NotInheritable Class ReportProjectDialog

#Region "シートの列と行"

    ''' <summary>ユニットシートの列</summary>
    Private Enum UnitsColumn
        ''' <summary>
        ''' Breaker is 0 and Name is 1, because enum members with no initializer are numbered from
        ''' zero in declaration order, so reordering them changes every value.
        ''' </summary>
        Breaker
        Name
    End Enum

    ''' <summary>合計シートの行</summary>
    Private Enum TotalRow
        ''' <summary>
        ''' Numbered by declaration order, Cooling 0 through FanPower 4; an inserted member shifts
        ''' the values of every member after it.
        ''' </summary>
        Cooling
        TotalCooling
        SensibleHeat
        TotalHeat
        FanPower
    End Enum

    ''' <summary>ブレーカーシートの行</summary>
    Private Enum BreakerRow
        Pressure
        Temperature
        Current
    End Enum

    ''' <summary>グラフ項目シートのチェックボックス列(グラフに取り込む項目)</summary>
    Private Enum CheckBoxColumn
        ''' <summary>
        ''' IsGraph and BeginningValue are each the only member of their enum, so each has the value
        ''' 0.
        ''' </summary>
        IsGraph
    End Enum

    ''' <summary>取り込んだグラフ項目の表示種別</summary>
    Private Enum LowerDisplayType
        BeginningValue
    End Enum

#End Region

End Class
