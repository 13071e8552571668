' Holds the definition of one connectable equipment model: names of its definition and constant
' files, serial communication settings, connection limits, a backup heater and the pressure,
' temperature, capacity and weight units it allows. The constructor sets values that match the
' DefaultValue attributes, so a value equal to its default, which the XML serializer does not
' write, reads back unchanged. The four unit lists have no setter and are created up front, so
' both deserialization and Clone fill them by adding items. Unit queries either test list
' membership or fall back to the first allowed unit through one shared generic helper.
Imports System.IO.Ports
Imports System.Xml.Serialization
Imports Midarel.Common.Util.ConvertUtils
Imports Midarel.DynaDoctor.Common.Util.ConvertUtils

Namespace Entity
    ''' <summary>
    ''' 外部接続機器定義クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ConnectableEquipmentEntity
        Inherits AbstractEquipment

        ''' <summary>
        ''' These empty strings must stay equal to the DefaultValue("") attributes on the same
        ''' properties. An empty value is left out of the XML and the constructor value is kept on
        ''' reading. If the two differed, an empty name would come back as the constructor value
        ''' after a round trip.
        ''' </summary>
        Sub New()
            Me.OutdoorSheet = String.Empty
            Me.IndoorJudgeSheet = String.Empty
            Me.TransferInput = String.Empty
            Me.TransferTemplate = String.Empty
            Me.Eeprom = String.Empty
            Me.Product = String.Empty
            Me.Csv = String.Empty
            Me.Commissioning = String.Empty
            Me.CheckCode = String.Empty
            Me.AllowRefrigerantCheck = True                         ' 加熱試運転時の仕様制御弁チェックを「はい」初期値を標準とし仕様にする
            Me.AllowSystemRenewalCheck = False
            Me.Format = CommunicationFormat.Parallel                ' 電文構成

            Me.MaxOutdoorUnits = 4                                  ' 初期値は4台を標準とし既存の案件は変更せずそのまま使用できるようにする
            Me.MaxIndoorUnits = 48                                  ' 初期値は48台を標準とし既存の案件は変更せずそのまま使用できるようにする

            ' The unit lists must exist before deserialization or Clone, because those properties
            ' have no setter and are filled by adding to the existing list. They start empty, so
            ' until they are filled every CanUse call returns False and every GetUsable call
            ' throws.
            Me._usablePressureUnits = New List(Of PressureUnits)
            Me._usableTemperatureUnits = New List(Of TemperatureUnits)
            Me._usableCapacityUnits = New List(Of PowerUnits)
            Me._usableWeightUnits = New List(Of GravityUnits)
        End Sub

        ''' <summary>ファイルバージョン</summary>
        <ComponentModel.DefaultValue(0)>
        Public Property FileVersion As Integer = 0

        ''' <summary>外部エクステンション</summary>
        Public Property Extension As String

        ''' <summary>旧外部エクステンション</summary>
        Public Property OldExtension As String

        ''' <summary>外部エクステンション(他地区)</summary>
        Public Property OtherCountryExtension As String

        ''' <summary>接続条件</summary>
        <ComponentModel.DefaultValue(0)>
        Public Property Condition As ConnectableConditions

        ''' <summary>表示定義ファイル</summary>
        ''' <remarks>
        ''' - 表示定義ファイルのファイル名(名前と拡張子)のみ保持し、ファイルパスは持たない。
        ''' - ファイルパスは<MachineHandling.DirectoryPath(DirectoryNumber.Display)>で取得する。
        ''' </remarks>
        Public Property Display As String

        ''' <summary>テーブル定義ファイル</summary>
        ''' <remarks>
        ''' - テーブル定義ファイルのファイル名(名前と拡張子)のみ保持し、ファイルパスは持たない。
        ''' - ファイルパスは<MachineHandling.DirectoryPath(DirectoryNumber.Table)>で取得する。
        ''' </remarks>
        Public Property Table As String

        ''' <summary>表示項目定義ファイル</summary>
        ''' <remarks>
        ''' - 表示項目定義ファイルのファイル名(名前と拡張子)のみ保持し、ファイルパスは持たない。
        ''' - ファイルパスは<MachineHandling.DirectoryPath(DirectoryNumber.Indication)>で取得する。
        ''' </remarks>
        Public Property Indication As String

        ''' <summary>翻訳定義ファイル</summary>
        ''' <remarks>
        ''' - 翻訳定義ファイルのファイル名(名前と拡張子)のみ保持し、ファイルパスは持たない。
        ''' - ファイルパスは<MachineHandling.DirectoryPath(DirectoryNumber.Translate)>で取得する。
        ''' </remarks>
        Public Property Translate As String

        ''' <summary>室内チェックシート出力定義ファイル</summary>
        ''' <remarks>
        ''' - 室内チェックシート出力定義ファイルのファイル名(名前と拡張子)のみ保持し、ファイルパスは持たない。
        ''' - ファイルパスは<MachineHandling.DirectoryPath(DirectoryNumber.CheckSheet)>で取得する。
        ''' </remarks>
        Public Property CheckSheet As String

        ''' <summary>レポート出力定義ファイル</summary>
        ''' <remarks>
        ''' - レポート出力定義ファイルのファイル名(名前と拡張子)のみ保持し、ファイルパスは持たない。
        ''' - ファイルパスは<MachineHandling.DirectoryPath(DirectoryNumber.Report)>で取得する。
        ''' </remarks>
        Public Property Report As String

        ''' <summary>室外エクセル名</summary>
        <ComponentModel.DefaultValue("")>
        Public Property OutdoorSheet As String

        ''' <summary>室内判定エクセル名</summary>
        <ComponentModel.DefaultValue("")>
        Public Property IndoorJudgeSheet As String

        ''' <summary>伝送チェック時入力値制御定義ファイル</summary>
        <ComponentModel.DefaultValue("")>
        Public Property TransferInput As String

        ''' <summary>伝送チェック時テンプレート定義ファイル</summary>
        <ComponentModel.DefaultValue("")>
        Public Property TransferTemplate As String

#Region "定数ファイル"

        ''' <summary>EEPROMエクステンション</summary>
        <ComponentModel.DefaultValue("")>
        Public Property Eeprom As String

        ''' <summary>Productエクステンション</summary>
        <ComponentModel.DefaultValue("")>
        Public Property Product As String

        ''' <summary>CSVエクステンション</summary>
        <ComponentModel.DefaultValue("")>
        Public Property Csv As String

        ''' <summary>Commissioningエクステンション</summary>
        <ComponentModel.DefaultValue("")>
        Public Property Commissioning As String

#End Region

        ''' <summary>チェックコード(.code)</summary>
        <ComponentModel.DefaultValue("")>
        Public Property CheckCode As String

        ''' <summary>加熱運転試運転時の仕様制御弁チェック是否</summary>
        Public Property AllowRefrigerantCheck As Boolean

        ''' <summary>システム更新指定全てのモデルを可能とする</summary>
        Public Property AllowSystemRenewalCheck As Boolean

        ''' <summary>制限可能な圧力単位の一覧</summary>
        <XmlArrayItem(GetType(PressureUnits))>
        Public ReadOnly Property UsablePressureUnits As List(Of PressureUnits)
            Get
                Return Me._usablePressureUnits
            End Get
        End Property
        ''' <summary>
        ''' Backing list for UsablePressureUnits; its order matters because the first entry is the
        ''' fallback returned by GetUsablePressureUnit.
        ''' </summary>
        Private _usablePressureUnits As List(Of PressureUnits)

        ''' <summary>制限可能な温度単位の一覧</summary>
        <XmlArrayItem(GetType(TemperatureUnits))>
        Public ReadOnly Property UsableTemperatureUnits As List(Of TemperatureUnits)
            Get
                Return Me._usableTemperatureUnits
            End Get
        End Property
        ''' <summary>
        ''' Backing list for UsableTemperatureUnits; the first entry is the fallback used by
        ''' GetUsableTemperatureUnit.
        ''' </summary>
        Private _usableTemperatureUnits As List(Of TemperatureUnits)

        ''' <summary>制限可能な容量単位の一覧</summary>
        <XmlArrayItem(GetType(PowerUnits))>
        Public ReadOnly Property UsableCapacityUnits As List(Of PowerUnits)
            Get
                Return Me._usableCapacityUnits
            End Get
        End Property
        ''' <summary>
        ''' Backing list for UsableCapacityUnits; the first entry is the fallback used by
        ''' GetUsableCapacityUnits.
        ''' </summary>
        Private _usableCapacityUnits As List(Of PowerUnits)

        ''' <summary>制限可能な重量単位の一覧</summary>
        <XmlArrayItem(GetType(GravityUnits))>
        Public ReadOnly Property UsableWeightUnits As List(Of GravityUnits)
            Get
                Return Me._usableWeightUnits
            End Get
        End Property
        ''' <summary>
        ''' Backing list for UsableWeightUnits; the first entry is the fallback used by
        ''' GetUsableWeightUnits.
        ''' </summary>
        Private _usableWeightUnits As List(Of GravityUnits)

        ''' <summary> 通信速度</summary>
        Public Property BaudRate As Integer

        ''' <summary> データ長</summary>
        Public Property DataBits As Integer

        ''' <summary> パリティ</summary>
        Public Property Parity As Parity

        ''' <summary> 1:1bit 2:2bit</summary>
        Public Property StopBits As StopBits

        ''' <summary> フロー制御</summary>
        Public Property HandShake As Handshake

        ''' <summary> 電文構成</summary>
        Public Property Format As CommunicationFormat

        ''' <summary> 電源電圧</summary>
        Public Property Voltage As Double

        ''' <summary> バックアップヒータ</summary>
        Public Property BackupHeater As HeaterEntity

        ''' <summary> 最大接続数(室外機)</summary>
        Public Property MaxOutdoorUnits As Integer

        ''' <summary> 最大接続数(室内機)</summary>
        Public Property MaxIndoorUnits As Integer

        ''' <summary>
        ''' 指定された単位の使用可否を確認する
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        Public Function CanUsePressureUnit(target As PressureUnits) As Boolean
            ' Plain membership test, so list order plays no part here, unlike the GetUsable
            ' functions; an empty list or an unlisted unit gives False.
            Return Me.UsablePressureUnits.Contains(target)
        End Function
        ''' <summary>
        ''' 指定された単位の使用可否を確認する
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        Public Function CanUseTemperatureUnit(target As TemperatureUnits) As Boolean
            Return Me.UsableTemperatureUnits.Contains(target)
        End Function
        ''' <summary>
        ''' 指定された単位の使用可否を確認する
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        Public Function CanUseCapacityUnit(target As PowerUnits) As Boolean
            Return Me.UsableCapacityUnits.Contains(target)
        End Function
        ''' <summary>
        ''' 指定された単位の使用可否を確認する
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        Public Function CanUseWeightUnit(target As GravityUnits) As Boolean
            Return Me.UsableWeightUnits.Contains(target)
        End Function

        ''' <summary>
        ''' 使用可能な圧力単位を取得する
        ''' - 現在の単位が使用可能だった場合、現在の単位を返す
        ''' </summary>
        ''' <param name="current">単位制限されている単位</param>
        ''' <returns></returns>
        Public Function GetUsablePressureUnit(current As PressureUnits) As PressureUnits
            ' Keeps the caller's pressure unit when it is allowed, otherwise substitutes the first
            ' allowed one. The three functions below differ only in which list they pass to the
            ' same helper.
            Return GetCurrentOrDefault(Me.UsablePressureUnits, current)
        End Function
        ''' <summary>
        ''' 使用可能な温度単位を取得する
        ''' - 現在の単位が使用可能だった場合、現在の単位を返す
        ''' </summary>
        ''' <param name="current">単位制限されている単位</param>
        ''' <returns></returns>
        Public Function GetUsableTemperatureUnit(current As TemperatureUnits) As TemperatureUnits
            Return GetCurrentOrDefault(Me.UsableTemperatureUnits, current)
        End Function
        ''' <summary>
        ''' 使用可能な容量単位を取得する
        ''' - 現在の単位が使用可能だった場合、現在の単位を返す
        ''' </summary>
        ''' <param name="current">単位制限されている単位</param>
        ''' <returns></returns>
        Public Function GetUsableCapacityUnits(current As PowerUnits) As PowerUnits
            Return GetCurrentOrDefault(Me.UsableCapacityUnits, current)
        End Function
        ''' <summary>
        ''' 使用可能な重量単位を取得する
        ''' - 現在の単位が使用可能だった場合、現在の単位を返す
        ''' </summary>
        ''' <param name="current">単位制限されている単位</param>
        ''' <returns></returns>
        Public Function GetUsableWeightUnits(current As GravityUnits) As GravityUnits
            Return GetCurrentOrDefault(Me.UsableWeightUnits, current)
        End Function
        ''' <summary>
        ''' 与えられた値が存在しない場合、先頭の値を返す
        ''' </summary>
        ''' <typeparam name="T"></typeparam>
        ''' <param name="candidate">候補となる値の一覧</param>
        ''' <param name="current">現在の値</param>
        ''' <returns></returns>
        Private Function GetCurrentOrDefault(Of T)(candidate As List(Of T), current As T) As T
            ' Contains uses the type's default equality. Example: with candidate holding X then Y,
            ' a current of Y returns Y, and a current of Z, which is not listed, returns X.
            If candidate.Contains(current) Then
                Return current
            End If
            ' Reached only when current is not listed. An empty candidate list makes this index
            ' lookup throw ArgumentOutOfRangeException, so each unit list needs at least one entry
            ' before the GetUsable functions are called.
            Return candidate(0)
        End Function
        ''' <summary>
        ''' ディープコピーを返す
        ''' </summary>
        ''' <returns></returns>
        Public Function Clone() As ConnectableEquipmentEntity
            ' Every listed property overwrites the constructor default on the new instance; a
            ' property left out of this initializer keeps that default in the clone. BackupHeater
            ' is copied through its own Clone, called without a null check, so BackupHeater must
            ' be set before cloning.
            Dim result = New ConnectableEquipmentEntity With {
                .No = Me.No,
                .Type = Me.Type,
                .Name = Me.Name,
                .Attribute = Me.Attribute,
                .Layout = Me.Layout,
                .ExpansionAttribute = Me.ExpansionAttribute,
                .Extension = Me.Extension,
                .OldExtension = Me.OldExtension,
                .OtherCountryExtension = Me.OtherCountryExtension,
                .Display = Me.Display,
                .Table = Me.Table,
                .Indication = Me.Indication,
                .Translate = Me.Translate,
                .CheckSheet = Me.CheckSheet,
                .Report = Me.Report,
                .Eeprom = Me.Eeprom,
                .Product = Me.Product,
                .Csv = Me.Csv,
                .Commissioning = Me.Commissioning,
                .CheckCode = Me.CheckCode,
                .AllowRefrigerantCheck = Me.AllowRefrigerantCheck,
                .AllowSystemRenewalCheck = Me.AllowSystemRenewalCheck,
                .Condition = Me.Condition,
                .FileVersion = Me.FileVersion,
                .BaudRate = Me.BaudRate,
                .DataBits = Me.DataBits,
                .Parity = Me.Parity,
                .StopBits = Me.StopBits,
                .HandShake = Me.HandShake,
                .Format = Me.Format,
                .Voltage = Me.Voltage,
                .BackupHeater = Me.BackupHeater.Clone(),
                .MaxOutdoorUnits = Me.MaxOutdoorUnits,
                .MaxIndoorUnits = MaxIndoorUnits,
                .OutdoorSheet = Me.OutdoorSheet,
                .IndoorJudgeSheet = Me.IndoorJudgeSheet,
                .TransferInput = Me.TransferInput,
                .TransferTemplate = Me.TransferTemplate
            }
            ' The clone's constructor has already created its own empty lists, so the entries are
            ' appended into them. The clone gets separate list instances with the same entries in
            ' the same order, which keeps its fallback units identical.
            result.UsablePressureUnits.AddRange(Me.UsablePressureUnits)
            result.UsableTemperatureUnits.AddRange(Me.UsableTemperatureUnits)
            result.UsableCapacityUnits.AddRange(Me.UsableCapacityUnits)
            result.UsableWeightUnits.AddRange(Me.UsableWeightUnits)

            Return result
        End Function
    End Class
End Namespace
