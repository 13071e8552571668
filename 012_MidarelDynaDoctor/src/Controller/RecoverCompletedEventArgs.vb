' Event data wrapping the collected result for RecoverCompleted listeners: an EepromCollectData or
' a ProductCollectData, both seen through ICollectData.
Namespace Controller

    ''' <summary>
    ''' 収機データを保持するイベント引数です。
    ''' </summary>
    Public Class RecoverCompletedEventArgs
        Inherits EventArgs

        Private _collectData As Entity.ICollectData

        Public Sub New(ByVal collectData As Entity.ICollectData)
            _collectData = collectData
        End Sub

        ''' <summary>
        ''' プロダクトの収機データ
        ''' </summary>
        Public ReadOnly Property CollectData As Entity.ICollectData
            Get
                Return _collectData
            End Get
        End Property

    End Class

End Namespace
