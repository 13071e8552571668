' Renders coloured text into an off-screen bitmap that is laid out as a grid of character cells.
' The constructor creates the bitmap and a Graphics bound to it, then fills the bitmap with
' BackColor. Callers place strings by column and row with DrawString and read the picture through
' Image. Cell size comes from measuring "X" in DrawFont, so the grid follows whichever font is
' current when DrawString runs.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Windows.Forms

Namespace Graphics

    Public Class MonitorGraphics
        Implements IDisposable

        ''' <summary>
        ''' Shared by every instance and cloned from GenericTypographic, so the flag that DrawString
        ''' ORs in changes this copy and not the framework's shared object.
        ''' </summary>
        Private Shared _stringFormat As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)

        Private _bitmap As Bitmap
        Private _graphics As System.Drawing.Graphics

        Private _backColor As Color = Color.Black
        Private _foreColor As Color = Color.White

        Private _drawFont As Font = Control.DefaultFont
        Private _drawFontSize As SizeF = SizeF.Empty

        Public Property BackColor() As Color
            Get
                Return _backColor
            End Get
            Set(ByVal value As Color)
                _backColor = value
            End Set
        End Property

        Public Property ForeColor() As Color
            Get
                Return _foreColor
            End Get
            Set(ByVal value As Color)
                _foreColor = value
            End Set
        End Property

        Public Property DrawFont() As Font
            Get
                Return _drawFont
            End Get
            Set(ByVal value As Font)
                _drawFont = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the live bitmap reference, so text drawn after a caller takes it still shows in
        ''' the image that caller holds.
        ''' </summary>
        Public ReadOnly Property Image() As Image
            Get
                Return _bitmap
            End Get
        End Property

        Public Sub New(ByVal size As Drawing.Size)
            Me.New(size, Control.DefaultFont)
        End Sub

        ''' <summary>
        ''' Size is in pixels. BackColor cannot be set before the constructor runs, so the initial
        ''' fill is always black.
        ''' </summary>
        Public Sub New(ByVal size As Drawing.Size, ByVal font As Font)
            _bitmap = New Bitmap(size.Width, size.Height)
            _graphics = System.Drawing.Graphics.FromImage(_bitmap)
            _drawFont = font

            DrawBackGround()
        End Sub

        ''' <summary>
        ''' A BackColor change reaches the bitmap only when this runs again, and the repaint wipes
        ''' all text drawn so far.
        ''' </summary>
        Public Sub DrawBackGround()
            DrawBackGround(_backColor)
        End Sub

        Public Sub DrawBackGround(ByVal color As Color)
            Using brush As New SolidBrush(color)
                _graphics.FillRectangle(brush, New Rectangle(0, 0, _bitmap.Width, _bitmap.Height))
            End Using
        End Sub

        ''' <summary>
        ''' col and row count character cells, and color is a palette index. For example, if "X"
        ''' measures 7 by 13 pixels, then col 10 and row 2 draw at (70, 26).
        ''' </summary>
        Public Sub DrawString(col As Integer, row As Integer, color As Integer, value As String)
            ' Makes trailing blanks count in the measured width, so a string ending in spaces
            ' still clears the background under those spaces. ORing the flag again on later calls
            ' changes nothing.
            _stringFormat.FormatFlags = _stringFormat.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
            ' One cell is the width of "X", so strings line up with the columns only in a
            ' fixed-pitch font.
            Dim textSize As SizeF = _graphics.MeasureString("X", _drawFont, New PointF(0, 0), _stringFormat)

            Dim left As Single = col * textSize.Width
            Dim top As Single = row * textSize.Height

            ' Any index without a case, such as 7 or anything above 15, keeps ForeColor.
            Dim textColor As Drawing.Color = _foreColor
            Select Case color
                Case 0 : textColor = Drawing.Color.Black
                Case 1 : textColor = Drawing.Color.RoyalBlue
                Case 2 : textColor = Drawing.Color.Red
                Case 3 : textColor = Drawing.Color.Magenta
                Case 4 : textColor = Drawing.Color.Lime
                Case 5 : textColor = Drawing.Color.Aqua
                Case 6 : textColor = Drawing.Color.Yellow
                Case 8 : textColor = Drawing.Color.DarkOrange
                Case 9 : textColor = Drawing.Color.LawnGreen
                Case 10 : textColor = Drawing.Color.Gray
                Case 11 : textColor = Drawing.Color.MediumPurple
                Case 12 : textColor = Drawing.Color.PaleVioletRed
                Case 13 : textColor = Drawing.Color.Violet
                Case 14 : textColor = Drawing.Color.LightGreen
                Case 15 : textColor = Drawing.Color.SkyBlue
            End Select

            ' The cleared rectangle is as wide as the new string, so longer old text to its right
            ' stays visible.
            textSize = _graphics.MeasureString(value, _drawFont, New PointF(0, 0), _stringFormat)
            Using backBrush As New SolidBrush(_backColor)
                _graphics.FillRectangle(backBrush, left, top, textSize.Width, textSize.Height)
            End Using
            Using textBrush As New SolidBrush(textColor)
                _graphics.DrawString(value, _drawFont, textBrush, left, top, _stringFormat)
            End Using
        End Sub

        ''' <summary>
        ''' The Graphics is released before the bitmap it draws on.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If _graphics IsNot Nothing Then
                _graphics.Dispose()
            End If
            If _bitmap IsNot Nothing Then
                _bitmap.Dispose()
            End If
        End Sub
    End Class
End Namespace
