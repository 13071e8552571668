Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.UI.Forms.Control

Namespace Controller
    ''' <summary>
    ''' 試運転・手動設定・製品採取で送る試運転指令のフレームを作成します。
    ''' フレームは [C+4][C][アドレス下位][アドレス上位][データ C+1 バイト][チェックサム] で、
    ''' チェックサムは 2 バイト目以降の合計が 256 の倍数になる値です(長さバイトは含みません)。
    ''' データは 32 バイトで、0 バイト目が対象(室内機番号 0 起点、全室は FF)、
    ''' 1 バイト目が運転指令(0 維持, 1 運転, 2 停止, 3 テスト)、2 バイト目が運転モード(CommissioningMode の値)です。
    ''' パラレル通信の機器には各バイトを上位ニブル、下位ニブルの 2 バイトに分けて送ります。
    ''' </summary>
    Public Class CommissioningEngine

        ''' <summary>試運転指令の送信アドレス</summary>
        Public Const CommandAddress As Integer = &H7779
        ''' <summary>全室指定</summary>
        Private Const AllUnits As Byte = &HFF
        ''' <summary>データ長</summary>
        Private Const DataLength As Integer = 32

        ''' <summary>
        ''' These operation codes go into data byte 1 of the frame.
        ''' </summary>
        Private Const OperationKeep As Byte = 0
        Private Const OperationOn As Byte = 1
        Private Const OperationOff As Byte = 2
        Private Const OperationTest As Byte = 3

        ''' <summary>
        ''' May be Nothing. It is read only to choose the parallel nibble layout in CreateFrame.
        ''' </summary>
        Private ReadOnly _equipment As ConnectableEquipmentEntity

        Public Sub New(ByVal equipment As ConnectableEquipmentEntity)
            _equipment = equipment
        End Sub

        ''' <summary>
        ''' 全室への指令のフレームを作成します。
        ''' </summary>
        Public Function CreateSendData(ByVal command As CommissioningCommand) As Byte()
            ' Cool, Heat and Fan send OperationKeep, so the run state is kept and only the mode
            ' changes. Start, Stop and Test send CommissioningMode.None. Every command targets all
            ' units (FF).
            Select Case command
                Case CommissioningCommand.Cool
                    Return CreateFrame(AllUnits, OperationKeep, CommissioningMode.Cool)
                Case CommissioningCommand.Heat
                    Return CreateFrame(AllUnits, OperationKeep, CommissioningMode.Heat)
                Case CommissioningCommand.Fan
                    Return CreateFrame(AllUnits, OperationKeep, CommissioningMode.Fan)
                Case CommissioningCommand.Start
                    Return CreateFrame(AllUnits, OperationOn, CommissioningMode.None)
                Case CommissioningCommand.Stop, CommissioningCommand.StopAllIndoor
                    Return CreateFrame(AllUnits, OperationOff, CommissioningMode.None)
                Case CommissioningCommand.Test
                    Return CreateFrame(AllUnits, OperationTest, CommissioningMode.None)
                Case Else
                    ' Any other command value throws instead of sending a default frame.
                    Throw New ArgumentException(String.Format("対応しない試運転指令 {0} が指定されました。", command), "command")
            End Select
        End Function

        ''' <summary>
        ''' 1 台の室内機への運転・停止の指令のフレームを作成します。
        ''' </summary>
        ''' <param name="no">室内機番号(0 起点)</param>
        Public Function CreateSendData(ByVal no As Integer, ByVal drive As Drive, ByVal mode As CommissioningMode) As Byte()
            ' Drive is 0 for off and 1 for on.
            Return CreateFrame(Convert.ToByte(no), If(CInt(drive) = 0, OperationOff, OperationOn), mode)
        End Function

        ''' <summary>
        ''' 試運転パネルのボタンに応じた 1 台の室内機への指令のフレームを作成します。
        ''' </summary>
        Public Function CreateSendData(ByVal no As Integer, ByVal action As CommissioningButtonAction, ByVal mode As CommissioningMode) As Byte()
            ' Any action other than On or Off, including undefined values, sends OperationTest.
            Dim operation As Byte
            Select Case action
                Case CommissioningButtonAction.On
                    operation = OperationOn
                Case CommissioningButtonAction.Off
                    operation = OperationOff
                Case Else
                    operation = OperationTest
            End Select
            ' Convert.ToByte throws OverflowException when no is outside 0 to 255.
            Return CreateFrame(Convert.ToByte(no), operation, mode)
        End Function

        Private Function CreateFrame(ByVal target As Byte, ByVal operation As Byte, ByVal mode As CommissioningMode) As Byte()
            ' The array starts zeroed, so bytes 3 to 31 are always 0.
            Dim data(DataLength - 1) As Byte
            data(0) = target
            data(1) = operation
            ' Convert.ToByte throws when the mode value does not fit in a byte.
            data(2) = Convert.ToByte(mode)

            Dim frame As New List(Of Byte)
            ' Length byte 31 + 4 = 35. The whole frame is 37 bytes: this byte, 31, two address
            ' bytes, 32 data bytes and the checksum.
            frame.Add(Convert.ToByte(DataLength - 1 + 4))
            frame.Add(Convert.ToByte(DataLength - 1))
            ' The address is sent low byte first: &H7779 gives &H79, then &H77.
            frame.Add(Convert.ToByte(CommandAddress Mod 256))
            frame.Add(Convert.ToByte(CommandAddress \ 256))
            frame.AddRange(data)
            ' Skip(1) leaves out the length byte. Summing as Integer avoids Byte overflow.
            ' Example: a sum of &H1A3 keeps &HA3.
            Dim sum As Integer = frame.Skip(1).Sum(Function(b) CInt(b)) And &HFF
            ' Continuing the example: (&H100 - &HA3) And &HFF = &H5D, and &HA3 + &H5D = &H100. A
            ' low byte of 0 gives a checksum of 0.
            frame.Add(Convert.ToByte((&H100 - sum) And &HFF))

            If _equipment IsNot Nothing AndAlso _equipment.Format = CommunicationFormat.Parallel Then
                ' Each byte becomes its high nibble then its low nibble, so &H79 becomes &H07,
                ' &H09 and the frame grows to 74 bytes.
                Return frame.SelectMany(Function(b) New Byte() {CByte(b >> 4), CByte(b And &HF)}).ToArray()
            End If
            ' With no equipment, or a format other than Parallel, the frame is sent as plain
            ' bytes.
            Return frame.ToArray()
        End Function

    End Class
End Namespace
