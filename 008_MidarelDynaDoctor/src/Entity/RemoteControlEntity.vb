' Holds one remote-control setting: control number, commissioning mode, run/stop state, fan speed
' and set temperature. The constructor requires the first three. Fan speed starts at AirSpeed.None
' and temperature starts at 0 until they are assigned.
Imports System.Xml.Serialization
Namespace Entity
''' <summary>
''' リモコン設定エンティティクラス
''' </summary>
Public Class RemoteControlEntity

#Region " Constructor "
    ''' <summary>
    ''' Field initializers run before this body, so the defaults for No, Mode and Drive are
    ''' immediately replaced by the arguments.
    ''' </summary>
    Public Sub New(no As Integer, mode As CommissioningMode, drive As Drive)
        _No = no
        _Mode = mode
        _Drive = drive
    End Sub
#End Region

#Region " No "
    Private _No As Integer = 0
    ''' <summary>制御Noを取得または設定します</summary>
    Public Property No() As Integer
        Get
            Return _No
        End Get
        Set(value As Integer)
            _No = value
        End Set
    End Property
#End Region

#Region " Mode "
    Private _Mode As CommissioningMode = CommissioningMode.None
    ''' <summary>試運転モードを取得または設定します</summary>
    Public Property Mode() As CommissioningMode
        Get
            Return _Mode
        End Get
        Set(value As CommissioningMode)
            _Mode = value
        End Set
    End Property
#End Region

#Region " Drive "
    ''' <summary>
    ''' The type is qualified with DynaDoctor because, inside this class, the bare name Drive
    ''' resolves to the property.
    ''' </summary>
    Private _Drive As Drive = DynaDoctor.Drive.Off
    ''' <summary>運転・停止を取得または設定します</summary>
    Public Property Drive() As Drive
        Get
            Return _Drive
        End Get
        Set(value As Drive)
            _Drive = value
        End Set
    End Property
#End Region

#Region " AirSpeed "
    ''' <summary>
    ''' The namespace qualification is needed for the same reason as Drive: here AirSpeed names the
    ''' property.
    ''' </summary>
    Private _AirSpeed As AirSpeed = DynaDoctor.AirSpeed.None
    ''' <summary>風速を取得または設定します</summary>
    Public Property AirSpeed() As AirSpeed
        Get
            Return _AirSpeed
        End Get
        Set(value As AirSpeed)
            _AirSpeed = value
        End Set
    End Property
#End Region

#Region " Temperature "
    ''' <summary>
    ''' Decimal keeps the set temperature exact, so a value such as 24.5 is stored without binary
    ''' rounding.
    ''' </summary>
    Private _Temperature As Decimal
    ''' <summary>設定温度を取得または設定します</summary>
    Public Property Temperature() As Decimal
        Get
            Return _Temperature
        End Get
        Set(value As Decimal)
            _Temperature = value
        End Set
    End Property
#End Region

End Class

End Namespace
