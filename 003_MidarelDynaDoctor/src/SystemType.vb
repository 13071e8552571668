''' <summary>
''' 記録ファイルのシステム種別を表します。
''' </summary>
Public Enum SystemType
    None
    SDI
    Dixmulti
    Custom
    Library
    Invalid
End Enum
