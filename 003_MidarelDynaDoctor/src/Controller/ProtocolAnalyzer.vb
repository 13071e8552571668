Imports System.Reflection
Imports Midarel.Common.Util.ConvertUtils
Imports Midarel.DynaDoctor.Common.Util.ConvertUtils
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Manager
Imports InvokeAttribute = Midarel.DynaDoctor.Attribute.InvokeAttribute

Namespace Controller
    ''' <summary>
    ''' 受信データ(DrawingBuffer.Data)を指示項目の値に解析します。
    ''' アドレス(カンマ区切りの 16 進アドレス範囲)ごとに値を取り出し、種別の加工手順で順に加工します。
    ''' 加工手順は CommandManager のコマンド(種別ごとの PatternEntity の並び、Key が加工名、Value が引数)です。
    ''' 加工名が派生クラスの InvokeAttribute の Identifier と一致すると、そのメソッドを
    ''' args(0) アドレス, args(1) 補助パラメータ, args(2) PatternEntity, args(3) 現在の値 で呼び出します。
    ''' </summary>
    Public Class ProtocolAnalyzer
        Implements IProtocolAnalyzer

        ''' <summary>
        ''' Shared by all instances. GetInvokeTable builds each runtime type's table of
        ''' InvokeAttribute methods once and reuses it, so the reflection runs only on first use per
        ''' type.
        ''' </summary>
        Private Shared ReadOnly _invokeTables As New Dictionary(Of Type, Dictionary(Of String, MethodInfo))

        ''' <summary>
        ''' Stays Nothing when the parameterless constructor finds no command file; GetPatterns then
        ''' treats the type itself as a single step.
        ''' </summary>
        Private ReadOnly _commandManager As ICommandManager
        Private _endian As Endian = Endian.Little

        Public Event EndianChanged(ByVal sender As Object, ByVal e As Endian) Implements IProtocolAnalyzer.EndianChanged

        ''' <summary>
        ''' アプリケーション設定 "Command" のコマンド定義ファイルがあれば読み込みます。
        ''' 無ければ種別をそのまま加工名として解析します。
        ''' </summary>
        Public Sub New()
            Dim setting As String = VALRIVIA.Framework.Util.AppUtils.GetAppSetting("Command")
            ' An empty setting, or a file missing under the application path, leaves the analyzer
            ' without commands instead of failing.
            If String.IsNullOrEmpty(setting) OrElse Not IO.File.Exists(IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath(), setting)) Then Return
            Dim manager As New CommandManager
            manager.Load()
            _commandManager = manager
        End Sub

        ''' <summary>
        ''' Lets callers share an already loaded CommandManager; passing Nothing gives the same
        ''' fallback as a missing command file.
        ''' </summary>
        Public Sub New(ByVal commandManager As CommandManager)
            _commandManager = commandManager
        End Sub

