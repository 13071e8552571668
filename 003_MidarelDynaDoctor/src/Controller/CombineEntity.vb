Namespace Entity
    ''' <summary>
    ''' 結合する記録ファイルと、その記録の開始・終了日時を表します。
    ''' </summary>
    Public Class CombineEntity
        ''' <summary>ファイルのパス</summary>
        Public Property FilePath As String
        ''' <summary>最初の記録の日時</summary>
        Public Property StartDate As DateTime
        ''' <summary>最後の記録の日時</summary>
        Public Property FinalDate As DateTime
    End Class
End Namespace
