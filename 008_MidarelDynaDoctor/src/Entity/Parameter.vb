' Holds the application's settings and reference tables as entities. Parameter gathers the
' equipment list, unit choices, recording, serial and language settings. The range and refrigerant
' classes store lookup rows that are searched by a linear scan, where the first match wins.
' Assigning a new value to any of Parameter's four unit properties rebuilds the shared
' PhysicalUnitEntity, which is given the Parameter itself when it is created. The current model is
' found by SystemUnit.No, first as a condenser and then as an indoor unit, and that lookup feeds
' the file-extension filters and UpdateSelectedUnit. Properties marked XmlIgnore are never read
' from or written to XML, which is why Determine is meant to run after a load.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports VALRIVIA.Framework
Imports VALRIVIA.Framework.Collections

Imports Midarel.Common.Util.ConvertUtils
Imports Midarel.DynaDoctor.Common.Util.ConvertUtils

Namespace Entity
    ''' <summary>
    ''' パラメータのエンティティクラス。
    ''' </summary> 	
    Public Class Parameter

        ''' <summary>
        ''' These four unit fields are meant to be written through their properties, whose setters
        ''' call _unitInfo.Build when the value changes; assigning a field directly stores the unit
        ''' without that rebuild.
        ''' </summary>
        Private _pressureUnit As PressureUnits
        Private _temperatureUnit As TemperatureUnits
        Private _capacityUnit As PowerUnits
        Private _weightUnit As GravityUnits

        ''' <summary>
        ''' Created in the constructor and exposed only through a get-only property; the XML
        ''' serializer therefore adds loaded items to this existing collection instead of replacing
        ''' it.
        ''' </summary>
        Private _histories As HistoryCollection
        ''' <summary>
        ''' Created once in the constructor; the property that exposes it is XmlIgnore and has no
        ''' setter, so this instance is never replaced and its contents are not saved or restored.
        ''' </summary>
        Private _remoteControlSettings As RemoteControlCollection
        ''' <summary>
        ''' ReadOnly, and built in the constructor with a reference to this Parameter; each unit
        ''' setter calls its Build, so it must exist before any unit property is assigned.
        ''' </summary>
        Private ReadOnly _unitInfo As PhysicalUnitEntity
        ''' <summary>
        ''' Only reachable through the XmlIgnore Permission property, so it holds whatever was set
        ''' during the run and is not restored by a load.
        ''' </summary>
        Private _permission As Permissions


        ''' <summary>
        ''' メーカ型式データコレクションを取得又は設定します。
        ''' </summary> 	
        <XmlIgnore>
        Public Property Equipments() As EquipmentCollection

        ''' <summary>
        ''' Determine calls Language.Determine, so this must not be Nothing when Determine runs; the
        ''' constructor supplies a default instance.
        ''' </summary>
        Public Property Language As LanguageSetting

        ''' <summary>
        ''' 内部に持つ圧力単位を取得又は設定します。
        ''' </summary> 	
        Public Property PressureUnit() As PressureUnits
            Get
                Return _pressureUnit
            End Get
            Set(ByVal Value As PressureUnits)
                ' Change guard: Build runs only when the new unit differs from the stored one, so
                ' assigning the current unit again costs nothing. The same applies to an
                ' assignment equal to the field's initial enum value in the constructor. The other
                ' three unit setters follow the same pattern.
                If _pressureUnit <> Value Then
                    _pressureUnit = Value
                    _unitInfo.Build()
                End If
            End Set
        End Property

        ''' <summary>
        ''' 内部に持つ温度単位を取得又は設定します。
        ''' </summary> 	
        Public Property TemperatureUnit() As TemperatureUnits
            Get
                Return _temperatureUnit
            End Get
            Set(ByVal Value As TemperatureUnits)
                If _temperatureUnit <> Value Then
                    _temperatureUnit = Value
                    _unitInfo.Build()
                End If
            End Set
        End Property

        ''' <summary>
        ''' 内部に持つ容量を取得又は設定します。
        ''' </summary> 	
        Public Property CapacityUnit() As PowerUnits
            Get
                Return _capacityUnit
            End Get
            Set(ByVal Value As PowerUnits)
                If _capacityUnit <> Value Then
                    _capacityUnit = Value
                    _unitInfo.Build()
                End If
            End Set
        End Property

        ''' <summary>
        ''' 内部に持つ重量を取得又は設定します。
        ''' </summary> 	
        Public Property WeightUnit() As GravityUnits
            Get
                Return _weightUnit
            End Get
            Set(ByVal value As GravityUnits)
                If _weightUnit <> value Then
                    _weightUnit = value
                    _unitInfo.Build()
                End If
            End Set
        End Property

        ''' <summary>
        ''' あわせわチップを取得又は設定を行います。
        ''' </summary> 	
        Public Property ViewingTips As Boolean = True

        ''' <summary>
        ''' グラフ設定を取得又は設定します。
        ''' </summary> 	
        <XmlIgnore>
        Public Property GraphSettings As GraphSettingCollection


        ''' <summary>
        ''' 履歴を取得します。
        ''' </summary> 	
        <XmlArrayItem(GetType(HistoryEntity))>
        Public ReadOnly Property Histories() As HistoryCollection
            Get
                Return _histories
            End Get
        End Property

        ''' <summary>
        ''' 録音設定を取得又は設定します。
        ''' </summary> 	
        Public Property RecordSetting As RecordEntity

        ''' <summary>
        ''' シリアル設定を取得又は設定します。
        ''' </summary> 	
        Public Property SerialSetting As SerialSettingEntity

        ''' <summary>
        ''' キーシリアルポートを取得又は設定します。
        ''' </summary> 	
        <XmlIgnore>
        Public Property CandidatePortNo As Integer?

        ''' <summary>
        ''' システム単位を取得又は設定します。
        ''' </summary> 	
        Public Property SystemUnit As SystemUnitEntity

        ''' <summary>
        ''' With no setter and no XML mapping, the collection created in the constructor is the only
        ''' instance that callers ever see.
        ''' </summary>
        <XmlIgnore>
        Public ReadOnly Property RemoteControlSettings() As RemoteControlCollection
            Get
                Return _remoteControlSettings
            End Get
        End Property

        ''' <summary>
        ''' 各単位情報を取得します。
        ''' </summary> 	
        Public ReadOnly Property UnitInfo() As PhysicalUnitEntity
            Get
                ' The backing field is ReadOnly, so callers can keep this reference across unit
                ' changes; each change calls Build on this same object rather than creating a new
                ' one.
                Return _unitInfo
            End Get
        End Property

        ''' <summary>
        ''' 権限レベルを取得又は設定します。
        ''' </summary> 	
        <XmlIgnore>
        Public Property Permission() As Permissions
            Get
                Return _permission
            End Get
            Set(ByVal value As Permissions)
                ' Stores the flags, then mirrors the Hidden flag into RecordSetting.HiddenMode.
                ' For example, a value that includes Hidden among other flags sets HiddenMode to
                ' True, and a value without it resets HiddenMode to False. RecordSetting must not
                ' be Nothing at this point.
                _permission = value
                RecordSetting.HiddenMode = _permission.HasFlag(Permissions.Hidden)
            End Set
        End Property

        ''' <summary>
        ''' 室内ユニットかどうかを取得します。
        ''' </summary>
        ''' <returns></returns>
        Public ReadOnly Property IsIndoor As Boolean
            Get
                ' Requires SystemUnit to be set. Only the unit type is compared here, so this
                ' ignores whether SystemUnit.Use is on, unlike GetConnectedEquipment.
                Return Me.SystemUnit.Type = Midarel.DynaDoctor.EquipmentType.IndoorUnit
            End Get
        End Property

        ''' <summary>
        ''' Parameterエンティティクラスの新しいインスタンスを生成します。
        ''' </summary> 	
        Public Sub New()
            ' The collections and settings objects are created first, so that Permission and the
            ' lookup methods have instances to work on.
            _histories = New HistoryCollection
            _remoteControlSettings = New RemoteControlCollection
            Equipments = New EquipmentCollection
            Me.GraphSettings = New GraphSettingCollection
            ' Permission's setter writes HiddenMode into this instance, so it must exist before
            ' Permission is assigned; the arguments give the default recording setup.
            Me.RecordSetting = New RecordEntity(Midarel.DynaDoctor.FileType.Waveform, Midarel.DynaDoctor.SystemType.Custom, Midarel.DynaDoctor.Cycle.Day)
            Me.SerialSetting = New SerialSettingEntity
            Me.SystemUnit = New SystemUnitEntity
            Me.Language = New LanguageSetting
            ' This must come after the objects above and before the unit assignments below,
            ' because every unit setter calls _unitInfo.Build and would hit a Nothing field
            ' otherwise.
            _unitInfo = New PhysicalUnitEntity(Me)

            ' The defaults are assigned through the setters, so Build runs for each default that
            ' differs from the field's starting enum value. Values loaded later from XML arrive
            ' through the same setters and rebuild again.
            PressureUnit = PressureUnits.MegaPascal
            TemperatureUnit = TemperatureUnits.Celsius
            CapacityUnit = PowerUnits.HorsePower
            WeightUnit = GravityUnits.Kilogram
        End Sub

        ''' <summary>
        ''' 記録可能な機種に指定された拡張子配列を取得します。
        ''' </summary>
        ''' <returns></returns>
        Public Function GetRecordableExtensions() As String()
            ' GetTargetEquipment tries the condenser and then the indoor unit matching
            ' SystemUnit.No. Unlike GetConnectedEquipment, it does not check SystemUnit.Use.
            Dim model As ConnectableEquipmentEntity = Me.GetTargetEquipment()
            If model Is Nothing Then Throw New Exception("接続可能なモデルが選択されていません。")
            ' Only the main extension is returned, with no empty-check. A blank Extension
            ' therefore yields a one-element array holding that blank value, which
            ' ToFilterExtensions turns into a bare "*".
            Return New String() {model.Extension}
        End Function

        ''' <summary>
        ''' 参照可能な機種に指定された拡張子配列を取得します。
        ''' </summary>
        ''' <returns></returns>
        Public Function GetReferableExtensions() As String()
            Dim model As ConnectableEquipmentEntity = Me.GetTargetEquipment()
            If model Is Nothing Then Throw New Exception("接続可能なモデルが選択されていません。")
            ' Order is main, then old, then other-country, and Nothing or empty entries are
            ' dropped. For example, Extension ".a", an empty OldExtension and
            ' OtherCountryExtension ".b" give {".a", ".b"}.
            Dim extensions As String() = New String() {model.Extension, model.OldExtension, model.OtherCountryExtension}
            Return extensions.Where(Function(ext As String) Not String.IsNullOrEmpty(ext)).ToArray
        End Function

        ''' <summary>
        ''' 記録可能ファイルのフィルタを整形し取得します。
        ''' </summary>
        ''' <returns></returns>
        Public Function GetRecordableFilterExtensions() As String
            ' Propagates the exception from GetRecordableExtensions when no connectable model
            ' matches SystemUnit.No.
            Return Me.ToFilterExtensions(Me.GetRecordableExtensions())
        End Function

        ''' <summary>
        ''' 参照可能ファイルのフィルタを整形し取得します。
        ''' </summary>
        ''' <returns></returns>
        Public Function GetReferableFilterExtensions() As String
            ' Built from the filtered referable list, so for the example above the result is
            ' "*.a;*.b".
            Return Me.ToFilterExtensions(Me.GetReferableExtensions())
        End Function

        ''' <summary>
        ''' 全てのモデルに指定された拡張子配列を取得します。
        ''' </summary> 	
        ''' <param name="selector">モデルから拡張子を取得するブロックです。</param>
        Private Function GetAllExtensions(ByVal selector As Func(Of ConnectableEquipmentEntity, String)) As IEnumerable(Of String)
            ' Scans every equipment entry, keeps only ConnectableEquipmentEntity, projects each
            ' one with selector, drops Nothing and empty values and removes duplicates. The query
            ' is deferred and runs when ToFilterExtensions enumerates it. Unlike the per-model
            ' methods above, it ignores the selected system unit and never throws for a missing
            ' model.
            Return Me.Equipments.Equipment.OfType(Of ConnectableEquipmentEntity).Select(selector).Where(Function(ext As String) Not String.IsNullOrEmpty(ext)).Distinct
        End Function

        ''' <summary>
        ''' 全ての旧モデルに指定された拡張子配列を取得します。
        ''' </summary> 	
        Public Function GetOldFilterExtensions() As String
            ' Covers every connectable model's old extension; an equipment list with no old
            ' extensions gives an empty string rather than an exception.
            Dim extensions As IEnumerable(Of String) = Me.GetAllExtensions(Function(model As ConnectableEquipmentEntity) model.OldExtension)
            Return Me.ToFilterExtensions(extensions)
        End Function

        ''' <summary>
        ''' 全ての新モデルに指定された拡張子配列を取得します。
        ''' </summary> 	
        Public Function GetNewFilterExtensions() As String
            ' Same as GetOldFilterExtensions but over the main extensions. Two models that share
            ' an extension contribute it only once because of the Distinct step.
            Dim extensions As IEnumerable(Of String) = Me.GetAllExtensions(Function(model As ConnectableEquipmentEntity) model.Extension)
            Return Me.ToFilterExtensions(extensions)
        End Function

        ''' <summary>
        ''' 拡張子をファイルフィルタ用に整形します。
        ''' </summary> 	
        Private Function ToFilterExtensions(ByVal extensions As IEnumerable(Of String)) As String
            ' Each extension is prefixed with "*" and the results are joined with ";"; for example
            ' {".a", ".b"} becomes "*.a;*.b". No dot is added, so the stored extensions must
            ' include it. An empty sequence gives an empty string.
            Return String.Join(";", extensions.Select(Function(ext As String) "*" & ext).ToArray())
        End Function


        ''' <summary>
        ''' 接続されている機種を取得します。
        ''' </summary>
        ''' <returns></returns>
        Public Function GetConnectedEquipment() As ConnectableEquipmentEntity
            ' When SystemUnit.Use is False, no model counts as connected and Nothing is returned
            ' instead of the exception the extension methods throw. This reads the backing field
            ' of the SystemUnit auto-property.
            If Not Me._SystemUnit.Use Then Return Nothing
            ' With Use on, this may still be Nothing when neither a condenser nor an indoor unit
            ' matches SystemUnit.No.
            Return Me.GetTargetEquipment()
        End Function

        ''' <summary>
        ''' 選択中ユニットを更新します。
        ''' </summary>
        Public Sub UpdateSelectedUnit()
            Dim unit As ConnectableEquipmentEntity = Me.GetConnectedEquipment()
            ' This does nothing when the system unit is not in use or no model matches, so the
            ' current units are kept.
            If unit Is Nothing Then Return
            ' Each unit is replaced by the one the model reports as usable given the current
            ' choice. Because the setters rebuild only on a real change, this method triggers
            ' between zero and four Build calls.
            Me.PressureUnit = unit.GetUsablePressureUnit(Me.PressureUnit)
            Me.TemperatureUnit = unit.GetUsableTemperatureUnit(Me.TemperatureUnit)
            Me.CapacityUnit = unit.GetUsableCapacityUnits(Me.CapacityUnit)
            Me.WeightUnit = unit.GetUsableWeightUnits(Me.WeightUnit)
        End Sub

        ''' <summary>
        ''' 確定処理を行います。
        ''' </summary>
        ''' <remarks>パラメータのロードした後にこの処理を行うこと。</remarks>
        Public Sub Determine()
            'ファイル名をクリア
            Me.RecordSetting.FileName = ""
            ' Runs after the recording file name has been cleared, letting the language setting
            ' apply its own finalisation.
            Me.Language.Determine()

            ' CandidatePortNo is XmlIgnore, so it comes from the running session rather than the
            ' loaded file. When it has a value, that value overrides the port number that was just
            ' loaded; when it is empty, the loaded port number stays.
            If Me.CandidatePortNo.HasValue Then
                Me.SerialSetting.PortNo = Me.CandidatePortNo.Value
            End If
        End Sub

        ''' <summary>
        ''' 指定された機種分類の接続可能な機種エンティティを取得します。
        ''' </summary> 	
        ''' <param name="type">機種分類を指定します。</param>
        ''' <returns></returns>
        Public Function GetConnectableEquipments(ByVal type As EquipmentType) As IEnumerable(Of AbstractEquipment)
            ' The type check runs before the Type comparison. The result is typed as
            ' AbstractEquipment and evaluated lazily, so changes to the equipment list made before
            ' enumeration are seen.
            Return Me.Equipments.Equipment.Where(Function(x) TypeOf x Is ConnectableEquipmentEntity AndAlso x.Type = type)
        End Function

        ''' <summary>
        ''' 現在選択されている機種分類から機種エンティティを取得します。
        ''' </summary> 	
        ''' <returns></returns>
        Private Function GetTargetEquipment() As ConnectableEquipmentEntity
            ' If returns the first non-Nothing operand: the condenser with SystemUnit.No, else the
            ' indoor unit with the same number, else Nothing. TryCast turns a non-connectable
            ' entry into Nothing, so such an entry in the condenser position falls through to the
            ' indoor-unit lookup.
            Return If(TryCast(_Equipments.GetEquipment(EquipmentType.Condenser, _SystemUnit.No), ConnectableEquipmentEntity),
              TryCast(_Equipments.GetEquipment(EquipmentType.IndoorUnit, _SystemUnit.No), ConnectableEquipmentEntity))
        End Function
    End Class

    ''' <summary>
    ''' 対象温度範囲のコレクションクラス。
    ''' </summary> 	
    <XmlInclude(GetType(RangeEntity))>
    Public Class RangeCollection : Inherits GenericCollection(Of RangeEntity)

        ''' <summary>
        ''' RangeCollectionのコレクシンクラスの新しい場合を生成にします。
        ''' </summary> 	
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 指定された番組と温度単位で温度コレクションを取得します。
        ''' </summary> 	
        ''' <param name="window">番組を指定します。</param>
        ''' <param name="unit">温度単位を指定します。</param>
        ''' <returns></returns>
        Public Function GetTemperatureCollection(ByVal window As String, ByVal unit As TemperatureUnits) As RangeCollection
            ' Builds a new collection holding the same entity references in their original order,
            ' and returns it empty when nothing matches. The shared String.Equals compares
            ' ordinally and treats two Nothing values as equal.
            Dim result As New RangeCollection
            For Each entity As RangeEntity In Me
                If String.Equals(entity.Window, window) AndAlso entity.TemperatureUnit = unit Then
                    result.Add(entity)
                End If
            Next
            Return result
        End Function

        ''' <summary>
        ''' 指定された番組と内容と温度単位に該当するか返します。
        ''' </summary> 	
        ''' <param name="window">番組名を指定します。</param>
        ''' <param name="contents">内容を指定します。</param>
        ''' <param name="temperatureUnit"></param>
        ''' <returns></returns>
        Public Function GetTemperatureRangeEntity(ByVal window As String, ByVal contents As String, ByVal temperatureUnit As TemperatureUnits) As RangeEntity
            ' The first row matching window, contents and temperature unit wins, so later
            ' duplicates are never returned.
            For Each entity As RangeEntity In Me
                If String.Equals(entity.Window, window) AndAlso
                        String.Equals(entity.Contents, contents) AndAlso
                        entity.TemperatureUnit = temperatureUnit Then
                    Return entity
                End If
            Next
            ' Nothing signals that no row matched; callers must check for it before use.
            Return Nothing
        End Function

        ''' <summary>
        ''' 指定された番組と内容と圧力単位に該当するか返します。
        ''' </summary> 	
        ''' <param name="window">番組名を指定します。</param>
        ''' <param name="pressureUnit">圧力単位を指定します。</param>
        ''' <returns></returns>
        Public Function GetPressureRangeEntity(ByVal window As String, ByVal pressureUnit As PressureUnits) As RangeEntity
            ' Only Window and the pressure unit are compared. Contents takes no part, so the first
            ' row for that window and unit is returned.
            For Each entity As RangeEntity In Me
                If String.Equals(entity.Window, window) AndAlso
                            entity.PressureUnit = pressureUnit Then
                    Return entity
                End If
            Next
            Return Nothing
        End Function
    End Class
    ''' <summary>
    ''' 対象温度範囲のエンティティクラス。
    ''' </summary>
    Public Class RangeEntity : Inherits AbstractEntity : Implements IComparable, IComparable(Of RangeEntity), IEquatable(Of RangeEntity)

        ''' <summary>
        ''' 番組を取得又は設定します。
        ''' </summary> 	
        Public Property Window() As String

        ''' <summary>
        ''' 内容を取得又は設定します。
        ''' </summary> 	
        Public Property Contents() As String

        ''' <summary>
        ''' 温度単位を取得又は設定します。
        ''' </summary> 	
        Public Property TemperatureUnit() As TemperatureUnits

        ''' <summary>
        ''' 圧力単位を取得又は設定します。
        ''' </summary> 	
        Public Property PressureUnit() As PressureUnits

        ''' <summary>
        ''' 最小値を取得又は設定します。
        ''' </summary> 	
        Public Property Minimum() As Integer

        ''' <summary>
        ''' 最大値を取得又は設定します。
        ''' </summary> 	
        Public Property Maximum() As Integer

        ''' <summary>
        ''' 選択可能か否かを取得又は設定します。
        ''' </summary> 	
        Public Property IsSelectable() As Boolean

        ''' <summary>
        ''' 初期値であるかを取得又は設定します。
        ''' </summary> 	
        Public Property IsDefault() As Boolean = False

        ''' <summary>
        ''' RangeEntityエンティティクラスの新しいインスタンスを生成します。 	
        ''' </summary>
        Public Sub New()
            ' Window and Contents start empty rather than Nothing, because Equals, CompareTo and
            ' GetHashCode call instance methods on them. Setting either to Nothing later makes
            ' those calls throw.
            Window = String.Empty
            Contents = String.Empty
            ' Both units start at -1 instead of the enum's zero member. The lookups compare units
            ' with =, so a row keeps -1 for whichever unit it is never given.
            TemperatureUnit = -1
            PressureUnit = -1
        End Sub

        ''' <summary>
        ''' 自身の順序を他のオブジェクトの順序を比較します。
        ''' </summary> 	
        ''' <param name="obj">比較するオブジェクトを指定します。</param>
        ''' <returns></returns>
        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            ' Nothing or any other type throws ArgumentException instead of being sorted.
            If Not TypeOf obj Is RangeEntity Then
                Throw New ArgumentException("obj")
            End If
            Return Me.CompareTo(DirectCast(obj, RangeEntity))
        End Function

        ''' <summary>
        ''' 自身を他のRangeEntityエンティティクラスと順序を比較します。 	
        ''' </summary>
        ''' <param name="other">比較するRangeEntityエンティティクラスを指定します。</param>
        ''' <returns></returns>
        Public Function CompareTo(ByVal other As RangeEntity) As Integer Implements IComparable(Of RangeEntity).CompareTo
            If other Is Nothing Then
                Throw New ArgumentNullException("other")
            End If
            ' Ordering is by Window using the culture-sensitive String.CompareTo, then Minimum,
            ' then Maximum. For example, ("A",0,10) sorts before ("A",5,8) because 0 < 5, and
            ' before ("A",0,20) because 10 < 20. Contents, units and flags are not compared, so
            ' entities that differ only in those fields compare as 0 while Equals returns False.
            Dim result As Integer = Window.CompareTo(other.Window)
            If result = 0 Then
                result = Minimum.CompareTo(other.Minimum)
            End If
            If result = 0 Then
                result = Maximum.CompareTo(other.Maximum)
            End If
            Return result
        End Function

        ''' <summary>
        ''' 自身と比較するオブジェクトが等しいか判定します。 	
        ''' </summary>
        ''' <param name="obj">判定するオブジェクトを指定します。</param>
        ''' <returns></returns>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            ' Nothing or another type returns False without throwing, unlike CompareTo.
            If Not TypeOf obj Is RangeEntity Then
                Return False
            End If
            Return Me.Equals(DirectCast(obj, RangeEntity))
        End Function

        ''' <summary>
        ''' 自身と比較するRangeクラスが等しいか判定します。 	
        ''' </summary>
        ''' <param name="other">判定するRangeクラスを指定します。</param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal other As RangeEntity) As Boolean Implements System.IEquatable(Of RangeEntity).Equals
            If other Is Nothing Then
                Return False
            End If

            ' TemperatureUnit is part of equality. Two entries that differ only in
            ' TemperatureUnit compare as different, and GetHashCode includes it as well, so the two
            ' stay consistent.
            Return Window.Equals(other.Window) AndAlso
                Contents.Equals(other.Contents) AndAlso
                TemperatureUnit.Equals(other.TemperatureUnit) AndAlso
                PressureUnit.Equals(other.PressureUnit) AndAlso
                Minimum.Equals(other.Minimum) AndAlso
                Maximum.Equals(other.Maximum) AndAlso
                IsSelectable.Equals(other.IsSelectable) AndAlso
                IsDefault.Equals(other.IsDefault)
        End Function

        ''' <summary>
        ''' 自身のハッシュ値を取得します。 	
        ''' </summary>
        ''' <returns></returns>
        Public Overrides Function GetHashCode() As Integer
            ' Combines with XOR every field that Equals compares. A Nothing Window or Contents
            ' makes this throw.
            Return Window.GetHashCode Xor Contents.GetHashCode Xor TemperatureUnit.GetHashCode Xor PressureUnit.GetHashCode Xor
                Minimum.GetHashCode Xor Maximum.GetHashCode Xor IsSelectable.GetHashCode Xor IsDefault.GetHashCode
        End Function

        ''' <summary>
        ''' Equalsメソッドを使用して2つのオギブジェクトの値を比較します。 	
        ''' </summary>
        ''' <param name="x">Equalsメソッドを呼び出すオブジェクトを指定します。</param>
        ''' <param name="y">Equalsメソッドを呼び出されるオブジェクトを指定します。</param>
        ''' <returns></returns>
        Public Shared Operator =(ByVal x As RangeEntity, ByVal y As RangeEntity) As Boolean
            ' If both sides are Nothing the result is True; if only one is Nothing it is False,
            ' since Equals(Nothing) returns False. Otherwise equality is by field values, not by
            ' reference.
            If Not x Is Nothing Then
                Return x.Equals(y)
            Else
                Return Object.ReferenceEquals(y, Nothing)
            End If
        End Operator

        ''' <summary>
        ''' Equalsメソッドを使用して2つのオギブジェクトの値を比較します。
        ''' </summary>
        ''' <param name="x">Equalsメソッドを呼び出すオブジェクトを指定します。</param>
        ''' <param name="y">Equalsメソッドを呼び出されるオブジェクトを指定します。</param>
        ''' <returns></returns>
        Public Shared Operator <>(ByVal x As RangeEntity, ByVal y As RangeEntity) As Boolean
            ' Defined through =, so the two operators always give opposite answers, including for
            ' Nothing.
            Return Not (x = y)
        End Operator
    End Class

#Region " 冷媒エンティティ関連   "

    ''' <summary>
    ''' 冷媒コレクション。
    ''' </summary>
    Public Class RefrigerantCollection : Inherits GenericCollection(Of RefrigerantEntity)

        ''' <summary>
        ''' RefrigerantCollectionエンティティクラスの新しいインスタンスを生成します。
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 指定された馬力単位の冷媒を取得します。
        ''' </summary> 	
        ''' <param name="horsepowerUnit">馬力単位を指定します。</param>
        ''' <returns></returns>
        Public Function GetCollectionOfUnit(ByVal horsepowerUnit As PowerUnits) As RefrigerantCollection
            ' Returns a new collection that shares the matching entities, keeps their order and is
            ' empty when none match.
            Dim result As New RefrigerantCollection
            For Each entity As RefrigerantEntity In Me
                If entity.HorsepowerUnit = horsepowerUnit Then
                    result.Add(entity)
                End If
            Next
            Return result
        End Function

        ''' <summary>
        ''' バリューを取得します。
        ''' </summary>
        ''' <param name="horsepower"></param>
        ''' <param name="unit"></param>
        ''' <returns></returns>
        Public Function GetVolume(ByVal horsepower As Double, ByVal unit As PowerUnits) As Double
            ' Returns the first row whose Horsepower equals the argument exactly, as a Double
            ' compared with =, and whose unit matches. It returns 0.0 when there is no such row,
            ' so a missing row looks the same as a stored zero volume.
            For Each entity As RefrigerantEntity In Me
                If entity.Horsepower = horsepower AndAlso entity.HorsepowerUnit = unit Then
                    Return entity.Volume
                End If
            Next
            Return 0.0R
        End Function

        ''' <summary>
        ''' バリューを取得します。
        ''' </summary>
        ''' <param name="horsepower"></param>
        ''' <param name="unit"></param>
        ''' <returns></returns>
        Public Function GetVolume(ByVal horsepower As Double, ByVal unit As PowerUnits, ByVal count As Integer) As Double
            ' count is matched against the number of entries in Combination. For example,
            ' horsepower 20 with count 2 matches only a row whose Combination holds two values.
            For Each entity As RefrigerantEntity In Me
                If entity.Horsepower = horsepower AndAlso
                     entity.HorsepowerUnit = unit AndAlso
                         entity.Combination.Count = count Then
                    Return entity.Volume
                End If
            Next
            Return 0.0R
        End Function

        ''' <summary>
        ''' バリューを取得します。
        ''' </summary>
        ''' <param name="type"></param> 	
        ''' <param name="horsepower"></param>
        ''' <param name="unit"></param>
        ''' <param name="isSingle"></param>
        ''' <returns></returns>
        Public Function GetVolume(ByVal type As String, ByVal horsepower As Double, ByVal unit As PowerUnits, ByVal isSingle As Boolean) As Double
            ' Type is compared ordinally, and two Nothing values count as equal. Combination is
            ' ignored here, but IsSingle must match.
            For Each entity As RefrigerantEntity In Me
                If String.Equals(entity.Type, type) AndAlso
                        entity.Horsepower = horsepower AndAlso
                        entity.HorsepowerUnit = unit AndAlso
                        entity.IsSingle = isSingle Then
                    Return entity.Volume
                End If
            Next
            Return 0.0R
        End Function

        ''' <summary>
        ''' 係数を取得します。 	
        ''' </summary>
        ''' <param name="horsepower">馬力を指定します。</param>
        ''' <param name="unit">馬力単位を指定します。</param>
        ''' <param name="count">台数を指定します。</param>
        ''' <returns></returns>
        Public Function GetCoefficient(ByVal horsepower As Double, ByVal unit As PowerUnits, ByVal count As Integer) As Double
            ' Uses the same match as the three-argument GetVolume, but a missing row returns 1.0,
            ' so multiplying by the result leaves a value unchanged.
            For Each entity As RefrigerantEntity In Me
                If entity.Horsepower = horsepower AndAlso
                     entity.HorsepowerUnit = unit AndAlso
                         entity.Combination.Count = count Then
                    Return entity.Coefficient
                End If
            Next
            Return 1.0R
        End Function
    End Class

    ''' <summary>
    ''' 冷媒に関する役割を持つクラス。
    ''' </summary>
    Public Class RefrigerantEntity
        Inherits AbstractEntity : Implements IComparable, IComparable(Of RefrigerantEntity), IEquatable(Of RefrigerantEntity)

        ''' <summary>
        ''' Created with the entity and never replaced. Their properties have no setter, so the XML
        ''' serializer fills these instances on load.
        ''' </summary>
        Private ReadOnly _combination As New HorsepowerCombination
        Private ReadOnly _combinationDetail As New HorsepowerCombinationDetail

        ''' <summary>
        ''' 冷媒分類を取得又は設定します。
        ''' </summary>
        ''' <value>
        ''' 冷媒分類を表す文字列を設定します。
        ''' </value>
        ''' <returns>
        ''' 冷媒分類を表す文字列を返します。
        ''' </returns>
        <XmlAttribute>
        Public Property Type() As String = String.Empty

        ''' <summary>
        ''' 馬力を取得又は設定します。
        ''' </summary> 	
        <XmlAttribute>
        Public Property Horsepower() As Double = 0.0R

        ''' <summary>
        ''' 馬力単位を取得又は設定します。
        ''' </summary> 	
        <XmlAttribute>
        Public Property HorsepowerUnit() As PowerUnits

        ''' <summary>
        ''' 馬力組み合わせを取得します。
        ''' </summary> 	
        <XmlArrayItem("Horsepower", GetType(Double))>
        Public ReadOnly Property Combination As HorsepowerCombination
            Get
                Return _combination
            End Get
        End Property
        ''' <summary>
        ''' 馬力組み合わせを取得します。
        ''' </summary> 	
        <XmlArrayItem("Horsepower", GetType(HorsepowerCombinationDetailItem))>
        Public ReadOnly Property CombinationDetail As HorsepowerCombinationDetail
            Get
                Return _combinationDetail
            End Get
        End Property
        ''' <summary>
        ''' 単一であるかを取得又は設定します。
        ''' </summary> 	
        <XmlAttribute>
        Public Property IsSingle() As Boolean

        ''' <summary>
        ''' 冷媒量を取得又は設定します。
        ''' </summary> 	
        <XmlAttribute>
        Public Property Volume() As Double

        ''' <summary>
        ''' 冷媒量の単位を取得又は設定します。
        ''' </summary> 	
        <XmlAttribute>
        Public Property VolumeUnit() As GravityUnits

        ''' <summary>
        ''' 係数を取得又は設定します。
        ''' </summary> 	
        <XmlAttribute>
        Public Property Coefficient() As Double

        ''' <summary>
        ''' グループ番号を取得又は設定します。
        ''' </summary> 	
        <XmlAttribute>
        <DefaultValue(0)>
        Public Property Group() As Integer = 0

        ''' <summary>
        ''' RefrigerantEntityエンティティクラスの新しいインスタンスを生成します。 	
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' RefrigerantEntityエンティティクラスの新しいインスタンスを生成します。
        ''' </summary> 	
        ''' <param name="type">冷媒分類を指定します。</param>
        ''' <param name="horsepower">馬力を指定します。</param>
        Public Sub New(ByVal type As String, ByVal horsepower As Double)
            ' Writes the backing fields directly; every other property keeps its initializer or
            ' default value.
            _Type = type
            _Horsepower = horsepower
        End Sub

        ''' <summary>
        ''' 自身の順序を他のオブジェクトの順序を比較します。
        ''' </summary> 	
        ''' <param name="obj">比較するオブジェクトを指定します。</param>
        ''' <returns></returns>
        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            ' Nothing or any other type throws ArgumentException.
            If Not TypeOf obj Is RefrigerantEntity Then
                Throw New ArgumentException("obj")
            End If
            Return Me.CompareTo(DirectCast(obj, RefrigerantEntity))
        End Function

        ''' <summary>
        ''' 自身を他のRangeEntityエンティティクラスと順序を比較します。 	
        ''' </summary>
        ''' <param name="other">比較するRangeEntityエンティティクラスを指定します。</param>
        ''' <returns></returns> 	
        Public Function CompareTo(ByVal other As RefrigerantEntity) As Integer Implements IComparable(Of RefrigerantEntity).CompareTo
            If other Is Nothing Then
                Throw New ArgumentNullException("other")
            End If
            ' Ordering is by Type, which is culture-sensitive and throws if Type is Nothing, then
            ' by Horsepower. For example, with the same Type, 8 sorts before 10. Other fields are
            ' ignored, so a result of 0 does not mean Equals is True.
            Dim result As Integer = Type.CompareTo(other.Type)
            If result = 0 Then
                result = Horsepower.CompareTo(other.Horsepower)
            End If
            Return result
        End Function

        ''' <summary>
        ''' 自身と比較するオブジェクトが等しいか判定します。 	
        ''' </summary>
        ''' <param name="obj">判定するオブジェクトを指定します。</param>
        ''' <returns></returns>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If Not TypeOf obj Is RefrigerantEntity Then
                Return False
            End If
            Return Me.Equals(DirectCast(obj, RefrigerantEntity))
        End Function

        ''' <summary>
        ''' 自身と比較するRangeクラスが等しいか判定します。 	
        ''' </summary>
        ''' <param name="other">判定するRangeクラスを指定します。</param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal other As RefrigerantEntity) As Boolean Implements IEquatable(Of RefrigerantEntity).Equals
            If other Is Nothing Then
                Return False
            End If

            ' And, not AndAlso, is used, so all ten comparisons are evaluated. Combination and
            ' CombinationDetail are compared through their own Equals.
            Return Type.Equals(other.Type) And
                Horsepower.Equals(other.Horsepower) And
                HorsepowerUnit.Equals(other.HorsepowerUnit) And
                Combination.Equals(other.Combination) And
                CombinationDetail.Equals(other.CombinationDetail) And
                IsSingle.Equals(other.IsSingle) And
                Volume.Equals(other.Volume) And
                VolumeUnit.Equals(other.VolumeUnit) And
                Coefficient.Equals(other.Coefficient) And
                Group.Equals(other.Group)
        End Function

        ''' <summary>
        ''' 自身のハッシュ値を取得します。 	
        ''' </summary>
        ''' <returns></returns> 	
        Public Overrides Function GetHashCode() As Integer
            ' Combines with XOR the same ten fields that Equals compares, so equal entities yield
            ' equal hashes.
            Return Type.GetHashCode Xor Horsepower.GetHashCode Xor HorsepowerUnit.GetHashCode Xor
                Combination.GetHashCode Xor CombinationDetail.GetHashCode Xor IsSingle.GetHashCode Xor Volume.GetHashCode Xor
                VolumeUnit.GetHashCode Xor Coefficient.GetHashCode Xor Group.GetHashCode
        End Function

        ''' <summary>
        ''' Equalsメソッドを使用して2つのオギブジェクトの値を比較します。
        ''' </summary>
        ''' <param name="x">Equalsメソッドを呼び出すオブジェクトを指定します。</param>
        ''' <param name="y">Equalsメソッドを呼び出されるオブジェクトを指定します。</param>
        ''' <returns></returns>
        Public Shared Operator =(ByVal x As RefrigerantEntity, ByVal y As RefrigerantEntity) As Boolean
            ' Same rules as RangeEntity's operator: both Nothing gives True, one Nothing gives
            ' False, otherwise field equality decides.
            If Not x Is Nothing Then
                Return x.Equals(y)
            Else
                Return Object.ReferenceEquals(y, Nothing)
            End If
        End Operator

        ''' <summary>
        ''' Equalsメソッドを使用して2つのオギブジェクトの値を比較します。
        ''' </summary>
        ''' <param name="x">Equalsメソッドを呼び出すオブジェクトを指定します。</param>
        ''' <param name="y">Equalsメソッドを呼び出されるオブジェクトを指定します。</param>
        ''' <returns></returns>
        Public Shared Operator <>(ByVal x As RefrigerantEntity, ByVal y As RefrigerantEntity) As Boolean
            ' Defined through =, so the two operators stay complementary.
            Return Not (x = y)
        End Operator
    End Class

#End Region

End Namespace
