'================================================================================
'    Option
'================================================================================
Option Strict On                                                                'データ型急変・暗黙的な型変換禁止
Option Explicit On                                                              '変数宣言強制
Option Infer Off                                                                '明示的な型宣言がない場合の型推論


Namespace File
    ''' <summary>
    ''' Adds nothing to AbstractFileHeader; Dd4FileStream's Write(AbstractFileHeader) writes only a
    ''' Dd4FileHeader, so this header writes nothing there.
    ''' </summary>
    Public Class DdCustomFileHeader
        Inherits AbstractFileHeader

        ''' <summary>
        ''' クラスを生成します
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

    End Class
End Namespace
