' Builds a per-product folder under the user's temp directory, named from the executing assembly's
' product attribute, and creates it when missing so callers get an existing path.
Imports System.IO
Imports System.Reflection

Namespace Common.Util

    Public Class PathUtils

        Public Shared Function GetTempDirectory() As String
            Dim tempDirPath As String = Path.Combine(Path.GetTempPath(), GetProductName())
            ' Directory.CreateDirectory also succeeds when the folder already exists, so this
            ' check only skips redundant work.
            If Not Directory.Exists(tempDirPath) Then
                Directory.CreateDirectory(tempDirPath)
            End If

            Return tempDirPath
        End Function

        Private Shared Function GetProductName() As String
            Return CType(System.Attribute.GetCustomAttribute(Assembly.GetExecutingAssembly(), GetType(AssemblyProductAttribute)), AssemblyProductAttribute).Product
        End Function
    End Class

End Namespace
