''' <summary>
''' CalculateDialogType
''' </summary>
''' <remarks>
''' CalculateDialogType Enum
''' </remarks>
''' <history>
'''     2013/03/26 チャージ計算条件追加
'''     2012/02/21 初版
''' </history>
Public Enum CalculateDialogType As Integer
    ''' <summary>
    ''' Only None has an explicit value. The rest count on from it: Standard 1,
    ''' InterlockRefrigerantAndCoefficient 2, up to RefrigerantIndoorCapacity 6. Inserting or
    ''' reordering members shifts every later value.
    ''' </summary>
    None = 0

    ''' <summary>
    ''' 標準 ※Pattern 4(標準)
    ''' </summary>
    ''' <remarks></remarks>
    Standard

    ''' <summary>
    ''' インターロック冷媒及び係数 ※Pattern 2(配管長, インターロック冷媒)
    ''' </summary>
    ''' <remarks></remarks>
    InterlockRefrigerantAndCoefficient

    ''' <summary>
    ''' 冷媒補正(Multi) ※Pattern 3(配管長, 冷媒補正)
    ''' </summary>
    ''' <remarks></remarks>
    RefrigerantCorrectiveMultiOutdoor

    ''' <summary>
    ''' 冷媒補正(Single) ※Pattern 2(配管長, 冷媒補正)
    ''' </summary>
    ''' <remarks></remarks>
    RefrigerantCorrectiveSingleOutdoor

    ''' <summary>
    ''' 多段機種 ※Pattern 1(段, ファン段数)
    ''' </summary>
    ''' <remarks></remarks>
    MultiModel

    ''' <summary>
    ''' インターロック冷媒及室内能力
    ''' </summary>
    ''' <remarks></remarks>
    RefrigerantIndoorCapacity

    ''' <summary>
    ''' Names the program uses for the same dialogs.
    ''' </summary>
    [Default] = Standard
    [Single] = RefrigerantCorrectiveSingleOutdoor
    Multi = RefrigerantCorrectiveMultiOutdoor
    Normal = InterlockRefrigerantAndCoefficient
    Chiller = RefrigerantIndoorCapacity
End Enum
