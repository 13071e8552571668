' Declares the contract for application-related utilities, whose single member returns operating
' system information as text.
Namespace Common.Util
    '***********************************************************************
    '    アプリケーション名：一般ユーティリティ
    '       クラス概要      ：アプリケーションに関するユーティリティ。
    '                       ：既定のアプリケーションの起動等。
    'IOpenAppUtil
    '       機能            ：アプリケーションを操作するための機能を提供する。
    '***********************************************************************
    Public Interface IOpenAppUtil
        ''' <summary>
        ''' Implementations choose the content and format of the returned string.
        ''' </summary>
        Function GetOsInformations() As String
    End Interface
End Namespace
