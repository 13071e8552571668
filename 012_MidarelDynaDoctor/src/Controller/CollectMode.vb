' Defines two integer-backed data collection modes, EEPROM and product, numbered zero and one.
Namespace Controller
    ''' <summary>
    ''' 数据采集模式，需要生成不同模式的WorkJob.xml文件
    ''' </summary>
    Public Enum CollectMode
        Eeprom = 0
        Product = 1
    End Enum
End Namespace
