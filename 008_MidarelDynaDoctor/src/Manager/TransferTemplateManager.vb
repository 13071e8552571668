' Reads a transfer template collection and then overlays localized items onto it.
Imports System.IO
Imports VALRIVIA.Framework.Serialization
Imports VALRIVIA.Framework.Util
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Common.Util
Namespace Manager

    Public Class TransferTemplateManager

        ''' <summary>
        ''' Every item with a non-empty Name is replaced by the first item of the same name found in
        ''' any template of the language file. Unnamed items, and items with no localized
        ''' counterpart, are kept as loaded.
        ''' </summary>
        Public Function Read(filePath As String) As TransferTemplateCollection
            Dim items = ReadXml(filePath)
            Dim loc = ReadLanguageData()

            Dim query = loc.SelectMany(Function(t) t.Items)
            For Each template In items
                For i = 0 To template.Items.Count - 1
                    Dim source = template.Items(i)

                    If Not String.IsNullOrEmpty(source.Name) Then
                        Dim found = query.FirstOrDefault(Function(d) d.Name = source.Name)
                        If found IsNot Nothing Then template.Items(i) = found
                    End If
                Next

            Next

            Return items
        End Function

        Private Function ReadXml(filePath As String) As TransferTemplateCollection
            Return (New XmlFileSerializer(Of TransferTemplateCollection)).Deserialize(filePath)
        End Function

        Private Function ReadLanguageData() As TransferTemplateCollection
            ' The language file is the app-setting path "TransmissionTemplateLanguage" under the
            ' application folder, passed through ConvertToLocalizePath.
            Dim locFilePath = LocalizeUtil.ConvertToLocalizePath(
                                   Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath,
                                   VALRIVIA.Framework.Util.AppUtils.GetAppSetting("TransmissionTemplateLanguage")))
            Return ReadXml(locFilePath)
        End Function

    End Class

End Namespace
