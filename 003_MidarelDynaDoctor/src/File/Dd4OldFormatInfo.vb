Namespace File

    ''' <summary>
    ''' DD4旧格式文件格式信息
    ''' </summary>
    Public Class Dd4OldFormatInfo
        Inherits AbstractFormatInfo

#Region "构造"

        ''' <summary>
        ''' 初始化DD4旧格式文件格式信息
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region "外机数据开始偏移量"

        ''' <summary>
        ''' 文件头长度
        ''' </summary>
        Public Overrides ReadOnly Property HeaderLength As Integer
            Get
                ' 128 bytes matches the DD4 header fields HwsFileStream reads: four Int16 values,
                ' 100 comment bytes, two Int16 values, 4 refrigerant bytes and 12 reserve bytes.
                Return 128
            End Get
        End Property

#End Region

#Region "数据帧"

        ''' <summary>
        ''' 记录长度
        ''' </summary>
        Public Overrides ReadOnly Property RecordLength As Integer
            Get
                ' 5 × 124 outdoor bytes plus 64 × 41 indoor bytes fill bytes 0 to 3243. Time text
                ' at 3244 and date text at 3252 end the record at 3262.
                Return 3262
            End Get
        End Property

#End Region

#Region "外机"

        ''' <summary>
        ''' 外机数据段长度
        ''' </summary>
        Public Overrides ReadOnly Property OutdoorDataLength As Integer
            Get
                Return 124
            End Get
        End Property

        ''' <summary>
        ''' 外机数量
        ''' </summary>
        Public Overrides ReadOnly Property OutdoorUnitCount As Integer
            Get
                Return 5
            End Get
        End Property

#End Region

#Region "室内机"

        ''' <summary>
        ''' 室内机数据段长度
        ''' </summary>
        Public Overrides ReadOnly Property IndoorDataLength As Integer
            Get
                Return 41
            End Get
        End Property

        ''' <summary>
        ''' 室内机数量
        ''' </summary>
        Public Overrides ReadOnly Property IndoorUnitCount As Integer
            Get
                Return 64
            End Get
        End Property

#End Region

#Region "上位机"

        ''' <summary>
        ''' 上位机指令索引（0-based）
        ''' </summary>
        Public Overrides ReadOnly Property UpperCommandIndex As Integer
            Get
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' 下位机指令索引（0-based）
        ''' </summary>
        Public Overrides ReadOnly Property LowerCommandIndex As Integer
            Get
                Return 1
            End Get
        End Property

#End Region

#Region "起始时间"

        ''' <summary>
        ''' 起始年索引（从0开始）
        ''' </summary>
        Public Overrides ReadOnly Property YearStartIndex As Integer
            Get
                ' Eight bytes after HourStartIndex, the width of an "HH:mm:ss" time, giving the
                ' same time-then-date order HwsFileStream uses at offsets 620 and 628.
                Return 3252
            End Get
        End Property

        ''' <summary>
        ''' 起始时间索引
        ''' </summary>
        Public Overrides ReadOnly Property HourStartIndex As Integer
            Get
                ' 3244 equals OutdoorUnitCount × OutdoorDataLength + IndoorUnitCount ×
                ' IndoorDataLength, i.e. 5 × 124 + 64 × 41.
                Return 3244
            End Get
        End Property

#End Region

    End Class

End Namespace
