' Draws a grid cell as a horizontal scale. It fills the background, spaces DivideCount+1 tick
' marks evenly across the cell rising from its bottom edge, and writes a number above each inner
' tick. The numbers are Minimum plus multiples of ScaleInterval, which comes from Maximum, Minimum
' and DivideCount, so those three need setting before the cell is drawn.
Imports System.Drawing
Imports GrapeCity.Win.ElTabelleSheet
Imports GrapeCity.Win.ElTabelleSheet.Editors

Namespace UI.Forms.Control

    Public Class AxisEditor
        Inherits GridEditor

        ''' <summary>
        ''' The defaults give a 0 to 100 range, no divisions and 5-pixel ticks, so until DivideCount
        ''' is set only the background is drawn.
        ''' </summary>
        Public Sub New()
            Me.Maximum = 100
            Me.Minimum = 0
            Me.DivideCount = 0
            Me.ScaleSize = 5
        End Sub
#Region "プロパティ"
        Private _Maximum As Integer
        Private _Minimum As Integer
        Private _DivideCount As Integer
        Public Property Maximum As Integer
            Set(value As Integer)
                _Maximum = value
            End Set
            Get
                Return _Maximum
            End Get
        End Property
        Public Property Minimum As Integer
            Set(value As Integer)
                _Minimum = value
            End Set
            Get
                Return _Minimum
            End Get
        End Property
        Public Property DivideCount As Integer
            Set(value As Integer)
                _DivideCount = value
            End Set
            Get
                Return _DivideCount
            End Get
        End Property
        Public ReadOnly Property ScaleInterval As Integer
            Get
                ' With zero divisions this returns 0 instead of dividing by zero.
                If _DivideCount = 0 Then
                    Return 0
                End If
                ' The / operator gives a Double, which is passed to NumberUtils.RoundDown with 0
                ' digits. Maximum 100, Minimum 0 and DivideCount 4 pass 25, while DivideCount 3
                ' passes 33.33….
                Return VALRIVIA.Framework.Util.NumberUtils.RoundDown((_Maximum - _Minimum) / _DivideCount, 0)
            End Get
        End Property

        Private _ScaleSize As Integer
        Public Property ScaleSize As Integer
            Set(value As Integer)
                _ScaleSize = value
            End Set
            Get
                Return _ScaleSize
            End Get
        End Property
#End Region
        Public Overrides Sub Draw(g As Drawing.Graphics, rectangle As Rectangle, backColor As Color, foreColor As Color, font As Font, textEffect As TextEffect, alignHorizontal As AlignHorizontal, alignVertical As AlignVertical, enabled As Boolean, printBlackWhite As Boolean, value As Object)

            Using backBrush As New SolidBrush(backColor)
                g.FillRectangle(backBrush, rectangle)
            End Using
            ' With no divisions there are no tick positions to draw.
            If DivideCount = 0 Then
                Return
            End If
            Using forePen As New Pen(foreColor), foreBrush As New SolidBrush(foreColor)
                ' Runs DivideCount+1 times, so both edges get a tick; a negative DivideCount skips
                ' the loop entirely.
                For i As Integer = 0 To DivideCount
                    ' Width / DivideCount is a Double, so ticks are not snapped to whole pixels.
                    ' Width 200 with DivideCount 4 puts ticks 0, 50, 100, 150 and 200 pixels from
                    ' rectangle.X, the last one on the right edge.
                    Dim cx As Single = CSng(rectangle.Width / DivideCount * i) + rectangle.X
                    ' Each tick is ScaleSize pixels tall and ends at y = rectangle.Bottom.
                    g.DrawLine(forePen, cx, rectangle.Bottom - ScaleSize, cx, rectangle.Bottom)

                    ' The two end ticks stay unlabelled; only i from 1 to DivideCount-1 gets a
                    ' number.
                    If i > 0 AndAlso i < DivideCount Then
                        Using sformat As StringFormat = StringFormat.GenericTypographic
                            sformat.FormatFlags = sformat.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
                            ' With the 0–100 defaults and DivideCount 4, the labels read 25, 50
                            ' and 75. CStr formats the Single in the current culture.
                            Dim num As Single = Minimum + (Me.ScaleInterval * i)
                            Dim sz As SizeF = g.MeasureString(CStr(num), font, New PointF(0, 0), sformat)
                            Dim rec As New RectangleF
                            ' Centres the label horizontally on the tick and puts its bottom at
                            ' the tick's top, ScaleSize above rectangle.Bottom.
                            rec = New RectangleF(cx - sz.Width / 2, rectangle.Bottom - ScaleSize - sz.Height, sz.Width, sz.Height)
                            g.DrawString(CStr(num), font, foreBrush, rec, sformat)
                        End Using
                    End If
                Next
            End Using

        End Sub

    End Class

End Namespace
