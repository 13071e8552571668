Namespace Entity
    ''' <summary>
    ''' 表示項目に保留された更新の種類を表します。
    ''' </summary>
    <Flags()>
    Public Enum UpdateItemType
        ''' <summary>
        ''' Powers of two so kinds combine: Value Or ForeColor is 3.
        ''' </summary>
        None = 0
        Value = 1
        ForeColor = 2
        ChangeHiddenColumn = 4
    End Enum
End Namespace
