' Supplies application-wide paths, names and settings. The per-user document folder is built from
' a fixed company name and from the product name taken from the assembly's product attribute. The
' remaining helpers pass straight through to the framework's own utilities.
Imports System.Reflection

Namespace Common.Util

Public Class AppUtils
    ''' <summary>
    ''' アプリケーション独自のフォルダのパスを取得します。
    ''' </summary>
    ''' <returns>フォルダパス</returns>
    Public Shared Function GetAppDocumentPath() As String
        ' The folder sits under the user's Personal (Documents) folder as company, then product
        ' subfolders. It is created on demand, together with any missing parent, so callers can
        ' write to the returned path straight away.
        Dim path As String = String.Format("{0}\{1}\{2}", Environment.GetFolderPath(Environment.SpecialFolder.Personal), GetCompanyName(), GetProductName())
        ' フォルダが存在しない場合は作成
        If (Not System.IO.Directory.Exists(path)) Then
            System.IO.Directory.CreateDirectory(path)
        End If
        Return path
    End Function

    ''' <summary>
    ''' 社名を取得します。
    ''' </summary>
    ''' <returns>社名</returns>
    Public Shared Function GetCompanyName() As String
        Return "Contoso Field Kits"
    End Function

    ''' <summary>
    ''' 製品名を取得します。
    ''' </summary>
    ''' <returns>製品名</returns>
    Public Shared Function GetProductName() As String
        ' Falls back to a fixed name when no product attribute is present.
        Dim product As AssemblyProductAttribute = GetCustomAttribute(Of AssemblyProductAttribute)()
        If (product IsNot Nothing) Then
            Return product.Product
        Else
            Return "DD(VRF)"
        End If
    End Function

    ''' <summary>
    ''' The framework's application folder; the settings, entry assembly and copyright below come
    ''' from the framework as well.
    ''' </summary>
    Public Shared Function GetAppPath() As String
        Return VALRIVIA.Framework.Util.AppUtils.GetAppPath()
    End Function

    Public Shared Function GetAppSetting(ByVal key As String) As String
        Return VALRIVIA.Framework.Util.AppUtils.GetAppSetting(key)
    End Function

    Public Shared Function GetEntryAssembly() As Assembly
        Return VALRIVIA.Framework.Util.AppUtils.GetEntryAssembly()
    End Function

    Public Shared Function GetAssemblyCopyrightAttribute() As AssemblyCopyrightAttribute
        Return VALRIVIA.Framework.Util.AppUtils.GetAssemblyCopyrightAttribute()
    End Function

    Private Shared Function GetCustomAttribute(Of T As System.Attribute)() As T
        ' Reads the attribute from the entry assembly, or from this assembly when there is no
        ' entry assembly; the result is Nothing when the attribute is absent.
        Return CType(System.Attribute.GetCustomAttribute(If(Assembly.GetEntryAssembly(), Assembly.GetExecutingAssembly()), GetType(T)), T)
    End Function
End Class
End Namespace
