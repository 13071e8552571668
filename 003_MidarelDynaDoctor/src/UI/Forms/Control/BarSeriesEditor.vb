' Draws a cell as a horizontal bar on the cell's background colour, with the bar's length
' proportional to the cell's numeric value within the Minimum to Maximum range.
Imports System

Namespace UI.Forms.Control
    Public Class BarSeriesEditor
        Inherits GrapeCity.Win.ElTabelleSheet.Editors.GridEditor

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' The background is always painted, and the bar follows only if value is not Nothing and
        ''' parses as a Double. For example, with Minimum 0, Maximum 100, a value of 25 and a cell
        ''' 200 pixels wide, the scaled length is 25 / 100 * 200 = 50 pixels.
        ''' </summary>
        Public Overrides Sub Draw(ByVal g As Drawing.Graphics, _
                                  ByVal rectangle As Drawing.Rectangle, _
                                  ByVal backColor As Drawing.Color, _
                                  ByVal foreColor As Drawing.Color, _
                                  ByVal font As Drawing.Font, _
                                  ByVal textEffect As GrapeCity.Win.ElTabelleSheet.TextEffect, _
                                  ByVal alignHorizontal As GrapeCity.Win.ElTabelleSheet.AlignHorizontal, _
                                  ByVal alignVertical As GrapeCity.Win.ElTabelleSheet.AlignVertical, _
                                  ByVal enabled As Boolean, _
                                  ByVal printBlackWhite As Boolean, _
                                  ByVal value As Object)
            Using backBrush As New Drawing.SolidBrush(backColor)
                g.FillRectangle(backBrush, rectangle)
            End Using

            If value IsNot Nothing Then
                Dim dbv As Double = 0
                ' Text that does not parse, such as an empty string, leaves only the background.
                If Double.TryParse(value.ToString(), dbv) Then
                    dbv -= Me.Minimum
                    Dim ptp As Double = Me.Maximum - Me.Minimum

                    Dim cellv As Single = Convert.ToSingle(dbv / ptp * rectangle.Width)
                    ' Values at or below Minimum scale to zero or less and draw no bar.
                    If cellv > 0.0F Then
                        ' Left and top padding shift where the bar starts. Right padding is taken
                        ' off the scaled length, and top and bottom padding off the height.
                        Dim rectBar As New System.Drawing.Rectangle(rectangle.X + Me.Padding.Left, _
                                                                    rectangle.Y + Me.Padding.Top, _
                                                                    Convert.ToInt32(cellv - Me.Padding.Right), _
                                                                    rectangle.Height - Me.Padding.Top - Me.Padding.Bottom)
                        Using barBrush As New Drawing.SolidBrush(Me.FillColor)
                            g.FillRectangle(barBrush, rectBar)
                        End Using
                    End If
                End If
            End If
        End Sub

        Public Property FillColor As Drawing.Color = Drawing.SystemColors.Highlight
        Public Property Maximum As Integer = 100
        Public Property Minimum As Integer = 0
        ''' <summary>
        ''' The default padding leaves 2 pixels above and below the bar, so a cell 20 pixels high
        ''' gets a bar 16 pixels high.
        ''' </summary>
        Public Property Padding As New System.Windows.Forms.Padding(0, 2, 0, 2)
    End Class
End Namespace
