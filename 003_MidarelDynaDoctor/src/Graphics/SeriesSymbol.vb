' Renders a small swatch bitmap for a TeeChart series. A FastLine series becomes a horizontal line
' across the middle, in its pen colour and width, inset by the margin at each end. An Area series
' becomes a rectangle filled with its area brush colour, starting at the margin. Any other series
' type returns a blank bitmap. The caller owns the returned Bitmap.
Imports Steema.TeeChart.Styles
Namespace Graphics
''' <summary>
''' 序列样式符
''' </summary>
Public Class SeriesSymbol

    Private Const DefaultImageSize As Integer = 16
    Private Const DefaultMargin As Integer = 2

    ''' <summary>
    ''' 创建一个序列符号位图
    ''' </summary>
    Public Function CreateBitmap(ByVal series As Series) As Bitmap
        Return CreateBitmap(series, DefaultImageSize, DefaultImageSize)
    End Function

    ''' <summary>
    ''' 根据指定的大小创建一个序列符号位图
    ''' </summary>
    Public Function CreateBitmap(ByVal series As Series, ByVal width As Integer, ByVal height As Integer) As Bitmap

        Dim result As New Bitmap(width, height)

        Using gdi As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(result)
            '如果是折线图
            If TypeOf series Is FastLine Then
                Dim line As FastLine = CType(series, FastLine)

                ' Finds the vertical middle with CInt rounding. For example, height 16 gives 8,
                ' and height 15 gives 7.5, which rounds to 8.
                Dim y As Integer = CInt(height / 2)
                Using linePen As New Pen(line.LinePen.Color, line.LinePen.Width)
                    gdi.DrawLine(linePen, DefaultMargin, y, width - DefaultMargin, y)
                End Using

                ' Returning inside Using still disposes the Graphics before the bitmap reaches the
                ' caller.
                Return result
            End If

            '如果是区域图
            If TypeOf series Is Area Then
                Dim areaSeries As Area = CType(series, Area)

                Using areaFill As New SolidBrush(areaSeries.AreaBrush.Color)
                    gdi.FillRectangle(areaFill, DefaultMargin, DefaultMargin, _
                                       width - DefaultMargin, height - DefaultMargin)
                End Using
            End If
        End Using

        Return result
    End Function

End Class
End Namespace
