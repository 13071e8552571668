' Holds the live status of one system: a fixed set of five outdoor and sixty-four indoor status
' objects, plus refrigerant, system-control, release-control and renewal state, all filled from
' name/value pairs through SetValue and the per-device setters. Reported outdoor counts decide
' which outdoors are flagged connected or backup. Indoor connection is tracked by listening to
' each indoor's PropertyChanged and rebuilding a connected list. In automatic mode the renewal
' flag is debounced: a new reading must repeat before it replaces the confirmed value, and the
' RenewalConfirming, RenewalConfirmed and RenewalChanged events report each step.
Imports System.Collections.Concurrent
Imports System.Collections.ObjectModel
Imports Midarel.DynaDoctor.Entity
Namespace Entity

    ''' <summary>
    ''' 现场信息（名称等）请使用SiteInfo
    ''' </summary>
    ''' <remarks>单元状态</remarks>
    Public Class UnitStatusEntity
        Inherits VALRIVIA.Framework.AbstractEntity
        Implements IStatus

        ''' <summary>
        ''' A reading that differs from the confirmed renewal value must arrive this many times in a
        ''' row in SetValue before IsRenewal switches.
        ''' </summary>
        Private Const JudgementCount As Integer = 3 ' 饱和度为Renewal的判定次数

#Region "输入部Property"

        ''' <summary>
        ''' 室外机的实例
        ''' </summary>
        Private _outdoors As ReadOnlyCollection(Of OutdoorStatusEntity)
        Public ReadOnly Property Outdoors() As ReadOnlyCollection(Of OutdoorStatusEntity)
            Get
                Return _outdoors
            End Get
        End Property

        ''' <summary>
        ''' 室外机的台数（是否包含从机）
        ''' </summary>
        Private _outdoorCount As Integer
        ''' <summary>
        ''' This is the count as reported, not the size of the connected list; only five outdoors
        ''' exist to flag, so a larger value connects all five.
        ''' </summary>
        Public ReadOnly Property OutdoorCount() As Integer
            Get
                Return _outdoorCount
            End Get
        End Property

        ''' <summary>
        ''' Replaced with a new list by UpdateConnectedOutdoors and Clear and never edited in place,
        ''' so a reference already handed out keeps its old contents.
        ''' </summary>
        Private _connectedOutdoors As ReadOnlyCollection(Of OutdoorStatusEntity)

        ''' <summary>
        ''' 室内机的实例
        ''' </summary>
        Private _indoors As ReadOnlyCollection(Of IndoorStatusEntity)
        Public ReadOnly Property Indoors() As ReadOnlyCollection(Of IndoorStatusEntity)
            Get
                Return _indoors
            End Get
        End Property

        ''' <summary>
        ''' 室内机的台数（是否包含从机）
        ''' </summary>
        Private _indoorCount As Integer
        Public ReadOnly Property IndoorCount() As Integer
            Get
                ' Returns the stored reported count, consistent with TotalCount.
                Return _indoorCount
            End Get
        End Property

        ''' <summary>
        ''' Replaced wholesale by IndoorStatusChanged and Clear, and holds the connected indoors in
        ''' index order.
        ''' </summary>
        Private _connectedIndoors As ReadOnlyCollection(Of IndoorStatusEntity)

        ''' <summary>
        ''' Adds the reported counts, which can differ from the sizes of the connected lists.
        ''' </summary>
        Public ReadOnly Property TotalCount() As Integer
            Get
                Return _outdoorCount + _indoorCount
            End Get
        End Property

        ''' <summary>
        ''' True only when the reported outdoor count is exactly one, which also holds for a
        ''' follower because its count is forced to one.
        ''' </summary>
        Public ReadOnly Property IsSingle() As Boolean
            Get
                Return _outdoorCount = 1
            End Get
        End Property

        ''' <summary>
        ''' 是否是从机
        ''' </summary>
        Private _isFollower As Boolean = False
        Public ReadOnly Property IsFollower() As Boolean
            Get
                Return _isFollower
            End Get
        End Property

        ''' <summary>
        ''' 饱和度设置（制冷／制热）
        ''' </summary>
        Private _isRenewal As Boolean?
        ''' <summary>
        ''' Reads False while no value is confirmed; a first value raises RenewalConfirmed, a later
        ''' different value raises RenewalChanged, and an equal value raises nothing.
        ''' </summary>
        Public Property IsRenewal() As Boolean
            Get
                Return _isRenewal.GetValueOrDefault()
            End Get
            Private Set(ByVal value As Boolean)
                If Not _isRenewal.HasValue Then
                    _isRenewal = value
                    OnRenewalConfirmed(EventArgs.Empty)
                ElseIf _isRenewal.Value <> value Then
                    _isRenewal = value
                    OnRenewalChanged(EventArgs.Empty)
                End If
            End Set
        End Property

        ''' <summary>
        ''' 获取饱和度的设置方式（自动／手动设置）
        ''' </summary>
        Private _renewalCheckMode As CheckMode = CheckMode.Auto
        Public ReadOnly Property RenewalCheckMode() As CheckMode
            Get
                Return _renewalCheckMode
            End Get
        End Property


        ''' <summary>
        ''' 系统信息（系统配置信息）
        ''' </summary>
        Private _systemComment As String
        Public ReadOnly Property SystemComment() As String
            Get
                Return _systemComment
            End Get
        End Property

        ''' <summary>
        ''' 冷媒信息
        ''' </summary>
        Private _Refrigerant As RefrigerantStatus
        Public Property Refrigerant() As RefrigerantStatus
            Get
                Return _Refrigerant
            End Get
            Set(ByVal value As RefrigerantStatus)

                _Refrigerant = value

            End Set
        End Property

        Private _exchangeConfiguration As Integer
        Public ReadOnly Property ExchangeAirConfiguration() As Integer
            Get
                Return _exchangeConfiguration
            End Get
        End Property

        Public Property SystemControl() As SystemControlStatus

        ''' <summary>
        ''' Written through its backing field only by SetOutdoorCountWithBackup and Clear; it bounds
        ''' which unconnected outdoors are flagged as backups.
        ''' </summary>
        Public ReadOnly Property OutdoorCountWithBackup As Integer

        ''' <summary>
        ''' Keyed by the number after the ReleaseControl prefix in a SetValue name; Clear does not
        ''' empty it, so entries survive a Clear.
        ''' </summary>
        Public ReadOnly Property ReleaseControls() As ConcurrentDictionary(Of Integer, Boolean) = New ConcurrentDictionary(Of Integer, Boolean)

