' Builds a transfer input setting from two XML files: the given file and a companion language file
' beside it, named with ".language" before the extension and passed through LocalizeUtil, so
' "Setting.xml" leads to a localized form of "Setting.language.xml". Outdoor and indoor items from
' the language file are appended to the base setting, and then item names and editor item contents
' are replaced by their translations looked up by key. The language entries themselves are
' appended last.
Imports System.IO
Imports DynaDoctor.Library.Util
Imports VALRIVIA.Framework.Serialization
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Entity
Imports Midarel.Entity

Namespace Manager
    Public Class TransferInputSettingManager

        Public Function Read(ByVal filePath As String) As TransferInputSetting
            Dim setting As TransferInputSetting = ReadInputSetting(filePath)
            Dim languageData As TransferInputSetting = ReadLanguageData(filePath)
            ' The appended items are added before the translation loop, so they are translated
            ' along with the base items.
            setting.Outdoors.AddRange(languageData.Outdoors)
            setting.Indoors.AddRange(languageData.Indoors)
            For Each item As TransferInputItem In setting.Outdoors.Concat(setting.Indoors)
                Dim kvEntity As KeyValueEntity = languageData.Languages.GetKeyValueEntity(item.Name)
                ' A name with no entry under its key keeps its original text.
                If kvEntity IsNot Nothing Then
                    item.Name = kvEntity.Value
                End If
                For Each resourceItem As VALRIVIA.Framework.Globalization.Localizer.ResourceItem In item.Editors.SelectMany(Function(editor) editor.Items)
                    ' Content is turned into a string to serve as the lookup key, and it is
                    ' replaced only when a translation exists.
                    Dim langEntity As KeyValueEntity = languageData.Languages.GetKeyValueEntity(resourceItem.Content.ToString())
                    If langEntity IsNot Nothing Then
                        resourceItem.Content = langEntity.Value
                    End If
                Next
            Next
            ' Languages are appended after the translation loop, which looks them up on
            ' languageData directly, so the merged setting also carries every language entry.
            setting.Languages.AddRange(languageData.Languages)
            Return setting
        End Function

        Private Function ReadInputSetting(ByVal filePath As String) As TransferInputSetting
            Return New XmlFileSerializer(Of TransferInputSetting)().Deserialize(filePath)
        End Function

        Private Function ReadLanguageData(ByVal baseFilePath As String) As TransferInputSetting
            Dim fileName As String = Path.GetFileNameWithoutExtension(baseFilePath)
            Dim extension As String = Path.GetExtension(baseFilePath)

            Dim languageFilePath As String = LocalizeUtil.ConvertToLocalizePath(Path.Combine(Path.GetDirectoryName(baseFilePath), fileName & ".language" & extension))
            Return ReadInputSetting(languageFilePath)
        End Function

    End Class
End Namespace
