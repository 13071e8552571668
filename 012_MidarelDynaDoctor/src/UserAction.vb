''' <summary>
''' Values are implicit: None is 0, Setting 1, History 2, Return 3. Inserting a member shifts
''' the values after it.
''' </summary>
Public Enum UserAction

    ''' <summary>
    ''' 无
    ''' </summary>
    None

    Setting
    ''' <summary>
    ''' 历史记录
    ''' </summary>
    History
    ''' <summary>
    ''' Brackets are needed because Return is a Visual Basic keyword.
    ''' </summary>
    [Return]
End Enum
