Namespace Controller
    ''' <summary>
    ''' 記録ファイルが切り替わった際のイベントを処理するメソッドを表します。
    ''' </summary>
    Public Delegate Sub FileChangedEventHandler(ByVal sender As Object, ByVal e As FileChangedEventArgs)

    ''' <summary>
    ''' 記録ファイル切替イベントのデータを提供します。
    ''' </summary>
    Public Class FileChangedEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' 新しい記録ファイルのパスを取得します。
        ''' </summary>
        Public ReadOnly Property FileName As String

        ''' <summary>
        ''' The path is stored as given, with no check for Nothing or for the file existing, and it
        ''' cannot change later because the property is read-only.
        ''' </summary>
        Public Sub New(ByVal fileName As String)
            Me.FileName = fileName
        End Sub
    End Class
End Namespace
