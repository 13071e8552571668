' Builds version, software and OS description strings for the running application from assembly
' attributes and the environment. Attribute lookups target the entry assembly and fall back to the
' executing assembly. The OS text comes from an IOpenAppUtil set through SetOpenAppUtil when one
' is present, otherwise from Environment.OSVersion. That instance is shared static state, so
' setting it affects every later call.
Imports System.Reflection
Imports VALRIVIA.Framework.Util

Namespace Common.Util
    ''' <summary>
    ''' アプリケーション プロパティを操作するクラスです。
    ''' </summary>
    Public Class AppUtil
        ''' <summary>
        ''' 「About」のプロパティ操作を行うインターフェイスを取得します。
        ''' </summary>
        Private Shared Property OpenAppUtil As IOpenAppUtil

        ''' <summary>
        ''' 「About」の操作を行うインターフェイスを設定します。
        ''' </summary>
        ''' <param name="newUtil"></param>
        Public Shared Sub SetOpenAppUtil(newUtil As IOpenAppUtil)
            ' There is no null check, so passing Nothing returns OSInformation to the
            ' Environment.OSVersion fallback.
            OpenAppUtil = newUtil
        End Sub

        ''' <summary>
        ''' バージョンを取得する。
        ''' </summary>
        ''' <returns></returns>
        Public Shared Function GetVersion() As String
            ' Reads the file version attribute, which can differ from the assembly version that
            ' GetInfomationSoftware reports.
            Dim att As AssemblyFileVersionAttribute = GetCustomAttribute(Of AssemblyFileVersionAttribute)()
            Return att.GetOrElse(Function(x) x.Version, String.Empty)
        End Function

        ''' <summary>
        ''' ソフトウェアの情報を取得する。
        ''' </summary>
        ''' <returns></returns>
        Public Shared Function GetInfomationSoftware() As String
            Try
                Dim asm As Assembly = GetAvailableAssembly()
                Dim att As AssemblyTitleAttribute = GetCustomAttribute(Of AssemblyTitleAttribute)()
                ' A missing title attribute gives "DD", and any exception in this block yields "DD
                ' Unknown", so callers such as Tracer still get a header line.
                Return String.Format("{0} Ver.{1} [{2}:{3}]", If(att?.Title, "DD"), asm?.GetName()?.Version, "Language", Preference.Language)
            Catch ex As Exception
                Return "DD Unknown"
            End Try
        End Function

        ''' <summary>
        ''' OSの情報を取得する。
        ''' </summary>
        ''' <returns></returns>
        Public Shared Function GetInfomationOS() As String
            Try
                Return String.Format("{0} [{1} / UI:{2}]", OSInformation(), System.Globalization.CultureInfo.CurrentCulture, System.Globalization.CultureInfo.CurrentUICulture)
            Catch ex As Exception
                Return "Unknown"
            End Try
        End Function

        ''' <summary>
        ''' EntryAssemblyのカスタム属性を取得する
        ''' </summary>
        ''' <typeparam name="T">Attibute型</typeparam>
        ''' <returns></returns>
        Private Shared Function GetCustomAttribute(Of T As System.Attribute)() As T
            ' Attribute.GetCustomAttribute returns Nothing when the attribute is absent and throws
            ' AmbiguousMatchException when it is applied more than once.
            Return DirectCast(System.Attribute.GetCustomAttribute(GetAvailableAssembly(), GetType(T)), T)
        End Function

        ''' <summary>
        ''' アセンブリを取得する。
        ''' </summary>
        ''' <returns></returns>
        Private Shared Function GetAvailableAssembly() As Assembly
            ' GetEntryAssembly returns Nothing when the process was started from unmanaged code,
            ' which is why the executing assembly serves as the fallback.
            Return If(Assembly.GetEntryAssembly(), Assembly.GetExecutingAssembly())
        End Function

        ''' <summary>
        ''' OS情報を取得する。
        ''' </summary>
        ''' <returns></returns>
        Private Shared Function OSInformation() As String
            ' Uses the injected instance whenever one is set, so a host can replace the default OS
            ' description.
            If OpenAppUtil IsNot Nothing Then
                Return OpenAppUtil.GetOsInformations()
            Else
                Return $"{Environment.OSVersion}"
            End If
        End Function
    End Class
End Namespace
