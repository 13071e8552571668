Namespace Entity
''' <summary>
''' TriggerActionType
''' </summary>
''' <remarks></remarks>
Public Enum TriggerActionType As Integer
    ''' <summary>
    ''' Item,Stylesheet,StylesheetEntityを入れ替える
    ''' </summary>
    ''' <remarks></remarks>
    ChangeItem

    ''' <summary>
    ''' Enabledを入れ替える
    ''' </summary>
    ''' <remarks></remarks>
    ChangeEnabled

    ''' <summary>
    ''' Checkedを入れ替える
    ''' </summary>
    ''' <remarks></remarks>
    ChangeChecked

End Enum
End Namespace
