' Serial link settings with this program's defaults: little-endian, serial communication format, a
' read queue limit of 16, and an instrument capacity held within 8 to 1024.
Imports VALRIVIA.Framework.Device.Serial

Namespace Entity

    ''' <summary>
    ''' シリアル設定
    ''' </summary>
    Public Class SerialSettingEntity
        Inherits VALRIVIA.Framework.Device.Serial.SerialSetting

        Private Const DefaultQueueLimit As Integer = 16

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' ReadQueueLimit comes from SerialSetting, while IsMsb and CommunicationFormat are
            ' declared in this class.
            Me.IsMsb = False
            Me.CommunicationFormat = CommunicationFormat.Serial
            Me.ReadQueueLimit = DefaultQueueLimit
        End Sub


        ''' <summary>
        ''' 計測器の容量 8 - 1024
        ''' </summary>
        Private _scrutineerCapacity As Integer = 1024

        ''' <summary>
        ''' ビッグエンディアン
        ''' </summary>
        Public Property IsMsb As Boolean


        ''' <summary>
        ''' 通信フォーマット
        ''' </summary>
        Public Property CommunicationFormat As CommunicationFormat

        ''' <summary>
        ''' 計測器の容量 8 - 1024
        ''' </summary>
        Public Property ScrutineerCapacity As Integer
            Get
                Return _scrutineerCapacity
            End Get
            Set(value As Integer)
                ' Values outside 8 to 1024 are ignored without any error, so the previous value
                ' stays. For example, setting 2000 on a new instance leaves 1024.
                If value >= 8 AndAlso value <= 1024 Then
                    _scrutineerCapacity = value
                End If
            End Set
        End Property
    End Class
End Namespace
