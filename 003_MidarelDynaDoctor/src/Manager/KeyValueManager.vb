' Loads translation entries into a dictionary keyed "translate:parameter" and answers lookups from
' it. A file whose name ends in ".xml" is deserialized directly, and any other file is decrypted
' into memory first. Values that parse as numbers only under the invariant culture are rewritten
' so they read correctly in the current culture. Load must run before GetValue, which reads the
' table Load builds.
Imports System.Globalization
Imports System.IO
Imports VALRIVIA.Framework.Serialization
Imports VALRIVIA.Framework.Security.Cryptography
Imports Midarel.DynaDoctor.Entity

Namespace Manager
    Public Class KeyValueManager
        ''' <summary>
        ''' key->Value格納ハッシュテーブル
        ''' </summary>
        Private _table As Dictionary(Of String, KeyValueEntity)

        ''' <summary>
        ''' 指定ファイルを読み込み、内部の辞書変数に格納します
        ''' </summary>
        ''' <param name="path">辞書ファイルのタグパス</param>
        Public Sub Load(path As String)
            ' Each Load starts a fresh table, discarding entries from any earlier load.
            _table = New Dictionary(Of String, KeyValueEntity)()
            Dim collection As TranslateCollection = Nothing

            If path.EndsWith(".xml", StringComparison.InvariantCultureIgnoreCase) Then
                Dim serializer = New XmlFileSerializer(Of TranslateCollection)()
                collection = serializer.Deserialize(path)
            Else
                Using stream As New FileStream(path, FileMode.Open, FileAccess.Read)
                    Using memory As New MemoryStream()

                        Dim bytes(CInt(stream.Length - 1)) As Byte
                        stream.Read(bytes, 0, bytes.Length)

                        Dim rijndael As New RijndaelManager()
                        rijndael.Decrypt(memory, bytes, "<ENCRYPTION_KEY>")
                        Using mem As New MemoryStream(memory.ToArray())
                            Dim serializer = New XmlFileSerializer(Of TranslateCollection)()
                            collection = DirectCast(serializer.Deserialize(mem), TranslateCollection)
                        End Using
                    End Using
                End Using
            End If

            ' A file that yields nothing leaves an empty table instead of failing.
            If collection Is Nothing Then
                collection = New TranslateCollection()
            End If

            ' 当該ツールで生成された Translate.xml に読み込んだデータの小数点が
            ' TranslateCollection 内に存在しない場合、誤っま解析を行うので
            ' 互換性を保つため, 当該処理を挿入
            Dim style As NumberStyles = NumberStyles.Float
            Dim invariant As CultureInfo = CultureInfo.InvariantCulture
            Dim currentCulture As CultureInfo = CultureInfo.CurrentCulture
            ' Under a culture whose decimal mark is a comma, "1.5" parses only with the invariant
            ' culture and is stored as "1,5". Text such as "High" parses under neither culture and
            ' is kept as is.
            For Each item As TranslateEntity In collection
                For Each subitem As KeyValueEntity In item.Items
                    ' 解析可能な文字列を取得. 符号以外の記号及び英名を排除する
                    If Double.TryParse(subitem.Value, style, invariant, 0) Then
                        ' 解析可能な文字列を取得. 符号以外の記号及び英名を排除する
                        If Not Double.TryParse(subitem.Value, style, currentCulture, 0) Then
                            ' 変換できなかった場合は, TranslateCollection に定義された
                            ' 小数点を使用できない地域設定であると判断し, 変換を行う
                            subitem.Value = Double.Parse(subitem.Value, style, invariant).ToString()
                        End If
                    End If
                    ' Dictionary.Add throws ArgumentException when a key repeats. Keys compare
                    ' with case, so "Gear:1" and "gear:1" are distinct.
                    _table.Add(item.Key + ":" + subitem.Key, subitem)
                Next
            Next
        End Sub

        ''' <summary>
        ''' translateとparameterに対応するvalueを返します
        ''' </summary>
        ''' <param name="translate">Translate種類</param>
        ''' <param name="parameter">パラメータ種類</param>
        ''' <returns>trabslateとparameterに対応するvalue</returns>
        Public Function GetValue(ByVal translate As String, ByVal parameter As String) As String

            ' For GetValue("Gear", "9") with no "Gear:9" entry, the "Gear:Else" value is returned
            ' when it exists, otherwise the text "Gear:9 not found". A missing key never throws.
            Dim key As String = translate + ":" + parameter
            If Not _table.ContainsKey(key) Then
                If _table.ContainsKey(translate & ":Else") Then
                    Return _table(translate & ":Else").Value
                Else
                    Return key & " not found"
                End If
            Else
                Return _table(key).Value
            End If

        End Function

    End Class
End Namespace
