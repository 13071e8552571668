' Gives the fixed byte layout of the 2606-byte record kind: a 128-byte header, 5 outdoor units of
' 124 bytes and 48 indoor units of 41 bytes, then ASCII time and date text. The sizes fit end to
' end: 5 × 124 + 48 × 41 = 2588, where the 8-character time starts, and 2588 + 8 = 2596, where the
' 10-character date starts and runs to 2606.
Namespace File

    ''' <summary>
    ''' 古いフォーマットのフォーマット情報(128byte File)
    ''' ●仕様
    ''' データは統合された状態で入つていて、
    ''' データの書だしについては外機＋室内機を１レコードに格納しています。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class Dd3FormatInfo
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
                Return 2606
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
                Return 41
            End Get
        End Property

        Public Overrides ReadOnly Property IndoorUnitCount As Integer
            Get
                Return 48
            End Get
        End Property

        ''' <summary>
        ''' These are byte positions of the two command bytes in each unpacked 134-byte frame;
        ''' Dd4FileStream places unit data from column LowerCommandIndex + 1 onward.
        ''' </summary>
        Public Overrides ReadOnly Property UpperCommandIndex As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides ReadOnly Property LowerCommandIndex As Integer
            Get
                Return 1
            End Get
        End Property

        Public Overrides ReadOnly Property YearStartIndex As Integer
            Get
                Return 2596
            End Get
        End Property

        Public Overrides ReadOnly Property HourStartIndex As Integer
            Get
                Return 2588
            End Get
        End Property

    End Class

End Namespace
