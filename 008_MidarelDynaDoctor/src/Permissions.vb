''' <summary>
''' Permissions
''' </summary>
''' <remarks></remarks>
<Flags()>
Public Enum Permissions As Integer
    ''' <summary>
    ''' 通常のユーザー権限
    ''' </summary>
    ''' <remarks></remarks>
    Normal = 0

    ''' <summary>
    ''' 隠し項目をチェックする権限
    ''' </summary>
    ''' <remarks></remarks>
    Hidden = 1

    ''' <summary>
    ''' QA用項目をチェックする権限
    ''' </summary>
    ''' <remarks></remarks>
    QA = 2

    ''' <summary>
    ''' 隠し項目とQA用項目をチェックする権限
    ''' </summary>
    ''' <remarks></remarks>
    All = 3

    ''' <summary>
    ''' Names the program uses for the same permissions.
    ''' </summary>
    None = Normal
    Dyna = Hidden
    Engineering = QA
    Control = QA
End Enum
