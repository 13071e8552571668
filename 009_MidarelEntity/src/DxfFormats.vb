''' <summary>
''' Dxfバージョンを表します。
''' </summary>
''' <remarks></remarks>
Public Enum DxfFormats
    Version14
End Enum
