' Manages a diagram drawn on a UnitMetaDraw canvas, where images, text and figures are canvas
' objects that callers address by a string name. ObjectInfoSet maps each name to an ObjectInfo
' holding the canvas object number and, for images, the file path. Move looks a name up and makes
' that number the canvas Current object, and every change, move, rotate and remove method calls
' Move first and only then assigns canvas properties. Each Draw method adds and registers a new
' object when the name is unknown, and otherwise updates the existing object. AjustCanvas grows
' the design area so that every drawn bounds fits.
Imports VALRIVIA.Framework.Util

Namespace Graphics

''' <summary>
''' 绘图类
''' </summary>
Public Class DiagramGraphics
    Implements IGraphics

    ''' <summary>
    ''' Hosts every drawn object. An object is found again only through the number stored in
    ''' ObjectInfo.No, which is assigned to Current.
    ''' </summary>
    Private _canvas As UI.Forms.Control.UnitMetaDraw

    ''' <summary>
    ''' 背景色，绘图时将使用此颜色替换背景色属性中的默认背景色
    ''' </summary>
    Private _backColor As Color = Color.Transparent

    ''' <summary>
    ''' 前景色，绘图时将使用此颜色替换前景色 属性中的默认前景色
    ''' </summary>
    Private _foreColor As Color = Color.Black

    ''' <summary>
    ''' 绘制字体
    ''' </summary>
    Private _drawFont As Font = Windows.Forms.Control.DefaultFont

    ''' <summary>
    ''' 绘制字体大小
    ''' </summary>
    Private _drawFontSize As SizeF = System.Drawing.SizeF.Empty

    ''' <summary>
    ''' 透明色
    ''' </summary>
    Private _transparentKey As Color = Color.White

    ''' <summary>
    ''' 对象信息集合
    ''' </summary>
    Private _infoSet As ObjectInfoSet

    ''' <summary>
    ''' 图片所在目录
    ''' </summary>
    Private _imageDirectory As String = AppUtils.GetAppPath

    ''' <summary>
    ''' Passes the canvas's Busy flag through unchanged.
    ''' </summary>
    Public ReadOnly Property Busy As Boolean Implements IGraphics.Busy
        Get
            Return _canvas.Busy
        End Get
    End Property

    ''' <summary>
    ''' Reading this property has a side effect: it calls ObjMove with value 10 before testing
    ''' Current, so it can change the object that an earlier Move selected.
    ''' </summary>
    Private ReadOnly Property IsSelected As Boolean
        Get
            _canvas.ObjMove(CType(10, BTIS.MetaDraw.ObjMove))
            Return (CInt(_canvas.Current) > 0)
        End Get
    End Property

    ''' <summary>
    ''' 获取或设置透明色
    ''' </summary>
    Public Property TransparentKey As Color
        Set(value As Color)
            ' DrawImage reads this value at draw time and gives it to each image as BackColor, so
            ' a change affects only images drawn afterwards.
            _transparentKey = value
        End Set
        Get
            Return _transparentKey
        End Get
    End Property

    ''' <summary>
    ''' DrawUnit combines this folder with each image's relative path. Because Path.Combine is used,
    ''' a rooted image path replaces the folder entirely.
    ''' </summary>
    Public Property ImageDirectory As String
        Set(value As String)
            _imageDirectory = value
        End Set
        Get
            Return _imageDirectory
        End Get
    End Property

    ''' <summary>
    ''' The canvas is set to scale units 0 and zoom 1, with ZoomFactor copied into Zoom. The name
    ''' map starts empty, so objects already on the canvas cannot be found by name.
    ''' </summary>
    Public Sub New(ByVal canvas As UI.Forms.Control.UnitMetaDraw)
        _canvas = canvas

        _canvas.ScaleUnits = CType(0, BTIS.MetaDraw.ScaleUnits)
        _canvas.ZoomFactor = 1.0F
        _canvas.Zoom = _canvas.ZoomFactor

        _infoSet = New ObjectInfoSet
    End Sub

    ''' <summary>
    ''' Passes through to the canvas. Refresh brackets its own changes with the same pair inside
    ''' Try/Finally.
    ''' </summary>
    Public Sub BeginUpdate() Implements IGraphics.BeginUpdate
        _canvas.BeginUpdate()
    End Sub

    Public Sub EndUpdate() Implements IGraphics.EndUpdate
        _canvas.EndUpdate()
    End Sub

    ''' <summary>
    ''' 修改指定名称的图像的图片
    ''' </summary>
    Public Sub ChangeImage(ByVal name As String, ByVal bounds As Rectangle, ByVal path As String) Implements IGraphics.ChangeImage
        'Work Around
        RemoveObject(name)
        ' Removing the object first makes DrawImage take its add branch, which skips the same-path
        ' early return and applies the new bounds. The name is then registered again under the new
        ' object's number.
        DrawImage(name, bounds, path)
    End Sub

    ''' <summary>
    ''' 修改指定名称的对象的前景颜色
    ''' </summary>
    Public Sub ChangeObjectForeColor(ByVal name As String, ByVal color As Color) Implements IGraphics.ChangeObjectForeColor
        ' Names that are not registered are ignored silently. For a registered name, both
        ' ForeColor and TextColor are set so that text objects change colour too.
        If Move(name) Then
            _canvas.ForeColor = color
            _canvas.TextColor = color
        End If
    End Sub

    ''' <summary>
    ''' 修改指定名称的对象的背景颜色
    ''' </summary>
    Public Sub ChangeObjectBackColor(ByVal name As String, ByVal color As Color) Implements IGraphics.ChangeObjectBackColor
        If Move(name) Then
            _canvas.BackColor = color
        End If
    End Sub

    ''' <summary>
    ''' 修改指定名称的对象的填充颜色
    ''' </summary>
    Public Sub ChangeObjectFillColor(ByVal name As String, ByVal color As Color) Implements IGraphics.ChangeObjectFillColor
        If Move(name) Then
            _canvas.FillColor = color
        End If
    End Sub

    ''' <summary>
    ''' 修改指定名称的对象的线条颜色
    ''' </summary>
    Public Sub ChangeObjectLineColor(ByVal name As String, ByVal color As Color) Implements IGraphics.ChangeObjectLineColor
        If Move(name) Then
            _canvas.LineColor = color
        End If
    End Sub

    ''' <summary>
    ''' 修改指定名称的对象的可视性
    ''' </summary>
    Public Sub ChangeObjectVisible(ByVal name As String, ByVal visible As Boolean) Implements IGraphics.ChangeObjectVisible
        If Move(name) Then
            ' The visibility flag matters for text as well: DrawString updates a text object only
            ' while ObjVisible is true, so a hidden label keeps its old text until it is shown
            ' again.
            _canvas.ObjVisible = visible
        End If
    End Sub

    ''' <summary>
    ''' 清除所有绘制的对象
    ''' </summary>
    Public Sub Clear()
        ' The canvas and the name map are cleared together. If only one were cleared, Move would
        ' select numbers that no longer exist, or a Draw call would try to add a name twice.
        _canvas.Clear()

        '清除所有的绘制信息
        _infoSet.Clear()
    End Sub

    ''' <summary>
    ''' Maps Left, Center and Right to the values 0, 1 and 2. The TextHAlign overload of
    ''' GetTextRounds reverses this mapping. Any other input falls back to 0, the same as Left.
    ''' </summary>
    Private Function ConvertTextAlign(ByVal textAlign As HorizontalAlignment) As BTIS.MetaDraw.TextHAlign
        Select Case textAlign
            Case HorizontalAlignment.Left
                Return CType(0, BTIS.MetaDraw.TextHAlign)
            Case HorizontalAlignment.Right
                Return CType(2, BTIS.MetaDraw.TextHAlign)
            Case HorizontalAlignment.Center
                Return CType(1, BTIS.MetaDraw.TextHAlign)

            Case Else
                Return CType(0, BTIS.MetaDraw.TextHAlign)
        End Select
    End Function
    ''' <summary>
    ''' 绘制背景
    ''' </summary>
    Public Sub DrawBackground(ByVal imagePath As String)

        '设置背景图片
        _canvas.LoadPicture(imagePath, CType(0, BTIS.MetaDraw.PictureSource))
    End Sub

    ''' <summary>
    ''' Draws only the designs whose Group equals the given group and skips all the others.
    ''' </summary>
    Public Sub DrawDesign(ByVal designs As Entity.DesignCollection, ByVal group As String)
        '遍历所有的设计图元数据
        For Each itemDesign As Entity.DesignEntity In designs
            If itemDesign.Group = group Then
                DrawDesign(itemDesign)
            End If
        Next
    End Sub

    ''' <summary>
    ''' A text design is measured in its own font size and anchored at its rectangle's location,
    ''' with the x position shifted by alignment, so the rectangle's size is ignored for text. Every
    ''' other type goes to DrawFigure. Visibility is applied last because ChangeObjectVisible needs
    ''' the object to be registered already.
    ''' </summary>
    Public Sub DrawDesign(ByVal design As Entity.DesignEntity) Implements IGraphics.DrawDesign
        Select Case design.Type
            Case Entity.DesignEntity.DesignType.Text
                Dim drawFont As Font = GetDrawFont(design.FontSize)
                Dim textSize As Size = TextRenderer.MeasureText(design.Text, drawFont)
                Dim location As Point = design.Rectangle.Location
                Dim textRounds As Rectangle = GetTextRounds(location, textSize, design.TextAlign)

                DrawString(design.Key, textRounds, design.ForeColor, design.Text, design.TextAlign, drawFont)
                ' GetDrawFont returns the shared canvas font when the size is 0 or less. Only a
                ' font created for this call is disposed.
                If drawFont IsNot _canvas.Font Then drawFont.Dispose()
            Case Else
                DrawFigure(design.Key, design.Rectangle, design)
        End Select

        If design.Visible.HasValue Then
            ChangeObjectVisible(design.Key, design.Visible.Value)
        End If
    End Sub

    Public Sub DrawImage(ByVal bounds As Rectangle, ByVal path As String)
        ' The file name without its extension becomes the object name. For example, "a\pump.png"
        ' and "b\pump.bmp" both map to "pump" and so share one object.
        DrawImage(IO.Path.GetFileNameWithoutExtension(path), bounds, path)
    End Sub

    ''' <summary>
    ''' 绘制指定名称的图像
    ''' </summary>
    Public Sub DrawImage(ByVal name As String, ByVal bounds As Rectangle, ByVal path As String) Implements IGraphics.DrawImage
        ' For a known name with the same path, the method returns before the bounds are applied,
        ' so repositioning needs MoveObject. For a known name with a missing file, nothing
        ' changes. Otherwise a new picture and the bounds are assigned.
        If Move(name) Then
            If String.Equals(_infoSet(name).Path, path) Then
                Return
            End If
            If Not IO.File.Exists(path) Then
                Return
            End If

            _canvas.ObjPicture = New BTIS.MetaDraw.MDPicture(path)

            _canvas.ObjSetBounds(bounds, CType(0, BTIS.MetaDraw.CoordType))

            ' The number is read from Current again after the picture and bounds are assigned, and
            ' the stored number is updated if the two differ, so that later Move calls select the
            ' right object.
            If _infoSet(name).No <> CInt(_canvas.Current) Then
                _infoSet(name).No = CInt(_canvas.Current)
            End If
        Else
            ' A new object is created only when the file exists. No name is registered for a
            ' missing file, so a later call retries the add.
            If Not IO.File.Exists(path) Then
                Return
            End If

            ' The picture is loaded with source value 1 before an object of type 12 is added at
            ' the bounds. The new object's number is then recorded under the name.
            _canvas.LoadPicture(path, CType(1, BTIS.MetaDraw.PictureSource))

            '添加对象
            _canvas.AddObject(CType(12, BTIS.MetaDraw.ObjectTypes), bounds)

            _canvas.ObjTags("NAME") = name

            Dim info As New ObjectInfo
            info.Name = name
            info.No = CInt(_canvas.Current)

            _infoSet.Add(info)

        End If

        ' The path is stored on both branches. This is what the same-path check at the top
        ' compares against on the next call.
        _infoSet(name).Path = path

        AjustCanvas(bounds)

        '设置透明色
        _canvas.PictureType = GetPictureTypeByExtension(IO.Path.GetExtension(path))
        _canvas.BackStyle = CType(0, BTIS.MetaDraw.BackStyle)
        _canvas.BackColor = TransparentKey
    End Sub

    ''' <summary>
    ''' The comparison is case-insensitive because of ToUpperInvariant, and it expects the leading
    ''' dot that Path.GetExtension returns, so ".Png" matches. A missing or unlisted extension gives
    ''' 0.
    ''' </summary>
    Private Function GetPictureTypeByExtension(ByVal extension As String) As BTIS.MetaDraw.PictureType
        Select Case extension.ToUpperInvariant
            Case ".JPG", ".JPEG"
                Return CType(14, BTIS.MetaDraw.PictureType)

            Case ".BMP"
                Return CType(1, BTIS.MetaDraw.PictureType)

            Case ".PNG"
                Return CType(20, BTIS.MetaDraw.PictureType)

            Case ".GIF"
                Return CType(15, BTIS.MetaDraw.PictureType)

            Case ".DXF"
                Return CType(13, BTIS.MetaDraw.PictureType)

            Case ".WMF"
                Return CType(2, BTIS.MetaDraw.PictureType)

            Case ".EMF"
                Return CType(4, BTIS.MetaDraw.PictureType)

            Case Else
                Return CType(0, BTIS.MetaDraw.PictureType)
        End Select
    End Function

    ''' <summary>
    ''' Empty HTML colour strings fall back to _foreColor and _backColor. The design's foreground
    ''' becomes the line colour and its background becomes the fill colour.
    ''' </summary>
    Private Sub DrawFigure(ByVal name As String, ByVal bounds As Rectangle, ByVal design As Entity.DesignEntity)
        Dim fc As Color = _foreColor
        If Not String.IsNullOrEmpty(design.ForeColor) Then fc = ColorTranslator.FromHtml(design.ForeColor)

        Dim bc As Color = _backColor
        If Not String.IsNullOrEmpty(design.BackColor) Then bc = ColorTranslator.FromHtml(design.BackColor)

        If Not Move(name) Then
            ' The design's numeric Type is cast directly to the canvas object type.
            _canvas.AddObject(CType(design.Type, BTIS.MetaDraw.ObjectTypes))

            _canvas.ObjTags("NAME") = name
            Dim info As New ObjectInfo
            info.Name = name
            info.No = CInt(_canvas.Current)

            _infoSet.Add(info)

            ' Line style, line width and fill style are set only when the object is created. Later
            ' calls update only the bounds and the two colours.
            _canvas.LineStyle = CType(design.LineStyle, BTIS.MetaDraw.LineStyle)
            _canvas.LineWidth = design.LineSize
            _canvas.FillStyle = CType(0, BTIS.MetaDraw.FillStyle)
        End If

        _canvas.ObjSetBounds(bounds, CType(0, BTIS.MetaDraw.CoordType))

        _canvas.LineColor = fc
        _canvas.FillColor = bc
    End Sub


    ''' <summary>
    ''' 绘制指定key的文本
    ''' </summary>
    Public Sub DrawString(ByVal indication As Entity.IndicationItem, ByVal value As String)


        ' Works the same way as a text design, but is anchored at indication.Point and uses the
        ' value passed in as the text.
        Dim drawFont As Font = GetDrawFont(indication.FontSize)
        Dim textSize As Size = TextRenderer.MeasureText(value, drawFont)

        Dim textRounds As Rectangle = GetTextRounds(indication.Point, textSize, indication.TextAlign)
        DrawString(indication.Key, textRounds, indication.Color, value, indication.TextAlign, drawFont)
        If drawFont IsNot _canvas.Font Then drawFont.Dispose()
    End Sub

    Private Sub DrawString(ByVal name As String, ByVal bounds As Rectangle, _
                           ByVal htmlColor As String, ByVal value As String)
        Dim fc As Color = _foreColor
        If Not String.IsNullOrEmpty(htmlColor) Then
            fc = ColorTranslator.FromHtml(htmlColor)
        End If
        ' Uses the canvas font and left alignment.
        DrawString(name, bounds, fc, value, HorizontalAlignment.Left, _canvas.Font)
    End Sub

    Private Sub DrawString(ByVal name As String, ByVal bounds As Rectangle, _
                           ByVal htmlColor As String, ByVal value As String, _
                           ByVal textAlign As HorizontalAlignment, ByVal textFont As Font)
        ' An empty or null HTML colour keeps _foreColor. Otherwise ColorTranslator.FromHtml parses
        ' it, for example "#FF0000" gives red.
        Dim fc As Color = _foreColor
        If Not String.IsNullOrEmpty(htmlColor) Then
            fc = ColorTranslator.FromHtml(htmlColor)
        End If
        DrawString(name, bounds, fc, value, textAlign, textFont)
    End Sub

    Private Sub DrawString(ByVal name As String, ByVal bounds As Rectangle, _
                           ByVal foreColor As Color, ByVal value As String, _
                           ByVal textAlign As HorizontalAlignment, ByVal textFont As Font)
        ' Creates a text object of type 10, the same value that MoveObject checks to re-apply
        ' alignment. Alignment, font name and font size are fixed here at creation, so later calls
        ' cannot change them.
        If Not Move(name) Then
            _canvas.AddObject(CType(10, BTIS.MetaDraw.ObjectTypes))

            _canvas.ObjTags("NAME") = name
            Dim info As New ObjectInfo
            info.Name = name
            info.No = CInt(_canvas.Current)

            _infoSet.Add(info)

            _canvas.TextHAlign = ConvertTextAlign(textAlign)
            _canvas.TextVAlign = CType(0, BTIS.MetaDraw.TextVAlign)

            _canvas.LineStyle = CType(5, BTIS.MetaDraw.LineStyle)
            _canvas.LineWidth = 0.0F
            _canvas.FillStyle = CType(1, BTIS.MetaDraw.FillStyle)
            _canvas.BackStyle = CType(0, BTIS.MetaDraw.BackStyle)
            _canvas.FontName = textFont.Name
            _canvas.FontSize = textFont.Size
            _canvas.ObjStatus = CType(128, BTIS.MetaDraw.ObjStatus)
        End If

        ' Nothing happens unless the object is visible and the text differs. Redrawing "12.5" over
        ' "12.5" therefore leaves the bounds and colour untouched, so moving a label needs
        ' MoveObject.
        If _canvas.ObjVisible AndAlso Not String.Equals(_canvas.Text, value) Then
            _canvas.Text = value
            _canvas.ObjSetBounds(bounds, CType(0, BTIS.MetaDraw.CoordType))
            _canvas.TextColor = foreColor
            _canvas.BackColor = _backColor

            AjustCanvas(bounds)
        End If
    End Sub

    ''' <summary>
    ''' 根据指定的图片类型在指定的坐标处绘制设备图标
    ''' </summary>
    Public Sub DrawUnit(ByVal images As Entity.ImageCollection, ByVal imageType As String)

        '遍历所有的图片数据
        For Each itemImage As Entity.ImageEntity In images
            ' Only images whose Type equals imageType are drawn.
            If itemImage.Type = imageType Then
                DrawUnit(itemImage)
            End If
        Next
    End Sub

    Public Sub DrawUnit(ByVal image As Entity.ImageEntity)
        Dim path As String = IO.Path.Combine(_imageDirectory, image.Path)

        DrawImage(image.Key, image.Rectangle, path)

        ' Visibility is applied after DrawImage, so the name is registered by then. If the file is
        ' missing and the name is new, nothing is registered and the call is ignored.
        If image.Visible.HasValue Then
            ChangeObjectVisible(image.Key, image.Visible.Value)
        End If
    End Sub

    ''' <summary>
    ''' Reports only names registered by this instance's Draw methods.
    ''' </summary>
    Public Function Exists(ByVal name As String) As Boolean Implements IGraphics.Exists
        Return _infoSet.Exists(name)
    End Function

    Private Function GetTextRounds(ByVal x As Integer, ByVal y As Integer, _
                                   ByVal width As Integer, ByVal height As Integer, _
                                   ByVal metaDrawTextAlign As BTIS.MetaDraw.TextHAlign) As Rectangle
        Return GetTextRounds(New Point(x, y), New Size(width, height), metaDrawTextAlign)
    End Function
    ''' <summary>
    ''' 计算文本绘制矩形
    ''' </summary>
    Private Function GetTextRounds(ByVal baseLocation As Point, _
                                ByVal baseSize As Size, _
                                ByVal metaDrawTextAlign As BTIS.MetaDraw.TextHAlign) As Rectangle

        ' The variable starts at the enum default, Left, so any unlisted value is treated as
        ' left-aligned.
        Dim textAlign As HorizontalAlignment
        Select Case metaDrawTextAlign
            Case CType(1, BTIS.MetaDraw.TextHAlign)
                textAlign = HorizontalAlignment.Center
            Case CType(0, BTIS.MetaDraw.TextHAlign)
                textAlign = HorizontalAlignment.Left
            Case CType(2, BTIS.MetaDraw.TextHAlign)
                textAlign = HorizontalAlignment.Right
        End Select

        Return GetTextRounds(baseLocation, baseSize, textAlign)
    End Function

    Private Function GetTextRounds(ByVal x As Integer, ByVal y As Integer, _
                                  ByVal width As Integer, ByVal height As Integer, _
                                  ByVal textAlign As HorizontalAlignment) As Rectangle
        Return GetTextRounds(New Point(x, y), New Size(width, height), textAlign)
    End Function

    ''' <summary>
    ''' The anchor is the top edge of the text. Right alignment shifts x left by the full width, and
    ''' Center shifts it by half the width, rounded by Convert.ToInt32. For example, with x 100:
    ''' width 50 centred gives 75; width 25 gives 12.5, which rounds to 12, so x becomes 88; width
    ''' 50 right-aligned gives 50.
    ''' </summary>
    Private Function GetTextRounds(ByVal baseLocation As Point, _
                                   ByVal baseSize As Size, _
                                   ByVal textAlign As HorizontalAlignment) As Rectangle

        Select Case textAlign
            Case HorizontalAlignment.Right
                baseLocation.Offset(-baseSize.Width, 0)
            Case HorizontalAlignment.Center
                baseLocation.Offset(-Convert.ToInt32(baseSize.Width / 2), 0)
        End Select

        Return New Rectangle(baseLocation, baseSize)
    End Function

    ''' <summary>
    ''' A size of 0 or less returns the canvas's own font, which callers must not dispose. Any
    ''' positive size returns a new font with the canvas font's family, style and unit.
    ''' </summary>
    Private Function GetDrawFont(ByVal emSize As Single) As Font
        If emSize <= 0 Then
            Return _canvas.Font
        End If

        Return New Font(_canvas.Font.FontFamily, _
                        If(emSize <= 0, _canvas.Font.Size, emSize), _
                        _canvas.Font.Style, _canvas.Font.Unit)

    End Function

    ''' <summary>
    ''' 调整画布大小
    ''' </summary>
    Private Sub AjustCanvas(ByVal bounds As Rectangle)
        '当图像超出工作区时
        If _canvas.DesignHeight < bounds.Bottom Then _canvas.DesignHeight = bounds.Bottom
        ' The design area only ever grows. For example, a width of 800 with a bounds right edge of
        ' 850 becomes 850; nothing ever shrinks it.
        If _canvas.DesignWidth < bounds.Right Then _canvas.DesignWidth = bounds.Right
    End Sub

    ''' <summary>
    ''' 处理文本信息
    ''' </summary>
    Private Sub AjustText()
        ' Sets the current object's text to its longest carriage-return-separated line, resets
        ' TextStyle to 0 and then back to its original value, and finally restores the full text.
        Dim pos As Integer = CInt(_canvas.TextStyle)
        Dim str As String = _canvas.Text

        '处理文本
        Const separator As Char = ControlChars.Cr
        Dim value As String() = str.Split(New Char() {separator})

        '获取最长的一行
        Dim line As String = String.Empty
        For i As Integer = 0 To value.Length - 1
            If value(i).Length > line.Length Then line = value(i)
        Next

        '如果文本中不包含换行符
        If String.Equals(line, String.Empty) Then line = str

        _canvas.Text = line

        _canvas.TextStyle = CType(0, BTIS.MetaDraw.TextStyle)
        _canvas.TextStyle = CType(pos, BTIS.MetaDraw.TextStyle)

        _canvas.Text = str
    End Sub

    ''' <summary>
    ''' 刷新
    ''' </summary>
    Public Sub Refresh()
        Try
            _canvas.BeginUpdate()

            '设置默认单位为像素
            _canvas.ScaleUnits = CType(0, BTIS.MetaDraw.ScaleUnits)

            '初始化长宽
            _canvas.OrigWidth = _canvas.Width
            ' The original size and picture size are reset to the control's current pixel size.
            ' Finally guarantees EndUpdate even if an assignment throws.
            _canvas.OrigHeight = _canvas.Height

            _canvas.PicXSize = _canvas.OrigWidth
            _canvas.PicYSize = _canvas.OrigHeight
        Finally
            _canvas.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' 移除指定名称的文本
    ''' </summary>
    Public Sub RemoveString(ByVal indication As Entity.IndicationItem)
        RemoveObject(indication.Key)
    End Sub

    ''' <summary>
    ''' 移除指定名称的图像数据
    ''' </summary>
    Public Sub RemoveUnit(ByVal images As Entity.ImageCollection)
        '遍历所有的图片数据
        For Each itemImage As Entity.ImageEntity In images
            ' Each image is removed by its Key. Keys that are not registered are skipped.
            RemoveObject(itemImage.Key)
        Next
    End Sub

    ''' <summary>
    ''' 移除指定名称的设计数据
    ''' </summary>
    Public Sub RemoveDesign(ByVal designs As Entity.DesignCollection)
        '遍历所有的设计数据
        For Each itemDesign As Entity.DesignEntity In designs
            RemoveDesign(itemDesign)
        Next
    End Sub

    Public Sub RemoveDesign(ByVal design As Entity.DesignEntity)
        RemoveObject(design.Key)
    End Sub

    Private Sub RemoveObject(ByVal name As String)
        If Move(name) Then
            ' Removes the object that Move made current, then drops the name. Unknown names change
            ' nothing.
            _canvas.RemoveObject(CType(4, BTIS.MetaDraw.ObjHandle))
            _infoSet.Remove(name)
        End If
    End Sub

    Public Sub RotateObject(ByVal name As String, ByVal angle As Single) Implements IGraphics.RotateObject
        If Move(name) Then
            Dim bounds As Rectangle = _canvas.ObjGetBounds(CType(0, BTIS.MetaDraw.CoordType))

            ' Finds the centre of the object's bounds, rounded to a whole number by
            ' NumberUtils.RoundJis, so the object rotates about its own middle.
            Dim x As Double = NumberUtils.RoundJis(bounds.Left + bounds.Width / 2, 0)
            Dim y As Double = NumberUtils.RoundJis(bounds.Top + bounds.Height / 2, 0)

            _canvas.RotateObjects(Convert.ToInt32(x), Convert.ToInt32(y), angle, CType(0, BTIS.MetaDraw.CoordType))
        End If
    End Sub
    ''' <summary>
    ''' 将指定的key移动到当前对象
    ''' </summary>
    Private Function Move(ByVal name As String) As Boolean
        ' Returns False for an unknown name and leaves Current unchanged. Callers must check the
        ' result before assigning any canvas properties.
        If Not Exists(name) Then Return False

        Dim info As ObjectInfo = _infoSet(name)

        _canvas.Current = CType(info.No, BTIS.MetaDraw.ObjHandle)

        Return True
    End Function

    Public Sub MoveObject(ByVal name As String, ByVal x As Integer, ByVal y As Integer) Implements IGraphics.MoveObject
        If Move(name) Then
            Dim bounds As Rectangle
            ' x and y act as the anchor. Objects of type 10 are shifted by their stored alignment,
            ' so right-aligned text 40 wide moved to x 200 gets a left edge of 160. All other
            ' types put their top-left corner at (x, y). The current width and height are kept.
            Select Case _canvas.ObjType
                Case CType(10, BTIS.MetaDraw.ObjectTypes)
                    '计算文本区域
                    bounds = GetTextRounds(x, y, _canvas.ObjWidth, _canvas.ObjHeight, _canvas.TextHAlign)
                Case Else
                    bounds = New Rectangle(x, y, _canvas.ObjWidth, _canvas.ObjHeight)
            End Select

            _canvas.ObjSetBounds(bounds, CType(0, BTIS.MetaDraw.CoordType))

            If _infoSet(name).No <> CInt(_canvas.Current) Then
                _infoSet(name).No = CInt(_canvas.Current)
            End If
        End If
    End Sub
