' Resolves file paths named in application settings into language-specific variants by inserting a
' language-code folder before the file name. GetLocalizedPath reads the setting, roots it at the
' application path and passes it to ConvertToLocalizePath, which uses Preference.Language unless a
' code is given. The checkExist overload falls back to the unlocalized path when the localized
' file is missing.
Imports VALRIVIA.Framework.Util

Namespace Common.Util
    ''' <summary>
    ''' 言語対応パスの変換処理を行うクラスです。
    ''' </summary>
    Public Class LocalizeUtil
        ''' <summary>
        ''' 指定したキーに対応する設定ファイルのパスを取得するメソッドです。
        ''' </summary>
        ''' <param name="key">設定キー。</param>
        ''' <returns>言語対応パス。</returns>
        Public Shared Function GetLocalizedPath(key As String) As String
            If key Is Nothing Then
                Throw New ArgumentNullException(NameOf(key))
            End If

            Dim value As String = AppUtils.GetAppSetting(key)
            ' A Nothing setting raises ArgumentException naming the key instead of producing a
            ' path.
            If value Is Nothing Then
                Throw New ArgumentException(String.Format("設定が見つかりませんでした。key: {0}", key), NameOf(key))
            End If

            ' If the setting holds an absolute path, Path.Combine returns it unchanged and the
            ' application path is ignored.
            Return ConvertToLocalizePath(IO.Path.Combine(AppUtils.GetAppPath(), value))
        End Function

        ''' <summary>
        ''' 指定したキーに対応する設定ファイルのパスを取得するメソッドです。
        ''' </summary>
        ''' <param name="key">設定キー。</param>
        ''' <returns>言語対応パス。</returns>
        Public Shared Function GetLocalizedPath(key As String, checkExist As Boolean) As String
            Dim returnValue As String = GetLocalizedPath(key)

            If checkExist Then
                ' Exceptions from the first call still propagate, and only a missing localized
                ' file triggers the fallback to the plain combined path, whose own existence is
                ' not checked.
                returnValue = If(IO.File.Exists(returnValue), returnValue, IO.Path.Combine(AppUtils.GetAppPath(), AppUtils.GetAppSetting(key)))
            End If

            Return returnValue
        End Function

        ''' <summary>
        ''' 現在の設定ファイルの言語に応じて言語対応パスに変換するメソッドです。
        ''' </summary>
        ''' <param name="basePath">変換元のファイルパス。</param>
        ''' <returns>変換した言語対応パス。</returns>
        Public Shared Function ConvertToLocalizePath(basePath As String) As String
            Return ConvertToLocalizePath(basePath, Preference.Language)
        End Function

        ''' <summary>
        ''' 指定した言語に応じて言語対応パスに変換するメソッドです。
        ''' </summary>
        ''' <param name="basePath">変換元のファイルパス。</param>
        ''' <param name="languageCode">言語コード。</param>
        ''' <returns>変換した言語対応パス。</returns>
        Public Shared Function ConvertToLocalizePath(basePath As String, languageCode As String) As String
            If String.IsNullOrEmpty(basePath) Then
                Throw New ArgumentException("変換元のファイルパスが指定されていません。", NameOf(basePath))
            End If

            If String.IsNullOrEmpty(languageCode) Then
                ' Without a language code no folder is inserted.
                Return basePath
            End If

            ' For example, "C:\App\conf\x.ini" with "en" becomes "C:\App\conf\en\x.ini".
            Dim dir As String = IO.Path.GetDirectoryName(basePath)
            Dim file As String = IO.Path.GetFileName(basePath)

            ' 変換後のファイルパスを返す
            Return IO.Path.Combine(dir, IO.Path.Combine(languageCode, file))
        End Function
    End Class
End Namespace
