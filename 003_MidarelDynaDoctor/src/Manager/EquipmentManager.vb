' Loads the equipment collection from an XML file and saves it back. The parameterless Read and
' Write both use the localized path for "Equipment", so what Write saves is what Read loads next.
Imports VALRIVIA.Framework.Serialization
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Entity

Namespace Manager
    ''' <summary>
    ''' EquipmentManagerクラス
    ''' </summary>
    Public Class EquipmentManager

        ''' <summary>
        ''' equipmentファイルをインポートします
        ''' </summary>
        ''' <param name="filePath">import対象のファイルPATH</param>
        ''' <returns>import結果を反映したEquipmentCollection</returns>
        Public Function Import(filePath As String) As EquipmentCollection

            Dim collection = New EquipmentCollection()

            Return collection

        End Function

        ''' <summary>
        ''' xmlファイルからEquipmentCollection を作成します。
        ''' </summary>
        ''' <returns>作成されたEquipmentCollection</returns>
        Public Function Read() As EquipmentCollection

            Dim collection = Read(LocalizeUtil.GetLocalizedPath("Equipment"))

            Return collection

        End Function

        ''' <summary>
        ''' 指定ファイルからEquipmentCollection を作成します。
        ''' </summary>
        ''' <returns>作成されたEquipmentCollection</returns>
        Public Function Read(path As String) As EquipmentCollection
            ' A file that deserializes to Nothing raises ApplicationException rather than yielding
            ' an empty collection, so callers get a collection or an exception.
            Dim collection = New XmlFileSerializer(Of EquipmentCollection)().Deserialize(path)

            If collection Is Nothing Then
                Throw New ApplicationException()
            End If

            Return collection

        End Function

        ''' <summary>
        ''' EquipmentCollection の情報をxmlファイルに書き込みます
        ''' </summary>
        ''' <param name="collection">書き込む対象のEquipmentCollection</param>
        Public Sub Write(collection As EquipmentCollection)

            Dim filePath = LocalizeUtil.GetLocalizedPath("Equipment")

            Dim serializer = New XmlFileSerializer(Of EquipmentCollection)()
            serializer.Serialize(filePath, collection)

        End Sub
    End Class
End Namespace
