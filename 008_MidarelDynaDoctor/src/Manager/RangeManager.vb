' Reads the range collection from XML, with the parameterless overload taking the localized
' "Range" path and the other reading any given path unchanged.
Imports VALRIVIA.Framework.Serialization
Imports Midarel.DynaDoctor.Entity

Namespace Manager
    Public Class RangeManager
        Public Function Read() As RangeCollection
            Dim filePath As String = Midarel.DynaDoctor.Common.Util.LocalizeUtil.GetLocalizedPath("Range")
            Return Read(filePath)
        End Function

        Public Function Read(ByVal path As String) As RangeCollection
            Return New XmlFileSerializer(Of RangeCollection)().Deserialize(path)
        End Function
    End Class
End Namespace
