' Loads command definitions into a collection shared by every instance and looks commands up by
' type or by predicate. The parameterless Load takes the file name from the "Command" app setting,
' relative to the application path. A path ending in .xml is deserialized directly, and any other
' path is decrypted first. Because _collection is Shared, each Load replaces the commands for all
' CommandManager objects, and GetCommand needs a prior Load.
Imports System.Globalization
Imports System.IO
Imports Microsoft.VisualBasic
Imports VALRIVIA.Framework.Security.Cryptography
Imports VALRIVIA.Framework.Serialization
Imports VALRIVIA.Framework.Util
Imports Midarel.DynaDoctor.Entity

Namespace Manager
    Public Class CommandManager
        Implements ICommandManager

        ''' <summary>
        ''' Shared, so one Load serves every instance, and every instance sees the last Load.
        ''' </summary>
        Private Shared _collection As CommandCollection

        Public Sub Load()
            Dim filePath As String = Path.Combine(AppUtils.GetAppPath(), AppUtils.GetAppSetting("Command"))
            Load(filePath)
        End Sub

        Public Sub Load(path As String)
            If path.EndsWith(".xml", StringComparison.InvariantCultureIgnoreCase) Then
                _collection = (New XmlFileSerializer(Of CommandCollection)).Deserialize(path)
            Else
                Using fs As New FileStream(path, FileMode.Open, FileAccess.Read)
                    Using ms As New MemoryStream
                        Dim buffer As Byte() = New Byte(fs.Length() - 1) {}
                        fs.Read(buffer, 0, buffer.Length)

                        Dim cryptography As New RijndaelManager
                        cryptography.Decrypt(ms, buffer, "<decryption-key>")

                        Using xms As New MemoryStream(ms.ToArray)
                            _collection = CType((New XmlFileSerializer(Of CommandCollection)).Deserialize(xms), CommandCollection)
                        End Using
                    End Using
                End Using
                ' This happens only in the decrypted branch. Pattern values written in invariant
                ' number format that the current culture cannot parse are rewritten in
                ' current-culture form. Under a culture that uses a comma for decimals, "1.5"
                ' becomes "1,5", while "2" parses in both cultures and stays unchanged.
                Dim style As NumberStyles = Globalization.NumberStyles.Float
                Dim invariant As CultureInfo = CultureInfo.InvariantCulture
                Dim currentCulture As CultureInfo = CultureInfo.CurrentCulture
                For Each command As CommandEntity In _collection
                    For Each pattern As PatternEntity In command.Items
                        If Double.TryParse(pattern.Value, style, invariant, Nothing) AndAlso Not Double.TryParse(pattern.Value, style, currentCulture, Nothing) Then
                            pattern.Value = Double.Parse(pattern.Value, style, invariant).ToString()
                        End If
                    Next
                Next
            End If
            ' Both branches sort after loading, so lookups always see a sorted collection.
            _collection.Sort()
        End Sub

        Public Function GetCommand(type As String) As CommandEntity Implements ICommandManager.GetCommand
            Return _collection.GetEntity(type)
        End Function
        Public Function GetCommand(predicate As Predicate(Of CommandEntity)) As CommandEntity Implements ICommandManager.GetCommand
            Return _collection.GetEntity(predicate)
        End Function
    End Class
End Namespace
