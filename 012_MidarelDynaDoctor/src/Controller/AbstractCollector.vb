' Base for collectors that pull data from connected equipment. It holds the UART controller and
' scrutineer handed in by a subclass constructor, plus record and serial settings set through
' properties; SerialSetting must be assigned before a subclass Execute runs, since each reads its
' communication format. Subclasses report per-block progress through OnBlockReceiving, which
' marshals to the SynchronizingObject when one is set, and pass their final data to listeners
' through OnRecoverCompleted.
Namespace Controller

    ''' <summary>
    ''' 収集コントローラークラスの親クラスです。
    ''' </summary>
    Public MustInherit Class AbstractCollector
        Inherits AbstractController

        ''' <summary>通信制御</summary>
        Protected ReadOnly _uart As UartController
        ''' <summary>検査制御</summary>
        Protected ReadOnly _scrutineer As Measurement.AbstractScrutineer

        ''' <summary>
        ''' Backing delegate for the custom BlockReceiving event, kept as a field so
        ''' OnBlockReceiving can read and marshal it directly.
        ''' </summary>
        Private _blockReceiving As EventHandler(Of BlockReceivingEventArgs)

        ''' <summary>測定するプロダクト情報をセットします。</summary>
        Public Property RecordSetting As Entity.RecordEntity
        ''' <summary>機器接続設定をセットします。</summary>
        Public Property SerialSetting As Entity.SerialSettingEntity

        ''' <summary>
        ''' 受信ブロック状況を通知します。
        ''' </summary>
        ''' <param name="sender">イベント送信元</param>
        ''' <param name="e">イベント引数</param>
        Public Custom Event BlockReceiving As EventHandler(Of BlockReceivingEventArgs)
            AddHandler(ByVal value As EventHandler(Of BlockReceivingEventArgs))
                ' Delegate.Combine treats a Nothing current value as empty, so the first
                ' subscriber simply becomes the invocation list.
                _blockReceiving = DirectCast([Delegate].Combine(_blockReceiving, value), EventHandler(Of BlockReceivingEventArgs))
            End AddHandler
            RemoveHandler(ByVal value As EventHandler(Of BlockReceivingEventArgs))
                _blockReceiving = DirectCast([Delegate].Remove(_blockReceiving, value), EventHandler(Of BlockReceivingEventArgs))
            End RemoveHandler
            RaiseEvent(ByVal sender As Object, ByVal e As BlockReceivingEventArgs)
                If _blockReceiving IsNot Nothing Then
                    _blockReceiving.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        ''' <summary>
        ''' プロダクトの復旧が完了した際に発生するイベントです。
        ''' </summary>
        Public Event RecoverCompleted As EventHandler(Of RecoverCompletedEventArgs)

        Protected Sub New(ByVal uart As UartController, ByVal scrutineer As Measurement.AbstractScrutineer)
            _uart = uart
            _scrutineer = scrutineer
        End Sub

        ''' <summary>
        ''' 受信ブロック状況を通知するイベントを発生させます。
        ''' </summary>
        Protected Sub OnBlockReceiving(ByVal currentBlockNo As Integer, ByVal lastBlockNo As Integer)
            ' Copying the delegate to a local means a handler removed on another thread between
            ' the check and the call cannot leave Nothing to invoke.
            Dim handler = _blockReceiving
            If handler IsNot Nothing Then
                Dim e = New BlockReceivingEventArgs(currentBlockNo, lastBlockNo)
                ' With a synchronizing object set, handlers run asynchronously on its thread
                ' through BeginInvoke and this method returns without waiting; otherwise they run
                ' synchronously on the collecting thread.
                If MyBase.SynchronizingObject IsNot Nothing Then
                    MyBase.SynchronizingObject.BeginInvoke(handler, New Object() {Me, e})
                    Return
                End If
                handler.Invoke(Me, e)
            End If
        End Sub

        ''' <summary>
        ''' プロダクトの復旧完了イベントを発生させます。
        ''' </summary>
        ''' <param name="collectData">収機データ</param>
        Protected Sub OnRecoverCompleted(ByVal collectData As Entity.ICollectData)
            ' Unlike block notifications, this event is raised directly on the calling thread with
            ' no marshalling.
            RaiseEvent RecoverCompleted(Me, New RecoverCompletedEventArgs(collectData))
        End Sub

    End Class

End Namespace
