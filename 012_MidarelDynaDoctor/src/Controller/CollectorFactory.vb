' Chooses the concrete collector for a collection mode, passing the same UART controller and
' scrutineer to either one; only the product collector also receives the equipment information.
Namespace Controller

    ''' <summary>
    ''' 収機コントローラークラスの生成を管理するクラスです。
    ''' </summary>
    Public Module CollectorFactory

        ''' <summary>
        ''' 収集モードに対応する収機コントローラークラスを生成します。
        ''' </summary>
        ''' <returns>決定されたモードに応じた収機コントローラークラスが返却されます。</returns>
        ''' <param name="mode">収集モード</param>
        ''' <param name="controller">通信制御</param>
        ''' <param name="scrutineer">検査制御</param>
        ''' <param name="equipment">機器情報</param>
        Public Function Create(ByVal mode As CollectMode, ByVal controller As UartController, ByVal scrutineer As Measurement.AbstractScrutineer, ByVal equipment As Entity.ConnectableEquipmentEntity) As AbstractCollector
            ' Any CollectMode other than Eeprom or Product, including an undefined integer cast to
            ' the enum, ends in an ArgumentException naming the mode parameter, so a new mode
            ' needs its own case here.
            Select Case mode
                Case CollectMode.Eeprom
                    Return New EepromController(controller, scrutineer)
                Case CollectMode.Product
                    Return New ProductCollector(controller, scrutineer, equipment)
                Case Else
                    Throw New ArgumentException("対応していないモードが指定されました。", "mode")
            End Select
        End Function

    End Module

End Namespace
