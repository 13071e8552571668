Imports Midarel.DynaDoctor.Entity
Imports VALRIVIA.Framework.Attribute
Imports VALRIVIA.Framework.Common

Public Enum FileType
    None
    DDCustom
    DD4
    DD5
    SWRT
    Binary
    Text
    Source
    Hws
    SWRT2k
    ' Names the program uses for the same formats.
    Waveform = DD5
    DynaDoctorData = DD5
    SMMSi = DD5
    DynaDoctor = DD4
    lng = DD4
    NoSet = None
    Txt = Text
End Enum

Public Enum FormatArea
    Header
    Type
    Separator
    Body
    Field
    Source
    Footer
    BodyItem = Field
    Title
    Image
    EepromArea
End Enum

Public Enum HiddenTarget
    None = 0
    Column = 1
    Row = 2
    ''' <summary>
    ''' Column Or Row gives 3.
    ''' </summary>
    All = Column Or Row
    ' The targets below hide nothing in GridSheets, which checks only Column and Row.
    [Each] = All
    OutdoorData = 4
    TableSetting = 8
    Graph = 16
    ValveControl = 32
    ShowButHiddenValueCell = 64
    Communication = 128
    Watch = 256
End Enum

''' <summary>
''' 通信方式 
''' </summary>
''' <remarks></remarks>
Public Enum CommunicationFormat
    ' シリアル通信
    <ValueAttribute("シリアル")> _
    Serial
    ' パラレル通信
    <ValueAttribute("パラレル")> _
    Parallel
    ' 形式なし
    None
    ' バッファ単位
    BufferUnit
    ' 圧縮
    Compress
    ' BCD
    Bcd
    ' テキスト
    Text
End Enum

''' <summary>
''' Member values are seconds, e.g. OneMinute = 60 and TenMinutes = 600. ValueAttribute holds
''' the display text.
''' </summary>
Public Enum Interval
    <ValueAttribute("0s")> _
    None = 0

    <ValueAttribute("1s")> _
    OneSecond = 1

    <ValueAttribute("5s")> _
    FiveSeconds = 5

    <ValueAttribute("10s")> _
    TenSeconds = 10

    <ValueAttribute("30s")> _
    ThirtySeconds = 30

    <ValueAttribute("1m")> _
    OneMinute = 60

    <ValueAttribute("2m")> _
    TwoMinutes = 120

    <ValueAttribute("5m")> _
    FiveMinutes = 300

    <ValueAttribute("10m")> _
    TenMinutes = 600
    ' Names the program uses for the same intervals.
    Interval_0 = None
    Interval_1 = OneSecond
    Interval_5 = FiveSeconds
    Interval_10 = TenSeconds
    Interval_30 = ThirtySeconds
    Interval_60 = OneMinute
    Interval_120 = TwoMinutes
    Interval_300 = FiveMinutes
    Interval_600 = TenMinutes
End Enum

''' <summary>
''' Member values are hours, so OneDay = 24.
''' </summary>
Public Enum Cycle
    <ValueAttribute("0h")> _
    None = 0

    <ValueAttribute("1h")> _
    OneHour = 1

    <ValueAttribute("6h")> _
    SixHours = 6

    <ValueAttribute("12h")> _
    TwelveHour = 12

    <ValueAttribute("1d")> _
    OneDay = 24
    Day = OneDay
End Enum

Public Enum [Motion]
    None
    Change
    Rotate
    Visible
    Move
    ForeColor
    BackColor
    FillColor
    LineColor
    Slide
    ''' <summary>
    ''' Set to 100, apart from the sequential members 0..9.
    ''' </summary>
    Other = 100
    ' Names the program uses for the same motions.
    Rotation = Rotate
    Animate = Rotate
    MoveAnimate = Slide
    ChangeLayout = Change
    ChangeVisible = Visible
    Display = Visible
    MoveObject = Move
    ChangeForeColor = ForeColor
    Paint = ForeColor
    ChangeBackColor = BackColor
    ChangeFillColor = FillColor
    ChangeLineColor = LineColor
    ' 登録済みメソッドの呼び出し
    Method = 10
End Enum

Public Enum OperatingMode
    Record
    History
    ''' <summary>
    ''' Live data: other names for Record that ViewBuffer, the other versions' windows and settings
    ''' files use.
    ''' </summary>
    Monitoring = Record
    Manual = Record
    RealTime = Record
    ''' <summary>
    ''' Replay of a record file: other names for History that the other versions' windows and
    ''' settings files use.
    ''' </summary>
    Auto = History
    Online = History
    Playback = History
End Enum

Public Enum ControlMode
    Setting
    Monitoring
End Enum

''' <summary>
''' 機器の分類を表します。
''' </summary>
Public Enum EquipmentType
    Hydro
    Indoor
    Outdoor
    Tank
    LocalPreparation
    InputFunction
    OutputFunction
    ' Names the program uses for the same kinds.
    IndoorUnit = Indoor
    Condenser = Outdoor
    OutdoorPca = Outdoor
    IcUnit = Outdoor
End Enum

Public Enum CompareMethod
    Equal
    Contains
    StartWith
    [EndWith]
    Regex
End Enum


