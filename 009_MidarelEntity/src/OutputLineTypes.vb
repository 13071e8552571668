''' <summary>
''' 出力する線の種類を表します。
''' </summary>
''' <remarks></remarks>
Public Enum OutputLineTypes
    All
End Enum
