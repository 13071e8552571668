Namespace Entity
''' <summary>
''' TransferEditorType
''' </summary>
''' <remarks></remarks>
Public Enum TransferEditorType As Integer
    ''' <summary>
    ''' 数値
    ''' </summary>
    ''' <remarks></remarks>
    Number = 0

    ''' <summary>
    ''' ラジオボタン
    ''' </summary>
    ''' <remarks></remarks>
    RadioButton = 1

    ''' <summary>
    ''' チェックボックス
    ''' </summary>
    ''' <remarks></remarks>
    CheckBox = 2

    ''' <summary>
    ''' コンボボックス
    ''' </summary>
    ''' <remarks></remarks>
    ComboBox = 3

    ''' <summary>
    ''' マスク
    ''' </summary>
    ''' <remarks></remarks>
    Mask = 4

    ''' <summary>
    ''' ラベル
    ''' </summary>
    ''' <remarks></remarks>
    Label = 5

End Enum
End Namespace
