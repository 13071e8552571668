''' <summary>
''' 自動判定画像取得モード
''' </summary>
''' <remarks></remarks>
Public Enum RetrieveMode As Integer

    ''' <summary>
    ''' 取得せず貼付けのみ
    ''' </summary>
    ''' <remarks></remarks>
    None

    ''' <summary>
    ''' 画像取得
    ''' </summary>
    ''' <remarks></remarks>
    Image

    ''' <summary>
    ''' 数値取得
    ''' </summary>
    ''' <remarks></remarks>
    Value

    ''' <summary>
    ''' グループ単位で取得
    ''' </summary>
    Grouping
End Enum
