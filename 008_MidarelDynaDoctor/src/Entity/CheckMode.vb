Namespace Entity
''' <summary>
''' CheckMode
''' </summary>
''' <remarks></remarks>
Public Enum CheckMode As Integer
    ''' <summary>
    ''' 自動
    ''' </summary>
    ''' <remarks></remarks>
    Auto = 0

    ''' <summary>
    ''' 手動
    ''' </summary>
    ''' <remarks></remarks>
    Manual = 1

End Enum
End Namespace
