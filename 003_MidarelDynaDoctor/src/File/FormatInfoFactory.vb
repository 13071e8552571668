' Maps a numeric file version (0, 1 or 2) to the matching format-info object and rejects any other
' number.
Namespace File

    ''' <summary>
    ''' フォーマット情報クラスのインスタンスを生成する
    ''' ファクトリクラスです。
    ''' </summary>
    Public Class FormatInfoFactory

        ''' <summary>
        ''' DD3ファイルバージョン
        ''' </summary>
        ''' <remarks></remarks>
        Const Dd3FileVersion As Integer = 0

        ''' <summary>
        ''' DD4旧ファイルバージョン
        ''' </summary>
        ''' <remarks></remarks>
        Const Dd4OldFileVersion As Integer = 1

        ''' <summary>
        ''' DD4新ファイルバージョン
        ''' </summary>
        ''' <remarks></remarks>
        Const Dd4NewFileVersion As Integer = 2

        ''' <summary>
        ''' The private constructor leaves the shared Create as the only entry point; no instance
        ''' can be made.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' ファイルバージョンに対応するフォーマット情報を
        ''' 作成して返却します。
        ''' </summary>
        ''' <param name="version">ファイルバージョン</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Create(version As Integer) As AbstractFormatInfo
            Select Case version
                Case Dd3FileVersion
                    Return New Dd3FormatInfo
                Case Dd4OldFileVersion
                    Return New Dd4OldFormatInfo
                Case Dd4NewFileVersion
                    Return New Dd4FormatInfo
                Case Else
                    ' Any other version, negative ones included, throws ArgumentException naming
                    ' the version parameter instead of returning Nothing as the other factories
                    ' do.
                    Throw New ArgumentException(
                        "対応するフォーマットが見つかりません。", "version")
            End Select
        End Function

    End Class

End Namespace
