Imports VALRIVIA.Framework.UI.Forms.Control

Namespace Controller
    ''' <summary>
    ''' ファイル出力を行うコントローラーの基底クラスです。
    ''' 変換状態、ファイル単位の進捗(ProgressChanged)、データ単位の進捗(DataProgressChanged)を通知します。
    ''' </summary>
    Public MustInherit Class AbstractOutputController

        ''' <summary>
        ''' Three delegate fields back the custom events. The On* methods and relays read them
        ''' directly so the calls can go through SynchronizingObject.
        ''' </summary>
        Private _convertStateChangedHandler As ConvertStateChangedEventHandler
        Private _progressChanged As ProgressChangedEventHandler
        Private _dataProgressChangedHandler As ProgressChangedEventHandler

        ''' <summary>変換状態の変化を通知します。</summary>
        Public Custom Event ConvertStateChanged As ConvertStateChangedEventHandler
            AddHandler(value As ConvertStateChangedEventHandler)
                ' Delegate.Combine with a Nothing field returns the new handler. Removing the last
                ' handler sets the field back to Nothing, which Invoke and the relays test.
                _convertStateChangedHandler = CType([Delegate].Combine(_convertStateChangedHandler, value), ConvertStateChangedEventHandler)
            End AddHandler
            RemoveHandler(value As ConvertStateChangedEventHandler)
                _convertStateChangedHandler = CType([Delegate].Remove(_convertStateChangedHandler, value), ConvertStateChangedEventHandler)
            End RemoveHandler
            RaiseEvent(sender As Object, e As ConvertStateChangedEventArgs)
                ' This block calls handlers on the current thread. The class's own notifications
                ' use OnConvertStateChange and Invoke.
                If _convertStateChangedHandler IsNot Nothing Then
                    _convertStateChangedHandler.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        ''' <summary>ファイル単位の進捗を通知します。</summary>
        Public Custom Event ProgressChanged As ProgressChangedEventHandler
            AddHandler(value As ProgressChangedEventHandler)
                _progressChanged = CType([Delegate].Combine(_progressChanged, value), ProgressChangedEventHandler)
            End AddHandler
            RemoveHandler(value As ProgressChangedEventHandler)
                _progressChanged = CType([Delegate].Remove(_progressChanged, value), ProgressChangedEventHandler)
            End RemoveHandler
            RaiseEvent(sender As Object, e As ProgressChangedEventArgs)
                If _progressChanged IsNot Nothing Then
                    _progressChanged.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        ''' <summary>ファイル内のデータ単位の進捗を通知します。</summary>
        Public Custom Event DataProgressChanged As ProgressChangedEventHandler
            AddHandler(value As ProgressChangedEventHandler)
                _dataProgressChangedHandler = CType([Delegate].Combine(_dataProgressChangedHandler, value), ProgressChangedEventHandler)
            End AddHandler
            RemoveHandler(value As ProgressChangedEventHandler)
                _dataProgressChangedHandler = CType([Delegate].Remove(_dataProgressChangedHandler, value), ProgressChangedEventHandler)
            End RemoveHandler
            RaiseEvent(sender As Object, e As ProgressChangedEventArgs)
                If _dataProgressChangedHandler IsNot Nothing Then
                    _dataProgressChangedHandler.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        ''' <summary>
        ''' イベントを呼び出すスレッドのオブジェクトを取得または設定します。
        ''' </summary>
        Public Property SynchronizingObject As System.ComponentModel.ISynchronizeInvoke

        ''' <summary>
        ''' 出力を行います。
        ''' </summary>
        Public MustOverride Sub Execute()

#Region "事件"
        ''' <summary>
        ''' These overloads differ only in which ConvertStateChangedEventArgs constructor they use.
        ''' All of them end in the args overload below.
        ''' </summary>
        Protected Sub OnConvertStateChange(ByVal state As ProcessState)
            OnConvertStateChange(New ConvertStateChangedEventArgs(state))
        End Sub

        Protected Sub OnConvertStateChange(ByVal state As ProcessState, ByVal ex As Exception)
            OnConvertStateChange(New ConvertStateChangedEventArgs(state, ex))
        End Sub

        ''' <summary>
        ''' The source and destination strings are passed unchanged into the event args.
        ''' </summary>
        Protected Sub OnConvertStateChange(ByVal state As ProcessState, ByVal source As String, ByVal destination As String)
            OnConvertStateChange(New ConvertStateChangedEventArgs(state, source, destination))
        End Sub

        Protected Sub OnConvertStateChange(ByVal e As ConvertStateChangedEventArgs)
            ' Goes through the shared Invoke, so the SynchronizingObject rule is the same for
            ' state and progress.
            Invoke(_convertStateChangedHandler, e)
        End Sub

        Protected Sub OnProgressChange(ByVal percentage As Integer)
            ' The message is always empty here. This class has no method that raises
            ' DataProgressChanged itself; it is raised only by relaying through
            ' _dataProgressChanged.
            Invoke(_progressChanged, New ProgressChangedEventArgs(percentage, String.Empty))
        End Sub

        ''' <summary>
        ''' 下位(マネージャーや子コントローラー)の変換状態をこのコントローラーの通知として中継します。
        ''' 下位が既に SynchronizingObject で呼び出しているため、ここではそのまま呼び出します。
        ''' </summary>
        Protected Sub _convertStateChanged(ByVal sender As Object, ByVal e As ConvertStateChangedEventArgs)
            ' The sender is forwarded unchanged, so subscribers see the lower object rather than
            ' this controller as the sender. The call is synchronous on the thread that raised the
            ' lower event.
            If _convertStateChangedHandler IsNot Nothing Then _convertStateChangedHandler.Invoke(sender, e)
        End Sub

        ''' <summary>
        ''' 下位のデータ進捗を DataProgressChanged として中継します。
        ''' </summary>
        Protected Sub _dataProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
            ' Like the state relay, this runs synchronously, and a Nothing field means no
            ' subscribers.
            If _dataProgressChangedHandler IsNot Nothing Then _dataProgressChangedHandler.Invoke(sender, e)
        End Sub

        ''' <summary>
        ''' Taking a plain [Delegate] lets one helper dispatch both ConvertStateChangedEventHandler
        ''' and ProgressChangedEventHandler. The arguments are always {Me, e}.
        ''' </summary>
        Private Sub Invoke(ByVal handler As [Delegate], ByVal e As EventArgs)
            If handler Is Nothing Then Return
            If SynchronizingObject IsNot Nothing Then
                ' BeginInvoke queues the call and returns without waiting.
                SynchronizingObject.BeginInvoke(handler, New Object() {Me, e})
            Else
                ' DynamicInvoke is late-bound, so an exception thrown by a handler arrives wrapped
                ' in TargetInvocationException.
                handler.DynamicInvoke(Me, e)
            End If
        End Sub
#End Region
    End Class
End Namespace
