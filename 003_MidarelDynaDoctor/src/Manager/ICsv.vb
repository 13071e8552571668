Imports FrameBuffer = Midarel.DynaDoctor.Entity.Buffer.FrameBuffer

Namespace Manager
    '''<summary>保存するCSVの種類を表します。</summary>
    Public Enum CsvType
        '''<summary>通常のCSVを表します。</summary>
        Normal = 0
        '''<summary>スケール係数・物理値に変換されていないCSVを表します。</summary>
        Raw = 1
    End Enum
    '''<summary>CSVを表します。</summary>
    '''<remarks>負荷計測全体ではなく、セッションごとに処理を行うため、
    '''インターフェースにはRange等のセッションを一意に識別する情報は含めない。</remarks>
    Public Interface ICsvManager
        '''<summary>CSVを出力します。</summary>
        Sub Output(filePath As String, buffer() As FrameBuffer)
    End Interface

End Namespace