#Region "プロパティ"
        Public Property DrawingBuffer As DrawingBuffer Implements IProtocolAnalyzer.DrawingBuffer
        Public Property KeyValueManager As KeyValueManager Implements IProtocolAnalyzer.KeyValueManager
        Public Property PressureUnit As PressureUnits Implements IProtocolAnalyzer.PressureUnit
        Public Property TemperatureUnit As TemperatureUnits Implements IProtocolAnalyzer.TemperatureUnit
        Public Property CapacityUnit As PowerUnits Implements IProtocolAnalyzer.CapacityUnit
        Public Property WeightUnit As GravityUnits Implements IProtocolAnalyzer.WeightUnit

        ''' <summary>
        ''' True のとき、Data の 1 要素を 1 バイトとして解析します(EEPROM・製品データの復元)。
        ''' False のときは 1 要素を 1 ニブルとして解析します(受信フレーム)。
        ''' </summary>
        Public Property EepromRecovering As Boolean

        ''' <summary>
        ''' 複数バイト値のバイト順。変わると EndianChanged が発生します。
        ''' </summary>
        Public Overridable Property Endian As Endian
            Get
                Return _endian
            End Get
            Protected Set(value As Endian)
                ' Setting the same value again raises nothing, so EndianChanged fires only on a
                ' real change; only derived classes can set it.
                If _endian = value Then Return
                _endian = value
                RaiseEvent EndianChanged(Me, value)
            End Set
        End Property

        ''' <summary>
        ''' The interface asks for a read-only Endian, so it is implemented privately and reads the
        ''' overridable property; an override in a derived class then also answers through the
        ''' interface.
        ''' </summary>
        Private ReadOnly Property EndianOfInterface As Endian Implements IProtocolAnalyzer.Endian
            Get
                Return Endian
            End Get
        End Property

        Public ReadOnly Property PressureUnitString As String
            Get
                Return ToUnitString(PressureUnit)
            End Get
        End Property

        Public ReadOnly Property TemperatureUnitString As String
            Get
                Return ToUnitString(TemperatureUnit)
            End Get
        End Property

        Public ReadOnly Property CapacityUnitString As String
            Get
                Return ToUnitString(CapacityUnit)
            End Get
        End Property

        Public ReadOnly Property WeightUnitString As String
            Get
                Return ToUnitString(WeightUnit)
            End Get
        End Property
        ''' <summary>
        ''' Any value other than the three named, including KPascalG, is labelled kPaG.
        ''' </summary>
        Private Shared Function ToUnitString(ByVal unit As PressureUnits) As String
            Select Case unit
                Case PressureUnits.MegaPascal
                    Return "MPa"
                Case PressureUnits.KgCm2G
                    Return "kgf/cm2G"
                Case PressureUnits.Psi
                    Return "psi"
                Case Else
                    Return "kPaG"
            End Select
        End Function

        Private Shared Function ToUnitString(ByVal unit As TemperatureUnits) As String
            Return If(unit = TemperatureUnits.Fahrenheit, "°F", "°C")
        End Function

        Private Shared Function ToUnitString(ByVal unit As PowerUnits) As String
            Select Case unit
                Case PowerUnits.HorsePower
                    Return "HP"
                Case PowerUnits.RefTon
                    Return "RT"
                Case PowerUnits.KBtu
                    Return "kBtu/h"
                Case Else
                    Return String.Empty
            End Select
        End Function

        Private Shared Function ToUnitString(ByVal unit As GravityUnits) As String
            Return If(unit = GravityUnits.American, "lbs", "kg")
        End Function
#End Region

#Region "解析"
        ''' <summary>
        ''' Parameters are parsed once and shared by every range and step. Every value in the result
        ''' passes through the same pattern list, and each step receives the whole address string
        ''' rather than its own range.
        ''' </summary>
        Public Function Analyze(ByVal address As String, ByVal type As String, Optional ByVal subParameter As Object = Nothing) As Object() Implements IProtocolAnalyzer.Analyze
            Dim parameters As String() = ToParameters(subParameter)
            Dim patterns As List(Of PatternEntity) = GetPatterns(type, parameters)

            If String.IsNullOrWhiteSpace(address) Then
                ' With no address there is nothing to read, so the single value starts as the
                ' first sub parameter, or as Nothing when none was given.
                Return New Object() {Manufacture(address, parameters, patterns, parameters.FirstOrDefault())}
            End If

            ' For example, "10-13,20" gives two ranges and a two-element result; a malformed piece
            ' throws from Range.Parse before any data is read.
            Dim ranges = address.Split(","c).Select(Function(item) Range.Parse(item)).ToList()
            Dim result(ranges.Count - 1) As Object
            For i As Integer = 0 To ranges.Count - 1
                result(i) = Manufacture(address, parameters, patterns, GetProtocolValue(DrawingBuffer.Data, ranges(i)))
            Next
            Return result
        End Function

        ''' <summary>
        ''' 範囲の要素を Endian の順に結合した値を返します。受信フレームでは 1 要素が 1 ニブル
        ''' (下位ニブルが先)、EepromRecovering では 1 要素が 1 バイトです。
        ''' Little では先頭が最下位、Big ではバイト単位で先頭が最上位です。
        ''' </summary>
        Protected Function GetProtocolValue(ByVal data As Byte(), ByVal r As Range) As Long
            Dim bytes As New List(Of Long)
            ' In byte mode each element is taken whole. The nibble path ORs the next element
            ' shifted by four without masking, so each element is expected to hold only a nibble.
            If EepromRecovering Then
                For i As Integer = r.Start To r.End
                    bytes.Add(data(i))
                Next
            Else
                ' Nibbles pair into bytes, low nibble first; an odd last nibble is a byte by itself.
                For i As Integer = r.Start To r.End Step 2
                    bytes.Add(If(i + 1 <= r.End, data(i) Or (CLng(data(i + 1)) << 4), CLng(data(i))))
                Next
            End If

            Dim value As Long = 0
            ' Example: nibble data 4,3,2,1 at 10-13 gives bytes 34h and 12h, so Little yields
            ' 1234h and Big yields 3412h; range 10-12 gives 34h and 02h, so 0234h or 3402h. A
            ' range should span at most 8 bytes, the width of Long.
            If Endian = Endian.Big Then
                For Each b As Long In bytes
                    value = (value << 8) Or b
                Next
            Else
                Dim shift As Integer = 0
                For Each b As Long In bytes
                    value = value Or (b << shift)
                    shift += 8
                Next
            End If
            Return value
        End Function

        ''' <summary>
        ''' 補助パラメータを文字列の配列にします。1 つの文字列はカンマで区切ります。
        ''' </summary>
        Private Shared Function ToParameters(ByVal subParameter As Object) As String()
            ' Nothing and the empty string both give an empty array, so FirstOrDefault later
            ' yields Nothing.
            If subParameter Is Nothing Then Return New String() {}
            Dim text = TryCast(subParameter, String)
            If text IsNot Nothing Then
                Return If(text.Length = 0, New String() {}, text.Split(","c).Select(Function(s) s.Trim()).ToArray())
            End If
            ' Any other object must be an IEnumerable(Of String), or the cast throws
            ' InvalidCastException; its items are used as they are, without trimming.
            Return CType(subParameter, IEnumerable(Of String)).ToArray()
        End Function

        ''' <summary>
        ''' 種別の加工手順を返します。コマンド定義があればその PatternEntity の並び、無ければ種別を
        ''' 加工名とし補助パラメータの先頭を引数とする 1 段です。
        ''' </summary>
        Private Function GetPatterns(ByVal type As String, ByVal parameters As String()) As List(Of PatternEntity)
            Dim result As New List(Of PatternEntity)
            ' An empty type gives no steps, so Manufacture returns the raw value unchanged.
            If String.IsNullOrEmpty(type) Then Return result
            Dim command As CommandEntity = If(_commandManager Is Nothing, Nothing, _commandManager.GetCommand(type))
            If command IsNot Nothing Then
                result.AddRange(command.Items)
            Else
                ' Fallback step: for example, type "mul" with sub parameter "0.1" becomes one step
                ' that multiplies the value by 0.1.
                result.Add(New PatternEntity With {.Key = type, .Value = parameters.FirstOrDefault()})
            End If
            Return result
        End Function

        Private Function Manufacture(ByVal address As String, ByVal parameters As String(), ByVal patterns As List(Of PatternEntity), ByVal value As Object) As Object
            ' Steps run in order, and each takes the previous step's result. A method registered
            ' under a step's name wins over a built-in step of the same name.
            For Each pattern As PatternEntity In patterns
                Dim method As MethodInfo = Nothing
                If GetInvokeTable().TryGetValue(pattern.Key, method) Then
                    ' The method receives one argument, an Object array holding the address,
                    ' parameters, pattern and current value; its return value becomes the new
                    ' current value.
                    value = method.Invoke(Me, New Object() {New Object() {address, parameters, pattern, value}})
                Else
                    value = Manufacture(pattern.Key, pattern.Value, value)
                End If
            Next
            Return value
        End Function

        ''' <summary>
        ''' 組み込みの加工を 1 段行います。未知の加工名では値をそのまま返します。
        ''' 単位の加工は temperature が ℃、capacity が馬力、weight が kg、pressure が引数の単位
        ''' (省略時は kPaG)の値を、選択された単位に換算します。
        ''' </summary>
        Private Function Manufacture(ByVal key As String, ByVal argument As String, ByVal value As Object) As Object
            Select Case key.ToLowerInvariant()
                Case "add"
                    ' Arithmetic steps need a numeric argument in invariant format, and a missing
                    ' or non-numeric argument throws from Double.Parse. The result is a Double
                    ' even when the input was a Long.
                    Return Convert.ToDouble(value) + ParseNumber(argument)
                Case "sub"
                    Return Convert.ToDouble(value) - ParseNumber(argument)
                Case "mul"
                    Return Convert.ToDouble(value) * ParseNumber(argument)
                Case "div"
                    Return Convert.ToDouble(value) / ParseNumber(argument)
                Case "signed"
                    ' Two's complement over the given bit count: 8 bits turn 255 into -1.
                    Dim bits As Integer = Integer.Parse(argument)
                    Dim raw As Long = Convert.ToInt64(value)
                    ' With a bit count of 16, 32767 is left as it is and 65535 becomes -1.
                    Return If((raw And (1L << (bits - 1))) <> 0, raw - (1L << bits), raw)
                Case "bit"
                    ' The argument is the bit index counted from the least significant bit: value
                    ' 6 with "1" gives (6 >> 1) And 1, which is 1.
                    Return (Convert.ToInt64(value) >> Integer.Parse(argument)) And 1L
                Case "format"
                    ' The argument is a composite format string such as "{0:0.0}", applied to the
                    ' current value.
                    Return String.Format(argument, value)
                Case "select"
                    ' The argument lists the choices: value 1 with "Off,On" gives "On". Items are
                    ' not trimmed, and an index past the end of the list throws.
                    Return argument.Split(","c)(Convert.ToInt32(value))
                Case "translate"
                    ' Without a KeyValueManager the value passes through untranslated. Otherwise
                    ' the argument and the value as text go to KeyValueManager.GetValue.
                    If KeyValueManager Is Nothing Then Return value
                    Return KeyValueManager.GetValue(argument, Convert.ToString(value))
                Case "pressure"
                    ' The source unit is parsed by enum name, ignoring case, and an unknown name
                    ' throws ArgumentException; the value then passes through ToAt and FromAt to
                    ' reach PressureUnit.
                    Dim source As PressureUnits = If(String.IsNullOrEmpty(argument), PressureUnits.KPascalG, CType([Enum].Parse(GetType(PressureUnits), argument, True), PressureUnits))
                    Return FromAt(ToAt(Convert.ToDouble(value), source), PressureUnit)
                Case "temperature"
                    Return ConvertTemperature(Convert.ToDouble(value), TemperatureUnit)
                Case "capacity"
                    Return ConvertPower(Convert.ToDouble(value), CapacityUnit)
                Case "weight"
                    Return ConvertGravity(Convert.ToDouble(value), WeightUnit)
                Case Else
                    Return value
            End Select
        End Function

        Private Shared Function ParseNumber(ByVal text As String) As Double
            ' The invariant culture makes "0.1" parse the same way on machines whose decimal
            ' separator is a comma.
            Return Double.Parse(text, Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' この型と基底型の InvokeAttribute 付きメソッドを Identifier で引く表を返します。
        ''' </summary>
        Private Function GetInvokeTable() As Dictionary(Of String, MethodInfo)
            ' The lock covers both the lookup and the build, so two threads cannot both build a
            ' table and Add the same type, which would throw on the duplicate key.
            SyncLock _invokeTables
                Dim table As Dictionary(Of String, MethodInfo) = Nothing
                If _invokeTables.TryGetValue(Me.GetType(), table) Then Return table
                table = New Dictionary(Of String, MethodInfo)(StringComparer.OrdinalIgnoreCase)
                Dim current As Type = Me.GetType()
                ' Walks from the runtime type up through its base types. DeclaredOnly limits each
                ' level to its own methods, and the first Identifier seen is kept, so a derived
                ' class's method replaces a base method with the same Identifier, compared
                ' case-insensitively.
                While current IsNot Nothing
                    For Each method In current.GetMethods(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
                        Dim attribute = CType(System.Attribute.GetCustomAttribute(method, GetType(InvokeAttribute)), InvokeAttribute)
                        If attribute IsNot Nothing AndAlso Not table.ContainsKey(attribute.Identifier) Then
                            table.Add(attribute.Identifier, method)
                        End If
                    Next
                    current = current.BaseType
                End While
                _invokeTables.Add(Me.GetType(), table)
                Return table
            End SyncLock
        End Function
#End Region

    End Class
End Namespace