#End Region

#Region "初始化"

        ''' <summary>
        ''' 类的构造函数（初始化状态类）
        ''' </summary>
        Public Sub New()
            ' The device lists are sized here, at five outdoors and sixty-four indoors, and never
            ' change size afterwards; later counts only flag which of these are connected.
            Dim outdoorList As New List(Of OutdoorStatusEntity)()
            Dim indoorList As New List(Of IndoorStatusEntity)()

            For i As Integer = 0 To 4
                outdoorList.Add(New OutdoorStatusEntity())
            Next

            For i As Integer = 0 To 63
                ' Indoors are built with numbers 1 to 64 but stored at indexes 0 to 63, and a
                ' change to any of them rebuilds the connected indoor list.
                Dim indoor = New IndoorStatusEntity(i + 1)
                AddHandler indoor.PropertyChanged, AddressOf IndoorStatusChanged
                indoorList.Add(indoor)
            Next

            _outdoors = New ReadOnlyCollection(Of OutdoorStatusEntity)(outdoorList)
            _indoors = New ReadOnlyCollection(Of IndoorStatusEntity)(indoorList)
            _Refrigerant = New RefrigerantStatus()
            SystemControl = New SystemControlStatus()

            _connectedOutdoors = New ReadOnlyCollection(Of OutdoorStatusEntity)(New List(Of OutdoorStatusEntity)())
            _connectedIndoors = New ReadOnlyCollection(Of IndoorStatusEntity)(New List(Of IndoorStatusEntity)())

            ' Renewal starts unknown, so the first reading in automatic mode is taken at once
            ' without debouncing.
            _isRenewal = Nothing
            _previousRenewalValue = False
            _renewalJudgedCount = 0
            _renewalCheckMode = CheckMode.Auto

            _systemComment = String.Empty
            _syncObject = New Object()

        End Sub

        ''' <summary>
        ''' Ignores which indoor changed and rescans all 64 on every property change, rebuilding the
        ''' connected list in index order.
        ''' </summary>
        Private Sub IndoorStatusChanged(ByVal sender As Object, ByVal e As EventArgs)

            Dim list As New List(Of IndoorStatusEntity)()
            For i As Integer = 0 To _indoors.Count - 1
                If _indoors(i).Connect Then
                    list.Add(_indoors(i))
                End If
            Next
            _connectedIndoors = New ReadOnlyCollection(Of IndoorStatusEntity)(list)
        End Sub
#End Region

#Region "Event"

        Public Event RenewalConfirming As EventHandler

        ''' <summary>
        ''' Raised when renewal is unknown in automatic mode, from Clear and AllowAutoCheckRenewal.
        ''' </summary>
        Protected Sub OnRenewalConfirming(ByVal e As EventArgs)
            RaiseEvent RenewalConfirming(Me, e)
        End Sub

        Public Event RenewalConfirmed As EventHandler

        Protected Sub OnRenewalConfirmed(ByVal e As EventArgs)
            RaiseEvent RenewalConfirmed(Me, e)
        End Sub

        ''' <summary>
        ''' Raised only when a confirmed value flips, after the debounce in SetValue or a differing
        ''' call to the IsRenewal setter.
        ''' </summary>
        Public Event RenewalChanged As EventHandler

        Protected Sub OnRenewalChanged(ByVal e As EventArgs)
            RaiseEvent RenewalChanged(Me, e)
        End Sub

