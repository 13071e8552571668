'================================================================================
'    Option
'================================================================================
Option Strict On                                                                'データ型急変・暗黙的な型変換禁止
Option Explicit On                                                              '変数宣言強制
Option Infer Off                                                                '明示的な型宣言がない場合の型推論


Namespace File
    ''' <summary>
    ''' 各種ファイルのヘッダーを示す抽象クラスです
    ''' </summary>
    Public MustInherit Class AbstractFileHeader

    End Class


End Namespace
