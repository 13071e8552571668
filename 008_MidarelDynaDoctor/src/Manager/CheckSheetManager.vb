' Reads a check sheet collection from an XML file and sorts it in place before returning it, so
' callers receive the entries in the order the collection's Sort defines.
Imports VALRIVIA.Framework.Serialization
Imports Midarel.DynaDoctor.Entity.Report

Namespace Manager
    Public Class CheckSheetManager
        ''' <summary>
        ''' データを読み込む処理
        ''' </summary>
        Public Function Read(ByVal path As String) As CheckSheetCollection
            Dim collection As CheckSheetCollection = New XmlFileSerializer(Of CheckSheetCollection)().Deserialize(path)
            collection.Sort()
            Return collection
        End Function

    End Class
End Namespace
