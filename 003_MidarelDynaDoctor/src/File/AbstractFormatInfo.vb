Namespace File
''' <summary>
''' Layout of one data-file format as fixed lengths and start indexes that each concrete format
''' supplies. The header length, record length, unit counts and per-unit data lengths size the
''' header and records. The command, year and hour indexes locate fields inside the data part.
''' </summary>
Public MustInherit Class AbstractFormatInfo
    ''' <summary>
    ''' ヘッダーフォーマットの長さを取得します。
    ''' </summary>
    Public MustOverride ReadOnly Property HeaderLength() As Integer

    ''' <summary>
    ''' 要求仕様データ１レコードあたりの長さを取得します。
    ''' </summary>
    Public MustOverride ReadOnly Property RecordLength() As Integer

    ''' <summary>
    ''' DD3フォーマット ヘッダー部字数変換テーブル 室外ユニットデータ１回路分のデータ長
    ''' </summary>
    Public MustOverride ReadOnly Property OutdoorDataLength() As Integer

    ''' <summary>
    ''' DD3フォーマット ヘッダー部字数変換テーブル 室外ユニット数
    ''' </summary>
    Public MustOverride ReadOnly Property OutdoorUnitCount() As Integer

    ''' <summary>
    ''' DD3フォーマット ヘッダー部字数変換テーブル 室内ユニットデータ１室分のデータ長
    ''' </summary>
    Public MustOverride ReadOnly Property IndoorDataLength() As Integer

    ''' <summary>
    ''' DD3フォーマット ヘッダー部字数変換テーブル 室内ユニット数
    ''' </summary>
    Public MustOverride ReadOnly Property IndoorUnitCount() As Integer

    ''' <summary>
    ''' DD3フォーマット データ部項目字数変換テーブル 上位通信指令母線
    ''' </summary>
    Public MustOverride ReadOnly Property UpperCommandIndex() As Integer

    ''' <summary>
    ''' DD3フォーマット データ部項目字数変換テーブル 下位通信指令母線
    ''' </summary>
    Public MustOverride ReadOnly Property LowerCommandIndex() As Integer

    ''' <summary>
    ''' DD3の年データ開始インデックス取得
    ''' </summary>
    Public MustOverride ReadOnly Property YearStartIndex() As Integer

    ''' <summary>
    ''' DD3の収録時間データ開始インデックス取得
    ''' </summary>
    Public MustOverride ReadOnly Property HourStartIndex() As Integer

End Class
End Namespace
