' Defines a history entry that adds a file-type value to the shared HistoryEntity base.
Namespace Entity

    ''' <summary>
    ''' ファイル認識の履歴を表すクラスです。
    ''' </summary>
    Public Class FileRecognizedHistory
        Inherits HistoryEntity

        Public Sub New()
        End Sub

        ''' <summary>
        ''' ファイルの種別を示す値を取得または設定します。
        ''' </summary>
        Public Property FileType() As FileType

    End Class

End Namespace
