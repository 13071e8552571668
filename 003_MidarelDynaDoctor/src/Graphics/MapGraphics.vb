' Paints straight onto a PictureBox. The constructor makes sure the box has an Image bitmap and
' keeps one Graphics on it, and images and text are drawn through that Graphics. Background
' pictures are assigned separately as BackgroundImage, through DrawBackgroundImage or DrawUnit.
' DrawString first copies the matching patch of the background over the text area to erase the
' previous text, so a background must be set before any text is drawn. Dispose releases only the
' Graphics.
Imports VALRIVIA.Framework.Util

Namespace Graphics

Public Class MapGraphics
    Implements IDisposable

    Private _canvas As PictureBox

    Private _drawFont As Font = Windows.Forms.Control.DefaultFont

    Private _drawFontSize As SizeF = System.Drawing.SizeF.Empty


    Private _foreColor As Color


    Private _graphics As System.Drawing.Graphics

    Public Property DrawFont As Font
        Set(value As Font)
            _drawFont = value
        End Set
        Get
            Return _drawFont
        End Get
    End Property

    Public Property DrawFontSize As SizeF
        Set(value As SizeF)
            _drawFontSize = value
        End Set
        Get
            Return _drawFontSize
        End Get
    End Property


    Public Sub New(ByVal canvas As PictureBox)
        _canvas = canvas
        ' The text colour is captured once here. Later changes to the control's ForeColor are not
        ' seen.
        _foreColor = _canvas.ForeColor

        If _canvas.Image Is Nothing Then
            _canvas.Image = New Bitmap(_canvas.Width, _canvas.Height)
        End If

        ' The bitmap takes the control's size at construction, and resizing the control afterwards
        ' does not resize it.
        _graphics = System.Drawing.Graphics.FromImage(_canvas.Image)
    End Sub

    ''' <summary>
    ''' 绘制背景图片
    ''' </summary>
    Public Sub DrawBackgroundImage(ByVal path As String)
        ' A Static local in an instance method keeps one value per instance. It records the last
        ' path loaded successfully, so repeating a path skips the reload.
        Static lastPath As String = String.Empty
        Dim file As IO.FileInfo

        If Not String.Equals(path, lastPath) Then

            file = New IO.FileInfo(path)

            '占用较多内存（MB）
            Try
                ' Converts the file's byte length to whole megabytes, rounded to the nearest. For
                ' example, 3,500,000 bytes gives 3. Files under half a megabyte give 0 and skip
                ' the memory check.
                Dim requiredMegabytes As Integer = Convert.ToInt32(file.Length / 1024 / 1024)
                If requiredMegabytes > 0 Then
                    '测试是否有足够的内存
                    Using New Runtime.MemoryFailPoint(requiredMegabytes)
                        ' MemoryFailPoint detects whether enough memory is
                        ' available before starting a sensitive operation.
                    End Using
                End If

                ' The file is read into memory and copied into a new Bitmap, so the file is not
                ' held open and the image does not depend on the disposed stream.
                Using ms As New IO.MemoryStream(IO.File.ReadAllBytes(path))
                    Dim newImage As Image
                    Using loaded As Image = Image.FromStream(ms)
                        newImage = New Bitmap(loaded)
                    End Using

                    '释放内存
                    If _canvas.BackgroundImage IsNot Nothing Then
                        _canvas.BackgroundImage.Dispose()
                    End If

                    _canvas.BackgroundImage = newImage

                    ' If MemoryFailPoint throws, lastPath stays unchanged and the old background
                    ' is kept, so the next call tries the same path again.
                    lastPath = path
                End Using

            Catch ime As InsufficientMemoryException
            End Try
        End If
    End Sub

    Public Sub DrawImage(ByVal name As String, ByVal bounds As Rectangle, ByVal path As String)
        If Not IO.File.Exists(path) Then Return

        Using ms As New IO.MemoryStream(IO.File.ReadAllBytes(path))
            Using bmp As New Bitmap(ms)
                ' The image is drawn at its own pixel size at the bounds' top-left corner. The
                ' bounds' width and height do not scale it.
                _graphics.DrawImage(bmp, bounds.X, bounds.Y)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' 绘制指定key的文本
    ''' </summary>
    Public Sub DrawString(ByVal indication As Entity.IndicationItem, ByVal value As String)
        DrawString(indication.Name, indication.Point, indication.Color, value)
    End Sub

    Private Sub DrawString(ByVal name As String, ByVal location As Point, ByVal htmlColor As String, ByVal value As String)
        Dim textSize As Size = TextRenderer.MeasureText(value, _drawFont)

        Dim fc As Color = _foreColor
        If Not String.IsNullOrEmpty(htmlColor) Then
            fc = ColorTranslator.FromHtml(htmlColor)
        End If

        ' Centres the text vertically on location.Y and rounds down. For example, Y 100 with
        ' height 15 gives 92.5, which becomes 92.
        Dim y As Integer = Convert.ToInt32(NumberUtils.RoundDown(location.Y - textSize.Height / 2, 0))

        Dim bounds As New Rectangle(location.X, y, textSize.Width, textSize.Height)

        ' Copies the background area under the text onto the image before drawing the string, so
        ' the new text does not overlay earlier text. This needs BackgroundImage to be set.
        _graphics.DrawImage(_canvas.BackgroundImage, location.X, y, bounds, GraphicsUnit.Pixel)
        Using brush As New SolidBrush(fc)
            _graphics.DrawString(value, _drawFont, brush, location.X, y)
        End Using
    End Sub

    ''' <summary>
    ''' 根据指定的图片类型在指定的坐标处绘制设备图标
    ''' </summary>
    Public Sub DrawUnit(ByVal images As Entity.ImageCollection, ByVal imageType As String)

        '遍历所有的图片数据
        For Each itemImage As Entity.ImageEntity In images
            '如果是背景图片
            If itemImage.Type = imageType Then
                ' Paths are resolved against the application folder, not a configurable directory.
                DrawBackgroundImage(IO.Path.Combine(AppUtils.GetAppPath, itemImage.Path))
            End If
        Next
    End Sub

    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                If _graphics IsNot Nothing Then
                    _graphics.Dispose()
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ''' <summary>
    ''' Makes repeated Dispose calls harmless.
    ''' </summary>
    Private disposedValue As Boolean = False        ' 检测冗余的调用
    ' 此代码添加的目的是正确实现可处置模式。
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' 请不要更改此代码。将清理代码放入上面的 Dispose(ByVal disposing As Boolean) 中。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
End Namespace
