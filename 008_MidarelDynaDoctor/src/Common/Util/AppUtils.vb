Imports System.Reflection

Namespace Common.Util

Public Class AppUtils
    ''' <summary>
    ''' アプリケーション独自のフォルダのパスを取得します。
    ''' </summary>
    ''' <returns>フォルダパス</returns>
    Public Shared Function GetAppDocumentPath() As String
        ' The folder is My Documents\company\product. Changing either name moves where the
        ' application keeps its files.
        Dim path As String = String.Format("{0}\{1}\{2}", Environment.GetFolderPath(Environment.SpecialFolder.Personal), GetCompanyName(), GetProductName())
        ' フォルダが存在しない場合は作成
        If (Not System.IO.Directory.Exists(path)) Then
            ' CreateDirectory also creates any missing parent folders.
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
        Dim product As AssemblyProductAttribute = GetCustomAttribute(Of AssemblyProductAttribute)()
        If (product IsNot Nothing) Then
            Return product.Product
        Else
            ' Used when the assembly carries no AssemblyProduct attribute.
            Return "DD(VRF)"
        End If
    End Function

    Private Shared Function GetCustomAttribute(Of T As Attribute)() As T
        ' GetEntryAssembly returns Nothing when called from unmanaged code, so the executing
        ' assembly is used instead.
        Return CType(System.Attribute.GetCustomAttribute(If(Assembly.GetEntryAssembly(), Assembly.GetExecutingAssembly()), GetType(T)), T)
    End Function
End Class
End Namespace