#End Region

#Region "获取信息函数"

        ''' <summary>
        ''' 清除单元信息
        ''' </summary>
        Public Sub Clear() Implements IStatus.Clear
            ' Counts drop to zero, but the device lists keep their instances, and each device is
            ' cleared in place.
            _outdoorCount = 0
            _indoorCount = 0
            _OutdoorCountWithBackup = 0
            _isFollower = False
            ' In manual mode the chosen renewal value survives Clear; in automatic mode it becomes
            ' unknown again and listeners get RenewalConfirming.
            If RenewalCheckMode = CheckMode.Auto Then
                _isRenewal = Nothing
                OnRenewalConfirming(EventArgs.Empty)
            End If
            For Each outdoor As OutdoorStatusEntity In _outdoors
                outdoor.Clear()
            Next
            For Each indoor As IndoorStatusEntity In _indoors
                indoor.Clear()
            Next
            _Refrigerant.Clear()
            SystemControl.Clear()
            _connectedOutdoors = New ReadOnlyCollection(Of OutdoorStatusEntity)(New List(Of OutdoorStatusEntity)())
            _connectedIndoors = New ReadOnlyCollection(Of IndoorStatusEntity)(New List(Of IndoorStatusEntity)())
            _exchangeConfiguration = 0
            ' The run count is reset, but _previousRenewalValue and ReleaseControls are kept.
            _renewalJudgedCount = 0
        End Sub

        ''' <summary>
        ''' 获得有效的室外机台数
        ''' </summary>
        Public Function GetConnectedOutdoors() As ReadOnlyCollection(Of OutdoorStatusEntity)
            Return _connectedOutdoors
        End Function

        ''' <summary>
        ''' 获取有效的室内机台数
        ''' </summary>
        Public Function GetConnectedIndoors() As ReadOnlyCollection(Of IndoorStatusEntity)
            Return _connectedIndoors
        End Function

        ''' <summary>
        ''' 获得运转间的的台数（通讯正常并且在运转状态）
        ''' </summary>
        Public Function GetIndoorDriveCount() As Integer
            ' Reads each indoor's live Connect flag rather than the cached connected list, and
            ' counts only indoors whose Drive equals 1.
            Dim result As Integer = 0
            For Each indoor As IndoorStatusEntity In _indoors
                If indoor.Connect AndAlso indoor.Drive = 1 Then
                    result += 1
                End If
            Next
            Return result
        End Function

        Public Function GetIndoorModeCount(ByVal mode As String) As Integer
            Dim result As Integer = 0
            For Each indoor As IndoorStatusEntity In _indoors
                ' Mode text is compared ignoring case under the invariant culture; a Nothing mode
                ' matches only indoors whose mode is also Nothing.
                If indoor.Connect AndAlso indoor.Drive = 1 AndAlso String.Equals(indoor.OperationMode, mode, StringComparison.InvariantCultureIgnoreCase) Then
                    result += 1
                End If
            Next
            Return result
        End Function
        ''' <summary>
        ''' 获取室外机的总马力数
        ''' </summary>
        Public Function GetOutdoorTotalHorsepower() As Double
            Dim result As Double = 0.0
            ' Sums over connected outdoors only, as do the capacity totals below, so with nothing
            ' connected the result is 0.0.
            For Each outdoor As OutdoorStatusEntity In GetConnectedOutdoors()
                result += outdoor.Horsepower
            Next
            Return result
        End Function

        ''' <summary>
        ''' 获取室内机的马力数
        ''' </summary>
        Public Function GetIndoorTotalHorsepower() As Double
            Dim result As Double = 0.0
            For Each indoor As IndoorStatusEntity In GetConnectedIndoors()
                result += indoor.Horsepower
            Next
            Return result
        End Function

        ''' <summary>
        ''' 获取室外机的总能力
        ''' </summary>
        Public Function GetOutdoorTotalCapacity() As Double
            Dim result As Double = 0.0
            For Each outdoor As OutdoorStatusEntity In GetConnectedOutdoors()
                result += outdoor.Capacity
            Next
            Return result
        End Function

        ''' <summary>
        ''' 获取室内机的总能力
        ''' </summary>
        Public Function GetIndoorTotalCapacity() As Double
            Dim result As Double = 0.0
            For Each indoor As IndoorStatusEntity In GetConnectedIndoors()
                result += indoor.Capacity
            Next
            Return result
        End Function
        ''' <summary>
        ''' 机组负荷设置率换算
        ''' </summary>
        Public Function GetTotalCapacityRate() As Double
            ' Gives required capacity over installed capacity of the connected indoors as a
            ' percent: required 5 and 3 against capacities 10 and 10 give 8 / 20 * 100 = 40. With
            ' no connected indoors both sums are zero, and the Double division yields NaN.
            Dim ind() As IndoorStatusEntity = _connectedIndoors.ToArray()
            Return ind.Sum(Function(c As IndoorStatusEntity) c.RequiredCapacity) / ind.Sum(Function(c As IndoorStatusEntity) c.Capacity) * 100
        End Function

        ''' <summary>
        ''' 获取属性的值
        ''' </summary>
        Public Function GetValue(ByVal name As String) As Object Implements IStatus.GetValue
            ' Names are lower-cased first, so any casing matches. An unknown name returns Nothing,
            ' a Nothing name throws, and release-control entries cannot be read here.
            Select Case name.ToLower()
                Case "indoorcount"
                    Return IndoorCount()
                Case "outdoorcount"
                    Return OutdoorCount()
                Case "outdoorcountwithbackup"
                    Return OutdoorCountWithBackup()
                Case "isfollower"
                    Return IsFollower()
                Case "isrenewal"
                    Return IsRenewal()
                Case "systemcomment"
                    Return SystemComment()
                Case "exchangeconfiguration"
                    Return ExchangeAirConfiguration
                Case Else
                    Return Nothing
            End Select
        End Function