''' <summary>
''' Flags that can be combined, e.g. Export Or Multi = 36.
''' </summary>
<Flags()> _
Public Enum EquipmentAttribute
    None = 0
    Solvimex = 1
    Carrier = 2
    Export = 4
    Interior = 8
    [Single] = 16
    Multi = 32
    Ice = 64
End Enum

<Flags()> _
Public Enum EquipmentExpansionAttribute
    None = 0
    IndoorDataOnly = 1
End Enum

''' <summary>
''' 適用条件（中間テーブル優先順位ui_table_indicationの条件カラム）を表します。
''' </summary>
<Flags()> _
Public Enum Conditions
    None = 0
    UseTank = 1         ' タンクを使用
    ControlableThermostat = 2   ' サーモコントロール可能
    Thermostat = 4
    MotorControl = 8
    Normal = None
    [Option] = 16
End Enum

''' <summary>
''' 適用条件（中間テーブル優先順位アドレス設定ui_communication_intermediateの接続対応外カラム）を表します。
''' </summary>
<Flags()> _
Public Enum ConnectableConditions
    ''' <summary>
    ''' Both ForceUseMotorControl and ForceNotUseMotorControl are separate bits, so both can be
    ''' set at once.
    ''' </summary>
    None = 0
    ''' <summary>
    ''' IO機能を無効にする
    ''' </summary>
    DisableIoFunction = 1
    ''' <summary>
    ''' 8161-306-A(連携データ)での内蔵シリンダー、タンクのみのCH2の接続を有効にする。
    ''' </summary>
    BuiltInCylinder = 2
    ''' <summary>
    ''' 強制的に、入力インターフェースのマルチC/C制御基板を使用する。
    ''' </summary>
    ForceUseMotorControl = 4
    ''' <summary>
    ''' 強制的に、入力インターフェースのマルチC/C制御基板を使用しない。
    ''' </summary>
    ForceNotUseMotorControl = 8
End Enum

''' <summary>
''' SerialSwrtHeader and SerialSwrtFile share 134, and the ParallelSwrt pair share 256. ToString
''' or Enum.GetName on such a value may return either name.
''' </summary>
Public Enum DataLength
    Dd4FileHeader = 128
    Dd4File = 8638
    SerialSwrtHeader = 134
    SerialSwrtFile = 134
    ParallelSwrtHeader = 256
    ParallelSwrtFile = 256
    OutUnit = 124
    InUnit = 125
    HwsFile = 638
End Enum

Public Enum Dd4DataIndex
    Command1 = 0        ' 伝送フォーマット1
    Command2 = 1        ' 伝送フォーマット2
    ''' <summary>
    ''' Year and Hour are not in ascending order. Both lie below DataLength.Dd4File (8638).
    ''' </summary>
    Year = 8628
    Hour = 8620
End Enum

''' <summary>
''' Comment at 8 runs up to FileVersion at 108, a span of 100. All offsets fall below
''' DataLength.Dd4FileHeader (128).
''' </summary>
Public Enum Dd4FileHeaderIndex
    RecordStart = 0     ' 記録開始位置
    RecordEnd = 2       ' 記録終了位置
    RecordMax = 4       ' 記録数
    Interval = 6        ' インターバル
    Comment = 8         ' コメント
    FileVersion = 108   ' ファイルバージョン
    Reserve1 = 110      ' 予約
    Refrigerant = 112   ' 冷媒
    Reserve2 = 116      ' 予約
End Enum

''' <summary>
''' Four consecutive positions, 252 to 255.
''' </summary>
Public Enum DrawDataIndex
    Hour = 252
    Minute = 253
    Second = 254
    MilliSecond = 255
End Enum

Public Enum HwsDataIndex
    Command1 = 0        ' 伝送フォーマット1
    Command2 = 1        ' 伝送フォーマット2
    ''' <summary>
    ''' Both lie below DataLength.HwsFile (638).
    ''' </summary>
    Year = 628
    Hour = 620
End Enum

''' <summary>
''' グラフに適用する属性を表す列挙体です。
''' </summary>
<Flags()> _
Public Enum GraphAttribute
    ''' <summary>
    ''' Powers of two so that attributes combine, e.g. Pressure Or Temperature = 24.
    ''' </summary>
    None = 0
    Compare = 1
    Multi = 2
    RangeChangable = 4
    Pressure = 8
    Temperature = 16
    Power = 32
    HotWater = 64
    ' Names the program uses for the same attributes.
    StandardCompare = Compare
    Changable = RangeChangable
    ChangePressure = Pressure
    ChangeTemperature = Temperature
    HotwaterSelect = HotWater
    ' 他の項目と同時に選択できない項目
    FilterApply = 128
End Enum

''' <summary>
''' 計測に指示できる適用グループの種類を表します。
''' </summary>
''' <remarks></remarks>
<Flags()> _
Public Enum IndicationGroup
    ''' <summary>
    ''' An item may belong to several groups. SeriesPage keeps only items whose Graph bit
    ''' (&amp;H4) is set.
    ''' </summary>
    None = 0            ' なし
    Diagram = &H1       ' マイコンチェック
    Grid = &H2          ' 数値データ
    Graph = &H4         ' グラフ
    Information = &H8   ' 情報
    Monitor = &H10       ' 状態監視
    Layout = &H20        ' 線図
    BaseData = &H40      ' 基本データ
    Status = &H80        ' 状態
    Rotary = &H100       ' ロータリー
    TestOperation = &H200 ' 試運転
    Temperature = &H400  ' 温度
    Others = &H800       ' その他
End Enum
