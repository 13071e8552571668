Imports System.Xml.Serialization

Namespace Entity
    ''' <summary>
    ''' 環境設定を表します
    ''' </summary>
    Public Class RecordEntity

        ''' <summary>
        ''' 現在のモード
        ''' </summary>
        Public Property OperatingMode As OperatingMode = OperatingMode.Record

        ''' <summary>
        ''' ファイル名
        ''' </summary>
        Public Property FileName As String = String.Empty

        ''' <summary>
        ''' ファイルタイプ
        ''' </summary>
        Public Property FileType As FileType = DynaDoctor.FileType.DD5

        ''' <summary>
        ''' ファイルバージョン
        ''' </summary>
        <XmlIgnore()>
        Public Property FileVersion As Int32

        ''' <summary>
        ''' システムタイプ
        ''' </summary>
        Public Property SystemType As SystemType = SystemType.None

        ''' <summary>
        ''' 前回のフォルダーを使用する
        ''' </summary>
        Public Property UsePreviousFolder As Boolean = False

        ''' <summary>
        ''' 前回のフォルダ
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property PreviousFolder As String
            Get
                ' GetDirectoryName rejects an empty path, so an unset FileName gives an empty
                ' folder.
                If String.IsNullOrEmpty(_FileName) Then
                    Return String.Empty
                End If

                ' For example, "C:\data\a.dd5" gives "C:\data".
                Return System.IO.Path.GetDirectoryName(_FileName)
            End Get
        End Property

        ''' <summary>
        ''' 自動保存するフォルダ
        ''' </summary>
        Public Property SaveFolder As String = String.Empty

        ''' <summary>
        ''' 保存間隔
        ''' </summary>
        Public Property Interval As Interval = DynaDoctor.Interval.OneSecond

        ''' <summary>
        ''' 保存周期
        ''' </summary>
        Public Property Cycle As Cycle = DynaDoctor.Cycle.OneHour

        ''' <summary>
        ''' フレーム数
        ''' </summary>
        Public Property FrameCount As Integer = 30


        ''' <summary>
        ''' 更新時間
        ''' </summary>
        Public Property UpdateTime As Date = Date.MinValue

        ''' <summary>
        ''' コメント(保存ダイアログで入力し、記録開始時にファイルヘッダーへ書き込む)
        ''' </summary>
        <XmlIgnore()>
        Public Property Comment As String = String.Empty

        ''' <summary>
        ''' 隠しモードを使用するかどうか
        ''' </summary>
        <XmlIgnore()>
        Public Property HiddenMode As Boolean = False

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="fileType">ファイルタイプ</param>
        ''' <param name="systemType">システムタイプ</param>
        ''' <param name="cycle">保存周期</param>
        Public Sub New(ByVal fileType As FileType, ByVal systemType As SystemType, ByVal cycle As Cycle)
            ' Only these three are set here; the other properties keep their initial values.
            ' Properties marked XmlIgnore are not written to or read from XML, so after loading
            ' they also hold these initial values.
            Me._FileType = fileType
            Me._SystemType = systemType
            Me._Cycle = cycle
        End Sub

    End Class
End Namespace
