' Appends EEPROM images to a text file using format strings taken from a template named "Eeprom",
' which the constructor loads through the base class's LoadXml before any other call. Append
' writes one title entry and then one entry per data group returned by the data source. Each value
' in a group is formatted, the values are joined with the template's separator, and the joined
' text fills the image format.
Namespace Documents

    ''' <summary>
    ''' CSVファイルの書式定義ファイルに基づいてイメージを持っている
    ''' オブジェクトのダンプファイルへの書き込みを行うモジュール
    ''' </summary>
    Public Class CsvFile
        Inherits Manager.AbstractTemplateManager

#Region " コンストラクタ "

        ''' <summary>
        ''' 書式定義ファイル読み込み有のコンストラクタ
        ''' </summary>
        ''' <param name="templateFilePath">書式定義ファイルのパス</param>
        Public Sub New(ByVal templateFilePath As String)
            ' 書式定義ファイルの読み込み
            Call MyBase.LoadXml(templateFilePath)
        End Sub

#End Region

#Region " メソッド "

        ''' <summary>
        ''' イメージの書き込み
        ''' </summary>
        ''' <param name="filePath">データファイル名</param>
        ''' <param name="title">Eeprom のタイトル(このタイトルは設定のインポートの際に保存名として使われる)</param>
        ''' <param name="dataSource">EEPROMデータイメージを持っているオブジェクト</param>
        Public Sub Append(ByVal filePath As String, ByVal title As String, ByVal dataSource As IEepromDataSource)

            ' テンプレート取得
            Dim t = Me.GetTemplate()

            ' The second argument True opens the file for appending, so repeated calls add
            ' sections to the same file instead of replacing it.
            Using writer As New IO.StreamWriter(filePath, True, t.Encoding)
                ' タイトル書込
                Dim titleLine As String = t.Items.GetFormatValue(FormatArea.Title)
                ' Composite formatting puts the title into the template's title format. Write adds
                ' no line break, so any break must come from the format text itself.
                writer.Write(titleLine, title)

                ' イメージ書込
                Dim imageLine As String = t.Items.GetFormatValue(FormatArea.Image)
                Dim eepromFormator As String = t.Items.GetFormatValue(FormatArea.EepromArea)
                For Each i In dataSource.GetAllData
                    ' Each value goes through the EEPROM-area format. For instance, with a format
                    ' of "{0:X2}" and a separator of ",", the values 10 and 255 would join to
                    ' "0A,FF".
                    Dim imageLines = i.Select(Function(s) String.Format(eepromFormator, s))
                    Dim line = String.Join(t.Separator, imageLines)
                    writer.Write(imageLine, line)
                Next
            End Using
        End Sub

        ''' <summary>
        ''' テンプレートインスタンスの取得
        ''' </summary>
        ''' <returns>テンプレート</returns>
        Private Function GetTemplate() As Entity.TemplateEntity
            ' The "Eeprom" template must exist in the definition file loaded by the constructor.
            Return Me.Templates.GetTemplate("Eeprom")
        End Function

#End Region

    End Class

End Namespace