End Class

''' <summary>
''' Holds one drawn object's canvas number, name and image path. It sorts by number alone, but
''' equality needs all three fields to match. Name and Path start as empty strings and must stay
''' non-Nothing, because Equals and GetHashCode call methods on them.
''' </summary>
Friend Class ObjectInfo
    Inherits VALRIVIA.Framework.AbstractEntity
    Implements IComparable, IComparable(Of ObjectInfo), IEquatable(Of ObjectInfo)

    ''' <summary>
    ''' 序号
    ''' </summary>
    Private _no As Integer
    ''' <summary>
    ''' 名称
    ''' </summary>
    Private _name As String = String.Empty

    ''' <summary>
    ''' 文件
    ''' </summary>
    Private _path As String = String.Empty

    Public Property No As Integer
        Set(value As Integer)
            _no = value
        End Set
        Get
            Return _no
        End Get
    End Property

    Public Property Name As String
        Set(value As String)
            _name = value
        End Set
        Get
            Return _name
        End Get
    End Property


    Public Property Path As String
        Set(value As String)
            _path = value
        End Set
        Get
            Return _path
        End Get
    End Property

    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        ' Nothing fails this type test too, so a null argument raises ArgumentException here
        ' rather than ArgumentNullException.
        If Not TypeOf obj Is ObjectInfo Then
            Throw New ArgumentException("obj")
        End If

        Return CompareTo(CType(obj, ObjectInfo))
    End Function

    Public Function CompareTo(ByVal other As ObjectInfo) As Integer Implements IComparable(Of ObjectInfo).CompareTo
        If other Is Nothing Then
            Throw New ArgumentNullException("other")
        End If

        Return Me.No.CompareTo(other.No)
    End Function

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If TypeOf obj Is ObjectInfo Then
            Return Equals(CType(obj, ObjectInfo))
        End If

        Return False
    End Function

    Public Overloads Function Equals(ByVal other As ObjectInfo) As Boolean Implements IEquatable(Of ObjectInfo).Equals
        If other Is Nothing Then
            Return False
        End If

        ' Uses And instead of AndAlso, so all three comparisons always run.
        Return Me.No.Equals(other.No) And _
                Me.Name.Equals(other.Name) And _
                Me.Path.Equals(other.Path)
    End Function

    Public Overrides Function GetHashCode() As Integer
        Return Me.No.GetHashCode Xor Me.Name.GetHashCode Xor Me.Path.GetHashCode
    End Function

    Public Shared Operator =(ByVal x As ObjectInfo, ByVal y As ObjectInfo) As Boolean
        ' Two Nothing references compare equal, and Nothing compared with an instance is unequal.
        If Object.ReferenceEquals(x, Nothing) Then
            Return Object.ReferenceEquals(y, Nothing)
        End If
        Return x.Equals(y)
    End Operator

    Public Shared Operator <>(ByVal x As ObjectInfo, ByVal y As ObjectInfo) As Boolean
        Return Not (x = y)
    End Operator

