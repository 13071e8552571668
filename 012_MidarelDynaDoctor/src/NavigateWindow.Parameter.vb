Imports Midarel.Common.Util.ConvertUtils
Imports Midarel.DynaDoctor.Common.Util.ConvertUtils
Imports Midarel.DynaDoctor.Entity

''' <summary>
''' 記録ウィンドウが参照するパラメータの設定です(値は Parameter が保持します)。
''' </summary>
Partial Public Class NavigateWindow

#Region "Parameter"

    ''' <summary>記録設定を取得します。</summary>
    Protected ReadOnly Property RecordSetting As RecordEntity
        Get
            ' Each getter reads Me.Parameter on every access, so nothing is cached here and a
            ' Parameter of Nothing makes any of them throw NullReferenceException.
            Return Me.Parameter.RecordSetting
        End Get
    End Property

    ''' <summary>通信設定を取得します。</summary>
    Protected ReadOnly Property SerialSetting As SerialSettingEntity
        Get
            Return Me.Parameter.SerialSetting
        End Get
    End Property

    ''' <summary>選択中のユニットを取得します。</summary>
    Protected ReadOnly Property SystemUnit As SystemUnitEntity
        Get
            Return Me.Parameter.SystemUnit
        End Get
    End Property

    ''' <summary>グラフ設定を取得します。</summary>
    Protected ReadOnly Property GraphSettings As GraphSettingCollection
        Get
            Return Me.Parameter.GraphSettings
        End Get
    End Property

    ''' <summary>能力の単位を取得します。</summary>
    Protected ReadOnly Property CapacityUnit As PowerUnits
        Get
            ' The four unit properties pass Parameter's enum values straight through; no unit
            ' conversion happens in this window.
            Return Me.Parameter.CapacityUnit
        End Get
    End Property

    ''' <summary>圧力の単位を取得します。</summary>
    Protected ReadOnly Property PressureUnit As PressureUnits
        Get
            Return Me.Parameter.PressureUnit
        End Get
    End Property

    ''' <summary>温度の単位を取得します。</summary>
    Protected ReadOnly Property TemperatureUnit As TemperatureUnits
        Get
            Return Me.Parameter.TemperatureUnit
        End Get
    End Property

    ''' <summary>重量の単位を取得します。</summary>
    Protected ReadOnly Property WeightUnit As GravityUnits
        Get
            Return Me.Parameter.WeightUnit
        End Get
    End Property

    ''' <summary>接続中の機器を取得します。</summary>
    Protected Function GetConnectedEquipment() As ConnectableEquipmentEntity
        ' Delegates to Parameter's method of the same name, so what comes back when no equipment
        ' is connected is decided there, not here.
        Return Me.Parameter.GetConnectedEquipment()
    End Function

#End Region

End Class
