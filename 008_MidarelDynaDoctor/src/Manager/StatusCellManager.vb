' Reads the status cell collection from XML, from the "StatusCell" app setting in the application
' folder or from a given path, and sorts it before returning.
Imports System.IO
Imports VALRIVIA.Framework.Serialization
Imports VALRIVIA.Framework.Util
Imports Midarel.DynaDoctor.Entity

Namespace Manager
    Public Class StatusCellManager
        ''' <summary>
        ''' 状態表ステータスブロックデータを読み込む処理
        ''' </summary>
        Public Function Read() As StatusCellCollection
            Dim filePath As String = Path.Combine(AppUtils.GetAppPath(), AppUtils.GetAppSetting("StatusCell"))
            Return Read(filePath)
        End Function

        Public Function Read(ByVal filePath As String) As StatusCellCollection
            Dim result As StatusCellCollection = New XmlFileSerializer(Of StatusCellCollection)().Deserialize(filePath)
            ' A Nothing result is returned as is, without sorting, so callers must be ready for
            ' Nothing.
            If result IsNot Nothing Then
                result.Sort()
            End If
            Return result
        End Function
    End Class
End Namespace
