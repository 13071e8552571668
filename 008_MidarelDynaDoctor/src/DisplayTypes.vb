''' <summary>
''' DisplayTypes
''' </summary>
''' <remarks>
''' 全画面文字列表示処理種類
''' </remarks>
''' <history>
'''     2012/02/22 追加(C1は検討.ZedGraphで描画実施に伴いC1関連削除)
''' </history>
Public Enum DisplayTypes
    ''' <summary>
    ''' 冷媒サイクル測定値
    ''' </summary>
    ''' <remarks></remarks>
    RefrigerantCycle

    ''' <summary>
    ''' システムデータ一覧
    ''' </summary>
    ''' <remarks></remarks>
    SystemDataTable

    ''' <summary>
    ''' 室内運転状態
    ''' </summary>
    ''' <remarks></remarks>
    IndoorOperation

    ''' <summary>
    ''' 室外運転状態
    ''' </summary>
    ''' <remarks></remarks>
    OutdoorGraph

    ''' <summary>
    ''' 氷蓄熱運転状態
    ''' </summary>
    ''' <remarks></remarks>
    IceGraph

    ''' <summary>
    ''' 通信データ線図
    ''' </summary>
    ''' <remarks></remarks>
    DiagramCommunication

    ''' <summary>
    ''' 冷凍サイクル線図
    ''' </summary>
    ''' <remarks></remarks>
    DiagramCycle

    ''' <summary>
    ''' 取込画面の表示種類(上の表示種類の別名)
    ''' </summary>
    Graph = OutdoorGraph
    GraphList = IceGraph
    GraphSingle = OutdoorGraph
    Diagram = RefrigerantCycle
    Plot = SystemDataTable
    HeatMap = IndoorOperation
    WaveForm = DiagramCommunication
    Impulse = DiagramCycle
End Enum
