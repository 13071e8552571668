Namespace Entity
    ''' <summary>
    ''' ファイル変換の変換元または変換先を表します。
    ''' 変換元と変換先の FilePathCollection は同じ順番で対応します。
    ''' </summary>
    Public Class ConvertEntity
        ''' <summary>ファイルのパス一覧</summary>
        Public ReadOnly Property FilePathCollection As New List(Of String)
        ''' <summary>ファイル種別</summary>
        Public Property FileType As FileType
        ''' <summary>ファイルバージョン</summary>
        Public Property FileVersion As Integer
        ''' <summary>通信フォーマット</summary>
        Public Property CommunicationFormat As CommunicationFormat
        ''' <summary>システム種別(変換先のヘッダーに書きます)</summary>
        Public Property SystemType As SystemType
    End Class
End Namespace
