' Reads the board's EEPROM in 32 blocks over the UART. Execute first waits for two cycle frames,
' then for each block number builds a 32-byte transfer setting carrying that number, assigns it to
' a SendDataPreserver, and lets an EepromReceiver return the block's bytes. The bytes are joined
' in block order and published with the cycle frames through the recover-completed event. Block
' and progress events are raised per block, and aborts or other exceptions are reported as process
' states rather than rethrown.
Imports System.Collections.ObjectModel
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Measurement

Namespace Controller

    ''' <summary>
    ''' 基盤のEepromから収集を行うコントローラークラスです。
    ''' </summary>
    Public Class EepromController
        Inherits AbstractCollector

        ' コマンドは空コマンド２つで中止となっている為値は固定
        ''' <summary>始値</summary>
        Private Const FirstCommandNo As Integer = 0
        ''' <summary>終値</summary>
        Private Const LastCommandNo As Integer = 1

        ''' <summary>始値</summary>
        Private Const FirstBlockNo As Integer = 0
        ''' <summary>終値</summary>
        Private Const LastBlockNo As Integer = 31
        ''' <summary>送信データ長</summary>
        Private Const SendDataCount As Integer = 31
        ''' <summary>送信データアドレス</summary>
        Private Const SendDataAddress As Integer = &HE000
        ''' <summary>ブロック番号送信位置</summary>
        Private Const BlockNoSendIndex As Integer = 0

        Public Sub New(ByVal uart As UartController, ByVal scrutineer As Measurement.AbstractScrutineer)
            MyBase.New(uart, scrutineer)
        End Sub

        ''' <summary>
        ''' EEPROMから収集を行います。
        ''' </summary>
        Public Overrides Sub Execute()

            Try

                OnProcessStateChange(VALRIVIA.Framework.UI.Forms.Control.ProcessState.Running)

                ' 空コマンド待ち
                Dim frames = WaitCycleFrames()

                ' 送信制御
                Dim controller = New SendDataPreserver(SerialSetting.CommunicationFormat, _uart.SendDataQueue, _scrutineer.BufferPool)
                ' 収集制御
                Dim receiver = New EepromReceiver(_scrutineer.BufferPool)

                ' Blocks are appended in loop order, so the bytes in the final EepromData run from
                ' block 0 through block 31.
                Dim dataList = New List(Of Byte)

                For blockNo = FirstBlockNo To LastBlockNo
                    OnBlockReceiving(blockNo, LastBlockNo)
                    ' ブロック番号を交信しながら収集
                    Dim data = ReceiveBlockData(blockNo, controller, receiver)
                    dataList.AddRange(data)
                    ' Progress is the share of 32 blocks finished: after block 7, (8 / 32) * 100 =
                    ' 25; Convert.ToInt32 rounds the Double, and block 31 gives 100.
                    OnProgressChange(Convert.ToInt32(((blockNo + 1) / 32) * 100))
                Next

                OnRecoverCompleted(New EepromCollectData(frames, New EepromData(dataList)))

            Catch ex As Threading.ThreadAbortException
                ' AbortExceptionが発生する時は、コマンドをキャンセルしたときなので中断ステータスを設定
                OnProcessStateChange(VALRIVIA.Framework.UI.Forms.Control.ProcessState.Aborted)
            Catch ex As Exception
                ' Reached for any other failure; the ThreadAbortException clause above must stay
                ' first, because Exception would also match an abort and report a cancel as a
                ' fault.
                OnProcessStateChange(VALRIVIA.Framework.UI.Forms.Control.ProcessState.Fault, ex)
            End Try
        End Sub

        ''' <summary>パラメーター設定の空コマンドを待ちます。</summary>
        Private Function WaitCycleFrames() As ReadOnlyCollection(Of FrameBuffer)
            Dim cycleController = New CycleReceiver(_scrutineer.BufferPool)
            ' Receives command numbers 0 and then 1, matching FirstCommandNo and LastCommandNo;
            ' ToList forces both receives to run here instead of lazily when the collection is
            ' later read.
            Return Enumerable.Range(0, 2).Select(Function(commandNo) cycleController.Receive(commandNo)).ToList.AsReadOnly
        End Function

        ''' <summary>ブロックデータを収集します。</summary>
        Private Function ReceiveBlockData(ByVal blockNo As Integer, ByVal preserver As SendDataPreserver, ByVal receiver As EepromReceiver) As Byte()
            Dim ts = CreateTransferSetting(blockNo)
            preserver.TransferSetting = ts
            Return receiver.Receive(ts, preserver)
        End Function

        ''' <summary>ブロックデータの合図用の空コマンドの送信設定を作成します。</summary>
        Private Function CreateTransferSetting(ByVal blockNo As Integer) As TransferSettingEntity
            Dim ts = New TransferSettingEntity
            ts.Count = SendDataCount
            ts.Address = SendDataAddress
            ' The payload is 32 zero bytes with only index 0 replaced by the block number.
            ts.Data = New List(Of Byte)(Enumerable.Repeat(Of Byte)(0, 32))
            ' Convert.ToByte accepts 0 to 255 and throws outside it; block numbers 0 to 31 always
            ' fit.
            ts.Data(BlockNoSendIndex) = Convert.ToByte(blockNo)
            Return ts
        End Function

    End Class

End Namespace
