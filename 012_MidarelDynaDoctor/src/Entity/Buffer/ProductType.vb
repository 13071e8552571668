Namespace Entity.Buffer
    Public Enum ProductType
        ''' <summary>
        ''' 无
        ''' </summary>
        [None] = 0
        ''' <summary>
        ''' 室外机
        ''' </summary>
        Outdoor = 1
        ''' <summary>
        ''' 室内机
        ''' </summary>
        Indoor = 2
    End Enum
End Namespace
