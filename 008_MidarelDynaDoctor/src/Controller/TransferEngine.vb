' Builds the byte payloads sent to equipment from a TransferEngineSource, choosing the encoding by
' the template's frame type. SWRT frames pack one byte per unit number per template item behind a
' count and address header and end with a checksum. Individual frames turn one unit's manually
' enabled drive and mode settings into a command built by CommissioningEngine. The engine keeps
' the last unit seen per number and type across calls and returns an empty array when drive and
' mode match the previous call's, so callers must treat an empty result as nothing to send.
Imports System.Linq
Imports Midarel.DynaDoctor.Entity

Namespace Controller
    ''' <summary>
    ''' 送信DB データをもとに送信バイト配列 を作成するエンジン
    ''' </summary>
    Public Class TransferEngine
        Private _commissioning As CommissioningEngine
        ''' <summary>
        ''' Last unit seen per No and Type, kept across CreateSendData calls; only the individual
        ''' path updates it.
        ''' </summary>
        Private _latestItems As List(Of TransferUnit)

        Public Sub New(ByVal equipment As ConnectableEquipmentEntity)
            _commissioning = New Controller.CommissioningEngine(equipment)
            _latestItems = New List(Of TransferUnit)()
        End Sub
        ''' <summary>
        ''' 送信データ を作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        Public Function CreateSendData(ByVal source As TransferEngineSource) As Byte()
            ' Any frame type other than Swrt or Individual throws NotSupportedException.
            Select Case source.Template.Frame
                Case TransferFrameType.Swrt
                    Return CreateSwrtData(source)
                Case TransferFrameType.Individual
                    Return CreateIndividualData(source)
                Case Else
                    Throw New NotSupportedException()
            End Select
        End Function

        Private Function CreateSwrtData(ByVal source As TransferEngineSource) As Byte()
            ' Fields are concatenated in template item order, each item contributing LastUnitNo -
            ' FirstUnitNo + 1 bytes.
            Dim data = source.Template.Items.SelectMany(Function(item) CreateByteFields(source.Units, item)).ToList()

            Dim bytes As New List(Of Byte)()
            ' The first byte is count - 1 + 4 and the second count - 1, so 10 data bytes give
            ' 0x0D, 0x09. Convert.ToByte throws OverflowException when data is empty (count - 1 =
            ' -1) or longer than 252 bytes.
            bytes.Add(Convert.ToByte(data.Count - 1 + 4))
            bytes.Add(Convert.ToByte(data.Count - 1))
            Dim address = VALRIVIA.Framework.Util.NumberUtils.HexStringToInteger(source.Template.Address)
            ' Address goes low byte first; an address above 0xFFFF makes the high-byte conversion
            ' overflow.
            bytes.Add(Convert.ToByte(address Mod 256))
            bytes.Add(Convert.ToByte(address \ 256))
            bytes.AddRange(data)
            Dim sum As Integer = 0
            ' The checksum skips the first byte and is reduced modulo 256 at each step.
            For i As Integer = 1 To bytes.Count - 1
                sum += bytes(i)
                sum = sum And &HFF
            Next
            ' Appends the two's complement so bytes from index 1 to the end sum to 0 mod 256: a
            ' running sum of 0x37 appends 0xC9. A sum of 0 appends 0, because 0x100 would not fit
            ' in a byte.
            If sum > 0 Then
                bytes.Add(Convert.ToByte(&H100 - sum))
            Else
                bytes.Add(CByte(&H0))
            End If
            Return bytes.ToArray()
        End Function

        Private Function CreateIndividualData(ByVal source As TransferEngineSource) As Byte()
            ' Single throws unless exactly one unit is supplied, and unit number 0 is rejected
            ' next.
            Dim unit = DirectCast(source.Units.Single(), TransferUnit)
            If unit.No = 0 Then
                ' ALL は使用できない
                Throw New InvalidOperationException("ALL を使用して個別データを作成できません。")
            End If
            ' Looked up before UpdateLatestItems so the comparison below is against the previous
            ' call's state.
            Dim latest = _latestItems.FirstOrDefault(Function(item) item.No = unit.No AndAlso item.Type = unit.Type)

            ' The unit is recorded even when this call ends up returning an empty array.
            UpdateLatestItems(source.Units)

            '--- item.item(0) は 運転状態です。
            Dim templateItem As TransferTemplateItem = source.Template.Items.First()
            Dim driveKey As String = templateItem.Keys(0)
            Dim drive As Drive? = GetDriveValue(unit, driveKey)
            ' No manually enabled drive value, or a value other than 0 or 1, means nothing is
            ' sent.
            If drive Is Nothing Then
                Return New Byte() {}
            End If
            Dim modeKey As String = templateItem.Keys(1)
            Dim mode As CommissioningMode = GetModeValue(unit, modeKey)
            If latest IsNot Nothing Then
                Dim latestDrive As Drive? = GetDriveValue(latest, driveKey)
                Dim latestMode As CommissioningMode = GetModeValue(latest, modeKey)
                ' Lifted nullable comparison: if the previous unit had no drive value the result
                ' is Nothing, which If treats as false, so the command is still sent.
                If latestDrive = drive AndAlso latestMode = mode Then
                    Return New Byte() {}
                End If
            End If

            ' Unit numbers are 1-based while CommissioningEngine gets a 0-based index, so unit 3
            ' becomes 2.
            Return _commissioning.CreateSendData(unit.No - 1, drive.Value, mode)
        End Function

        Private Sub UpdateLatestItems(ByVal source As IEnumerable(Of TransferUnit))
            For Each item In source
                ' Matches on both No and Type; an existing entry is replaced by the new object,
                ' otherwise the unit is appended.
                Dim index = _latestItems.FindIndex(Function(target) target.No = item.No AndAlso target.Type = item.Type)
                If index < 0 Then
                    _latestItems.Add(item)
                Else
                    _latestItems(index) = item
                End If
            Next
        End Sub

        ''' <summary>
        ''' 運転状態の設定値を取得する
        ''' </summary>
        ''' <param name="unit"></param>
        ''' <param name="driveKey"></param>
        ''' <returns></returns>
        Private Function GetDriveValue(ByVal unit As TransferUnit, ByVal driveKey As String) As Drive?
            ' Only items with UseManual checked count, and the first matching key wins.
            Dim data = unit.Items.FirstOrDefault(Function(item) item.Key = driveKey AndAlso item.UseManual.IsChecked)
            If data Is Nothing OrElse data.Values(0) Is Nothing Then
                Return Nothing
            End If

            Select Case Convert.ToInt32(data.Values(0))
                Case 0
                    Return Drive.Off

                Case 1
                    Return Drive.On

            End Select
            Return Nothing
        End Function

        ''' <summary>
        ''' 運転モードの設定値を取得する
        ''' </summary>
        ''' <param name="unit"></param>
        ''' <param name="modeKey"></param>
        ''' <returns></returns>
        Private Function GetModeValue(ByVal unit As TransferUnit, ByVal modeKey As String) As CommissioningMode
            Dim item As TransferUnitItem = unit.Items.FirstOrDefault(Function(data) data.Key = modeKey AndAlso data.UseManual.IsChecked)
            ' The 0 supplied to GetOrElse maps to CommissioningMode.None, as does any code outside
            ' 1 to 3.
            Select Case Convert.ToInt32(item.GetOrElse(Function(data) data.Values.FirstOrDefault(), 0))
                Case 1
                    Return CommissioningMode.Cool
                Case 2
                    Return CommissioningMode.Heat
                Case 3
                    Return CommissioningMode.Fan
                Case Else
                    Return CommissioningMode.None
            End Select
        End Function

        ''' <summary>
        ''' バイトの1領域を作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="item"></param>
        ''' <returns></returns>
        Private Function CreateByteFields(ByVal source As IEnumerable(Of TransferUnit), ByVal item As TransferTemplateItem) As IEnumerable(Of Byte)
            Dim result As New List(Of Byte)()
            For i As Integer = item.FirstUnitNo To item.LastUnitNo
                ' A unit number absent from source yields Nothing, which is still passed to
                ' TransferFieldEngine.Create, so every slot in the range gets a byte.
                Dim unit As TransferUnit = source.FirstOrDefault(Function(ByVal unitItem As TransferUnit) unitItem.No = i)

                result.Add(TransferFieldEngine.Create(item, unit))
            Next
            Return result
        End Function
        ''' <summary>
        ''' コマンドデータ を作成する
        ''' </summary>
        ''' <param name="clearTemplate"></param>
        ''' <returns></returns>
        Public Function CreateClearCommandData(ByVal clearTemplate As TransferTemplate) As Byte()
            ' Builds an SWRT frame with no units, so every field byte comes from
            ' TransferFieldEngine.Create with a Nothing unit; the template's frame type is not
            ' checked.
            Return CreateSwrtData(New TransferEngineSource(DateTime.Now, New List(Of TransferUnit)(), clearTemplate))
        End Function

    End Class

    Public Class TransferEngineSource
        Private ReadOnly _sendDateTime As DateTime
        Private ReadOnly _units As IEnumerable(Of TransferUnit)
        Private ReadOnly _template As TransferTemplate

        Public Sub New(ByVal sendDateTime As DateTime, ByVal units As IEnumerable(Of TransferUnit), ByVal template As TransferTemplate)
            _sendDateTime = sendDateTime
            ' Copied into an array so later changes to the caller's sequence don't alter this
            ' source; a Nothing sequence throws here.
            _units = units.ToArray()
            _template = template
        End Sub

        Public ReadOnly Property SendDateTime() As DateTime
            Get
                Return _sendDateTime
            End Get
        End Property

        Public ReadOnly Property Units() As IEnumerable(Of TransferUnit)
            Get
                Return _units
            End Get
        End Property

        Public ReadOnly Property Template() As TransferTemplate
            Get
                Return _template
            End Get
        End Property

    End Class


End Namespace
