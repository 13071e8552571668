''' <summary>
''' ThreeCheckedState
''' </summary>
''' <remarks>
''' 共通CheckedState列挙値
''' </remarks>
''' <history>
'''     2015/03/26 ※[277] Strictモード切り分け対応
'''     2011/xx/xx　初版
''' </history>
Public Enum ThreeCheckedState

    ''' <summary>
    ''' Off(False)
    ''' </summary>
    ''' <remarks></remarks>
    [Unchecked]

    ''' <summary>
    ''' On(True)
    ''' </summary>
    ''' <remarks></remarks>
    Checked

    ''' <summary>
    ''' その他(Mix)
    ''' </summary>
    ''' <remarks></remarks>
    Indeteminate

    Mixed = Indeteminate
End Enum
