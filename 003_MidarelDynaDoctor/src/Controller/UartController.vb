' Serial-port controller over the framework's queuing controller, built from a given
' SerialSettingEntity or a default one.
Imports Midarel.DynaDoctor.Entity

Namespace Controller
  Public Class UartController
    Inherits VALRIVIA.Framework.Device.Serial.QueuingController

    Public Sub New()
      Me.New(New SerialSettingEntity)
    End Sub

    Public Sub New(ByVal setting As SerialSettingEntity)
      MyBase.New(setting)
    End Sub

    Public Overrides Sub Start()
      MyBase.Start()
    End Sub

    Public Overrides Sub [Stop]()
      MyBase.Stop()
    End Sub

    ''' <summary>
    ''' Probes the port by opening and closing it; any exception yields False.
    ''' </summary>
    Public ReadOnly Property IsConnectable As Boolean
      Get
        Try
          Open()
          Close()
          Return True
        Catch ex As Exception
          Return False
        End Try
      End Get
    End Property

  End Class
End Namespace
