''' <summary>
''' グラフ系列の種類を表します。
''' </summary>
Public Enum SeriesType
    FastLine
    Area
    Bar
End Enum