End Class

''' <summary>
''' 对象信息集合
''' </summary>
Friend Class ObjectInfoSet
    ''' <summary>
    ''' Keyed by object name. Add throws on a duplicate name, which is why every Draw method adds
    ''' only after Move has failed. Item throws for an unknown name, so callers test Exists first.
    ''' </summary>
    Private _innerDictionary As New Generic.Dictionary(Of String, ObjectInfo)

    ''' <summary>
    ''' 添加
    ''' </summary>
    Public Sub Add(ByVal info As ObjectInfo)
        _innerDictionary.Add(info.Name, info)
    End Sub


    ''' <summary>
    ''' 移除信息
    ''' </summary>
    Public Sub Remove(ByVal name As String)
        ' Removing a name that is not present has no effect.
        _innerDictionary.Remove(name)
    End Sub

    ''' <summary>
    ''' 是否存在
    ''' </summary>
    Public Function Exists(ByVal name As String) As Boolean
        Return _innerDictionary.ContainsKey(name)
    End Function

    ''' <summary>
    ''' 获取指定名称的信息
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As ObjectInfo
        Get
            Return _innerDictionary(name)
        End Get
    End Property

    ''' <summary>
    ''' 清除所有数据
    ''' </summary>
    Public Sub Clear()
        _innerDictionary.Clear()
    End Sub
End Class
End Namespace
