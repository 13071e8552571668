' Defines two immutable event data classes for saving during measurement: one carries the transfer
' engine source tied to a save, the other carries a flag that a handler reads as ClearRequired
' when preserving stops. Each value is set once in the constructor and exposed only through a
' read-only property.
Imports Midarel.DynaDoctor.Controller

Namespace Measurement

    ''' <summary>
    ''' 保存が行われた際にスローされるイベントデータを提供します。
    ''' </summary>
    Public Class PreservedEventArgs
        Inherits EventArgs

        Private ReadOnly _source As TransferEngineSource

        Public Sub New(ByVal source As TransferEngineSource)
            _source = source
        End Sub

        Public ReadOnly Property Source() As TransferEngineSource
            Get
                Return _source
            End Get
        End Property
    End Class

    ''' <summary>
    ''' 計測の停止が行われた際にスローされるイベントデータを提供します。
    ''' </summary>
    Public Class StopPreservingEventArgs
        Inherits EventArgs

        Private ReadOnly _clearRequired As Boolean

        Public Sub New(ByVal clearRequired As Boolean)
            _clearRequired = clearRequired
        End Sub

        Public ReadOnly Property ClearRequired() As Boolean
            Get
                Return _clearRequired
            End Get
        End Property
    End Class
End Namespace