#End Region

#Region "属性设置函数"

        ''' <summary>
        ''' 设置属性的值
        ''' </summary>
        Public Sub SetValue(ByVal name As String, ByVal value As Object) Implements IStatus.SetValue
            ' Counts and the follower flag update the connected outdoors, renewal readings go
            ' through the debounce, and names starting with ReleaseControl fill ReleaseControls.
            Select Case name.ToLower()
                Case "indoorcount"
                    SetIndoorCount(Convert.ToInt32(value))
                Case "outdoorcount"
                    SetOutdoorCount(Convert.ToInt32(value))
                Case "outdoorcountwithbackup"
                    SetOutdoorCountWithBackup(Convert.ToInt32(value))
                Case "isfollower"
                    ' Routes to the Boolean overload of SetOutdoorCount; only a value of 1 means
                    ' follower.
                    SetOutdoorCount(Convert.ToInt32(value) = 1)
                Case "isrenewal"
                    ' The lock keeps this debounce from interleaving with SetRenewalCheckMode, and
                    ' events raised through IsRenewal run while the lock is held.
                    SyncLock _syncObject
                        If _renewalCheckMode = CheckMode.Manual Then
                            Return ' 手动判定之时，直
                        End If
                        Dim renewal = Convert.ToInt32(value) = 1
                        ' Example with False confirmed: readings 1, 1, 1 give a run of 1 (the else
                        ' branch makes True the previous reading), then 2, then 3, which sets
                        ' IsRenewal True and resets the run; a 0 in between starts the run over.
                        If Not _isRenewal.HasValue Then
                            IsRenewal = renewal
                        ElseIf _previousRenewalValue = renewal Then
                            If _isRenewal <> renewal Then
                                _renewalJudgedCount += 1
                                If _renewalJudgedCount = JudgementCount Then ' 值不一样，并且次数与JudgementCount相等
                                    IsRenewal = renewal
                                    _renewalJudgedCount = 0
                                End If
                            End If
                        Else
                            _renewalJudgedCount = 1 ' 值不一样，第一次
                            _previousRenewalValue = renewal
                        End If
                    End SyncLock
                Case "systemcomment"
                    _systemComment = Convert.ToString(value)
                Case "exchangeconfiguration"
                    ' If the text does not parse, the configuration is zero, because TryParse
                    ' writes zero on failure.
                    Integer.TryParse(value.ToString, _exchangeConfiguration)
                Case Else

                    Dim idx As Integer
                    ' The prefix is 14 characters long, so ReleaseControl3 gives index 3; names
                    ' without a numeric suffix are ignored.
                    If name.StartsWith("ReleaseControl", StringComparison.OrdinalIgnoreCase) AndAlso Integer.TryParse(name.Substring(14), idx) Then
                        Dim ctrl As Integer
                        ' Any nonzero number stores True and unparsable text stores False; a later
                        ' reading for the same index overwrites the earlier one.
                        Integer.TryParse(Convert.ToString(value), ctrl)
                        ReleaseControls.AddOrUpdate(idx, Convert.ToBoolean(ctrl), Function(k, v) Convert.ToBoolean(ctrl))
                    End If

            End Select
        End Sub

        ''' <summary>
        ''' 设置室外机的台数（室外或室外机从机）
        ''' </summary>
        Private Sub SetOutdoorCount(ByVal value As Integer)
            ' A zero count always rebuilds the list, even when the new value is also zero; a
            ' follower keeps a count of one whatever is reported.
            If _outdoorCount = 0 OrElse _outdoorCount <> value Then
                _outdoorCount = value
                If _isFollower Then
                    _outdoorCount = 1 ' 如果是从机的话，则室外机的台数为１
                End If
                UpdateConnectedOutdoors()
            End If
        End Sub

        ''' <summary>
        ''' 设置室外机是否是从机
        ''' </summary>
        Private Sub SetOutdoorCount(ByVal follower As Boolean)
            ' Becoming a follower forces the count to one; leaving follower mode keeps that count
            ' until the next outdoor count arrives.
            If _isFollower <> follower Then
                _isFollower = follower
                If _isFollower Then
                    _outdoorCount = 1 ' 如果是从机的话，则室外机的台数为１
                End If
                UpdateConnectedOutdoors()
            End If
        End Sub

        ''' <summary>
        ''' 设置室外机的台数（备机台数）
        ''' </summary>
        Private Sub SetOutdoorCountWithBackup(ByVal value As Integer)
            ' Backup flags use the Connect flags as they are at this moment, and
            ' UpdateConnectedOutdoors does not recompute them, so they reflect whichever outdoor
            ' count was set before this call.
            _OutdoorCountWithBackup = value
            UpdateConnectedBackupOutdoors()
        End Sub

        ''' <summary>
        ''' 重置有效的室外机列表
        ''' </summary>
        Private Sub UpdateConnectedOutdoors()
            Dim list As New List(Of OutdoorStatusEntity)() ' 每次都要更新
            For i As Integer = 0 To _outdoors.Count - 1
                ' With a count of 3, indexes 0 to 2 are connected and 3 and 4 are not; a fresh
                ' list replaces the old one each time.
                _outdoors(i).Connect = i < _outdoorCount
                If _outdoors(i).Connect Then
                    list.Add(_outdoors(i))
                End If
            Next
            _connectedOutdoors = New ReadOnlyCollection(Of OutdoorStatusEntity)(list)
        End Sub

        Private Sub UpdateConnectedBackupOutdoors()
            For i As Integer = 0 To _outdoors.Count - 1
                Dim status As OutdoorStatusEntity = _outdoors(i)
                ' With 2 outdoors connected and a backup count of 4, indexes 2 and 3 are backups,
                ' while 0, 1 and 4 are not.
                status.ConnectBackup = Not status.Connect AndAlso i < OutdoorCountWithBackup
            Next
        End Sub
        ''' <summary>
        ''' 设置室内机的台数
        ''' </summary>
        Private Sub SetIndoorCount(ByVal value As Integer)
            ' Only stores the count; indoor connection comes from each indoor's own Connect flag,
            ' not from this value.
            If _indoorCount <> value Then
                _indoorCount = value
            End If
        End Sub

