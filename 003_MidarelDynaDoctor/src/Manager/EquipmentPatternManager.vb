' Reads and writes the equipment pattern collection as XML. The file lives under the application
' folder and is named by the "Pattern" application setting, and Read and Write build the same
' path.
Imports VALRIVIA.Framework.Serialization
Imports VALRIVIA.Framework.Util
Imports Midarel.DynaDoctor.Entity

Namespace Manager
    ''' <summary>
    ''' EquipmentPatternManager
    ''' </summary>
    Public Class EquipmentPatternManager

        ''' <summary>
        ''' ファイルを読み込み,EquipmentPatternCollectionにして返します
        ''' </summary>
        ''' <returns>作成されたEquipmentPatternCollection</returns>
        Public Function Read() As EquipmentPatternCollection
            ' The parts are joined with a backslash: folder "App" and setting "Pattern.xml" give
            ' "App\Pattern.xml".
            Dim filePath = String.Format("{0}\{1}", AppUtils.GetAppPath(), AppUtils.GetAppSetting("Pattern"))
            Dim result = New XmlFileSerializer(Of EquipmentPatternCollection)().Deserialize(filePath)
            ' Nothing from deserialization becomes an ApplicationException, so Read returns a
            ' collection or throws.
            If result Is Nothing Then
                Throw New ApplicationException()
            End If
            Return result
        End Function

        ''' <summary>
        ''' EquipmentPatternCollectionのデータをxmlに書き込みます
        ''' </summary>
        ''' <param name="collection">書き込むEquipmentPatterCollection</param>
        Public Sub Write(ByVal collection As EquipmentPatternCollection)
            Dim filePath = String.Format("{0}\{1}", AppUtils.GetAppPath(), AppUtils.GetAppSetting("Pattern"))
            Call New XmlFileSerializer(Of EquipmentPatternCollection)().Serialize(filePath, collection)
        End Sub
    End Class
End Namespace
