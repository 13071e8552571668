' Collects measurement data from the product by a fixed command sequence: three stop-all-indoor
' commands, a begin-operation command, a polling collection loop, an end-operation command and a
' reboot command, with a three-second pause after every send. Stopping must come before the begin
' command, as the step's own comment states. Received frames accumulate in a ProductCollectData,
' which is raised through the recover-completed event only when the whole sequence finishes;
' aborts and other exceptions become process states.
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Measurement

Namespace Controller

    ''' <summary>
    ''' プロダクトから収集を行うコントローラークラスです。
    ''' </summary>
    Public Class ProductCollector
        Inherits AbstractCollector

        ''' <summary>操作開始</summary>
        Private Const BeginCommand As Integer = 240
        ''' <summary>操作終了</summary>
        Private Const EndCommand As Integer = 255
        ''' <summary>送信データ長</summary>
        Private Const SendDataCount As Integer = 31
        ''' <summary>送信データアドレス</summary>
        Private Const SendDataAddress As Integer = &H7777
        ''' <summary>再起動送信データアドレス</summary>
        Private Const RebootAddress As Integer = &H7778
        ''' <summary>コマンド識別番号</summary>
        Private Const FrameCommand As Integer = &H60
        ''' <summary>コマンド番号送信位置</summary>
        Private Const CommandNoSendIndex As Integer = 0
        ''' <summary>開始行</summary>
        Private Const FirstOutdoorLine As Integer = 1
        ''' <summary>終了行</summary>
        Private Const LastOutdoorLine As Integer = 2
        ''' <summary>中央線アドレス</summary>
        Private Const CenterLineAddress As Integer = &H80
        ''' <summary>送信中隔[ミリ秒]</summary>
        Private Const SendInterval As Integer = 3000
        ''' <summary>停止コマンド送信数</summary>
        Private Const StopCommandCount As Integer = 3

        ''' <summary>機器情報</summary>
        Private ReadOnly _equipment As ConnectableEquipmentEntity

        Public Sub New(ByVal uart As UartController, ByVal scrutineer As Measurement.AbstractScrutineer, ByVal equipment As Entity.ConnectableEquipmentEntity)
            MyBase.New(uart, scrutineer)
            ' Only the stop-all-indoor step uses this equipment information.
            _equipment = equipment
        End Sub

        ''' <summary>
        ''' プロダクトから収集を行います。
        ''' </summary>
        Public Overrides Sub Execute()

            Try

                OnProcessStateChange(VALRIVIA.Framework.UI.Forms.Control.ProcessState.Running)

                ' 送信制御
                Dim controller = New SendDataPreserver(SerialSetting.CommunicationFormat, _uart.SendDataQueue, _scrutineer.BufferPool)

                ' 全室停止コマンド送信
                StopAllIndoor()

                ' 操作開始送信 停止してから送らないとエラーになる為
                SendCommand(SendDataAddress, BeginCommand, controller)

                ' 操作開始送信が成功したら採取
                Dim data = Collect()

                ' 操作終了送信
                SendCommand(SendDataAddress, EndCommand, controller)

                '再起動送信
                SendCommand(RebootAddress, 0, controller)

                ' Reached only after the end and reboot commands are sent; an exception at any
                ' earlier step skips this event, so listeners get no data from a failed run.
                OnRecoverCompleted(data)

            Catch ex As Threading.ThreadAbortException
                ' AbortExceptionが発生する時は、コマンドをキャンセルしたときなので中断ステータスを設定
                OnProcessStateChange(VALRIVIA.Framework.UI.Forms.Control.ProcessState.Aborted)
            Catch ex As Exception
                ' Abort is caught first because this clause would also match it and would report a
                ' cancel as a fault.
                OnProcessStateChange(VALRIVIA.Framework.UI.Forms.Control.ProcessState.Fault, ex)
            End Try
        End Sub

        ''' <summary>プロダクトから測定データを採取します。</summary>
        Private Function Collect() As ProductCollectData
            Dim data = New ProductCollectData
            Dim receiver = New ProductReceiver(_scrutineer.BufferPool)

            Dim status = New CollectStatus
            Do
                ' Waits one second before each receive, so polling runs about once a second plus
                ' however long Receive takes.
                Threading.Thread.Sleep(1000)
                Dim frame = receiver.Receive(status)
                data.Collect(frame)

                ' The loop ends only when the receiver marks the status complete; the completing
                ' frame is still added to the data, but no block or progress event is raised for
                ' it.
                If status.IsCompleted Then
                    Exit Do
                End If
                OnBlockReceiving(status.GetCollectedCount(), status.MaxFrameCount)
                OnProgressChange(status.GetProgressValue())
            Loop

            Return data
        End Function

        ''' <summary>全室停止を行う</summary>
        Private Sub StopAllIndoor()
            Dim send = New CommandTransfer(_uart.SendDataQueue)
            ' The stop payload is built once from the equipment information and sent three times,
            ' three seconds apart, giving about nine seconds before the begin command.
            Dim sendData = (New CommissioningEngine(_equipment)).CreateSendData(CommissioningCommand.StopAllIndoor)
            For i As Integer = 1 To StopCommandCount
                send.TransferData(sendData)
                Threading.Thread.Sleep(SendInterval)
            Next
        End Sub

        Private Sub SendCommand(ByVal address As Integer, ByVal commandNo As Integer, ByVal preserver As SendDataPreserver)
            ' For the begin command this is address 0x7777 with 32 bytes whose first byte is 240;
            ' the end command puts 255 there, and reboot uses address 0x7778 with a zero first
            ' byte.
            preserver.TransferSetting = CreateTransferSetting(address, commandNo)
            preserver.Preserve()

            ' Blocks the collecting thread for three seconds after each command, so begin, end and
            ' reboot are at least that far apart.
            Threading.Thread.Sleep(SendInterval)
        End Sub

        ''' <summary>操作開始送信の送信設定を作成します。</summary>
        Private Function CreateTransferSetting(ByVal address As Integer, ByVal commandNo As Integer) As TransferSettingEntity
            Dim ts = New TransferSettingEntity
            ts.Count = SendDataCount
            ts.Address = address
            ts.Data = New List(Of Byte)(Enumerable.Repeat(Of Byte)(0, 32))
            ' Convert.ToByte throws OverflowException outside 0 to 255; the commands sent here,
            ' 240, 255 and 0, all fit.
            ts.Data(CommandNoSendIndex) = Convert.ToByte(commandNo)
            Return ts
        End Function

    End Class

End Namespace