#End Region

#Region "SetValue"

        ''' <summary>
        ''' 设置室外机的值
        ''' </summary>
        ''' <param name="no">室外机编号</param>
        ''' <param name="value">设置值</param>
        Public Sub SetOutdoorValue(ByVal no As Integer, ByVal name As String, ByVal value As Object)
            ' Treats no as a zero-based index from 0 to 4; any other value throws
            ' ArgumentOutOfRangeException from the collection indexer.
            _outdoors(no).SetValue(name, value)
        End Sub

        ''' <summary>
        ''' 设置室内机的值
        ''' </summary>
        ''' <param name="no">室内机编号（１〜６４）</param>
        ''' <param name="value">设置值</param>
        Public Sub SetIndoorValue(ByVal no As Integer, ByVal name As String, ByVal value As Object)
            ' Uses no directly as a zero-based index, so indoor number 1 is at index 0, and values
            ' outside 0 to 63 throw ArgumentOutOfRangeException.
            _indoors(no).SetValue(name, value)
        End Sub

        ''' <summary>
        ''' 冷媒信息
        ''' </summary>
        Public Sub SetRefrigerantValues(ByVal name As String, ByVal value As Object)
            Refrigerant.SetValue(name, value)
        End Sub

        ''' <summary>
        ''' 系统控制信息
        ''' </summary>
        ''' <param name="name"></param>
        ''' <param name="value"></param>
        Public Sub SetSystemControlValues(ByVal name As String, ByVal value As Object)
            SystemControl.SetValue(name, value)
        End Sub

