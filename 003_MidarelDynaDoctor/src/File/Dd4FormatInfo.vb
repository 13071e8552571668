' Gives the byte layout of the 8638-byte record kind: a 128-byte header, 5 outdoor units of 124
' bytes and 64 indoor units of 125 bytes, then ASCII time and date text. The sizes fit end to end:
' 5 × 124 + 64 × 125 = 8620, where the 8-character time starts, and 8620 + 8 = 8628, where the
' 10-character date starts and runs to 8638.
Imports Midarel.DynaDoctor.Common.Util

Namespace File

    ''' <summary>
    ''' フォーマット情報(128byte File)
    ''' ●仕様
    ''' 外機１、２、３、４、５
    ''' 1、2……64
    ''' データは統合された状態で入つていて、
    ''' データの書だしについては外機＋室内機を１レコードに格納しています。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class Dd4FormatInfo
        Inherits AbstractFormatInfo

        Public Sub New()
        End Sub

        Public Overrides ReadOnly Property HeaderLength As Integer
            Get
                Return 128
            End Get
        End Property

        Public Overrides ReadOnly Property RecordLength As Integer
            Get
                Return 8638
            End Get
        End Property

        Public Overrides ReadOnly Property OutdoorDataLength As Integer
            Get
                Return 124
            End Get
        End Property

        Public Overrides ReadOnly Property OutdoorUnitCount As Integer
            Get
                Return 5
            End Get
        End Property

        Public Overrides ReadOnly Property IndoorDataLength As Integer
            Get
                Return 125
            End Get
        End Property

        Public Overrides ReadOnly Property IndoorUnitCount As Integer
            Get
                Return 64
            End Get
        End Property

        Public Overrides ReadOnly Property UpperCommandIndex As Integer
            Get
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' Unpacked frames keep command bytes at columns 0 and 1 and unit data from column 2, so a
        ''' 125-byte indoor unit ends at column 126 of its 134-byte frame.
        ''' </summary>
        Public Overrides ReadOnly Property LowerCommandIndex As Integer
            Get
                Return 1
            End Get
        End Property

        Public Overrides ReadOnly Property YearStartIndex As Integer
            Get
                Return 8628
            End Get
        End Property

        Public Overrides ReadOnly Property HourStartIndex As Integer
            Get
                Return 8620
            End Get
        End Property

    End Class

End Namespace