#End Region

#Region "是否是Renewal设置"

        ''' <summary>
        ''' 设置为自动判定是否继续饱和度设置
        ''' </summary>
        Public Sub AllowAutoCheckRenewal()
            ' Passes the current value so only the mode changes; if no value is known yet,
            ' listeners get RenewalConfirming.
            SetRenewalCheckMode(CheckMode.Auto, _isRenewal)
            If Not _isRenewal.HasValue Then
                OnRenewalConfirming(EventArgs.Empty)
            End If
        End Sub

        ''' <summary>
        ''' 设置为手动判定是否继续饱和度设置
        ''' </summary>
        Public Sub AllowManualCheckRenewal(ByVal renewal As Boolean)
            ' Stores the chosen value at once and raises RenewalConfirmed every time, even when
            ' the value is unchanged; SetValue then ignores renewal readings.
            SetRenewalCheckMode(CheckMode.Manual, renewal)
            OnRenewalConfirmed(EventArgs.Empty)
        End Sub


#End Region

        Private _previousRenewalValue As Boolean
        Private _renewalJudgedCount As Integer
        ''' <summary>
        ''' _previousRenewalValue is the last reading of the current run and _renewalJudgedCount is
        ''' its length; _syncObject guards them with _isRenewal and the mode.
        ''' </summary>
        Private _syncObject As Object
        Private Sub SetRenewalCheckMode(ByVal mode As CheckMode, ByVal renewal As Boolean?)
            SyncLock _syncObject
                ' A change of mode restarts the debounce run.
                If _renewalCheckMode <> mode Then
                    _renewalCheckMode = mode
                    _renewalJudgedCount = 0
                End If
                ' The new value also becomes the previous reading, so later readings are compared
                ' with it; no event is raised here, because the callers raise their own.
                If Not _isRenewal.HasValue OrElse _isRenewal.Value <> renewal Then
                    _isRenewal = renewal
                    _previousRenewalValue = renewal.GetValueOrDefault()
                End If
            End SyncLock
        End Sub
    End Class
End Namespace
