// Stand-in for BTIS.MetaDraw.MetaDraw (MetaDraw drawing control): a plain WinForms control that holds lines, rectangles, ellipses, texts and pictures and draws them.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.IO;
using System.Windows.Forms;

namespace BTIS.MetaDraw
{
    /// <summary>A picture read from a file.</summary>
    public class MDPicture
    {
        public MDPicture(string fileName)
        {
            if (!File.Exists(fileName)) throw new CMetaDrawException("Picture file not found: " + fileName);
            // Read through a copy so the file is not kept open.
            using (var image = Image.FromFile(fileName))
            {
                Image = new Bitmap(image);
            }
            FileName = fileName;
        }

        public string FileName { get; private set; }
        public Image Image { get; private set; }
    }

    /// <summary>The named tags of an object; a tag never set reads as an empty string.</summary>
    public class ObjectTags
    {
        private readonly Dictionary<string, string> items = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        public string this[string name]
        {
            get
            {
                string v;
                return items.TryGetValue(name, out v) ? v : string.Empty;
            }
            set { items[name] = value; }
        }
    }

    /// <summary>One drawn object, or the settings new objects start with.</summary>
    internal class DrawObject
    {
        public int Handle;
        public ObjectTypes Type;
        public RectangleF Bounds;
        public Color LineColor = Color.Black;
        public Color FillColor = Color.White;
        public Color ForeColor = Color.Black;
        public Color BackColor = Color.White;
        public Color TextColor = Color.Black;
        public LineStyle LineStyle = LineStyle.Solid;
        public float LineWidth = 1;
        public FillStyle FillStyle = FillStyle.Transparent;
        public BackStyle BackStyle = BackStyle.Transparent;
        public string Text = string.Empty;
        public TextHAlign TextHAlign = TextHAlign.Left;
        public TextVAlign TextVAlign = TextVAlign.TEXT_ALIGN_TOP_LEFT;
        public TextStyle TextStyle = TextStyle.Normal;
        public string FontName = "Tahoma";
        public float FontSize = 9;
        public bool FontBold;
        public bool Visible = true;
        public ObjStatus Status;
        public ObjectTags Tags = new ObjectTags();
        public MDPicture Picture;
        public PictureType PictureType;
        public float Rotation;
        public PointF RotationCenter;

        public DrawObject CopyAs(int handle, ObjectTypes type)
        {
            var o = (DrawObject)MemberwiseClone();
            o.Handle = handle;
            o.Type = type;
            o.Tags = new ObjectTags();
            o.Status = ObjStatus.None;
            o.Rotation = 0;
            return o;
        }
    }

    /// <summary>
    /// The drawing control. Objects are added with AddObject and become current; the object
    /// properties (LineColor, Text, ObjVisible, ...) read and change the current object, or, with no
    /// current object, the settings the next object starts with. Logical coordinates are pixels at
    /// ZoomFactor 1.
    /// </summary>
    public class MetaDraw : Control, ISupportInitialize
    {
        /// <summary>Handles start above the special ObjHandle numbers.</summary>
        private const int FirstHandle = 1000;

        private readonly List<DrawObject> objects = new List<DrawObject>();
        private readonly DrawObject defaults = new DrawObject();
        private DrawObject current;
        private int nextHandle = FirstHandle;
        private Image background;
        private MDPicture nextPicture;
        private bool redraw = true;
        private float zoomFactor = 1;
        private AutoScaleMode autoScale;
        private MousePointer mousePointer;

        public MetaDraw()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
            OrigWidth = PicXSize = PicWidth = 384;
            OrigHeight = PicYSize = PicHeight = 384;
            PicBackColor = SystemColors.Window;
            PicBorderColor = SystemColors.Window;
            WarningForUnsupportedOperatingSystem = true;
        }

        public void BeginInit() { }

        public void EndInit() { }

        #region Control settings

        public float OrigWidth { get; set; }
        public float OrigHeight { get; set; }
        public float PicXSize { get; set; }
        public float PicYSize { get; set; }
        public int PicWidth { get; set; }
        public int PicHeight { get; set; }
        public Color PicBackColor { get; set; }
        public Color PicBorderColor { get; set; }
        public ScaleUnits ScaleUnits { get; set; }
        public EditMode EditMode { get; set; }
        public EventMasks EventMask { get; set; }
        public bool WarningForUnsupportedOperatingSystem { get; set; }

        private BorderStyle borderStyle = BorderStyle.None;

        public BorderStyle BorderStyle
        {
            get { return borderStyle; }
            set
            {
                borderStyle = value;
                Changed();
            }
        }

        public MousePointer MousePointer
        {
            get { return mousePointer; }
            set
            {
                mousePointer = value;
                switch (value)
                {
                    case MousePointer.mpCross: Cursor = Cursors.Cross; break;
                    case MousePointer.mpIBeam: Cursor = Cursors.IBeam; break;
                    case MousePointer.mpHourglass: Cursor = Cursors.WaitCursor; break;
                    case MousePointer.mpHand: Cursor = Cursors.Hand; break;
                    default: Cursor = Cursors.Default; break;
                }
            }
        }

        /// <summary>Pixels per logical unit.</summary>
        public float ZoomFactor
        {
            get { return zoomFactor; }
            set
            {
                if (value <= 0) throw new CMetaDrawException("The zoom factor must be positive.");
                zoomFactor = value;
                Changed();
            }
        }

        /// <summary>Setting a mode other than None sets ZoomFactor so the picture (OrigWidth x OrigHeight) fits the control.</summary>
        public AutoScaleMode AutoScale
        {
            get { return autoScale; }
            set
            {
                autoScale = value;
                if (value == AutoScaleMode.None || OrigWidth <= 0 || OrigHeight <= 0) return;
                float fx = ClientSize.Width / OrigWidth;
                float fy = ClientSize.Height / OrigHeight;
                float f = value == AutoScaleMode.FitWidth ? fx : Math.Min(fx, fy);
                if (f > 0) ZoomFactor = f;
            }
        }

        /// <summary>While false, changes are not drawn; setting it true draws them.</summary>
        public bool Redraw
        {
            get { return redraw; }
            set
            {
                redraw = value;
                Changed();
            }
        }

        #endregion

        #region Current object

        private DrawObject Cur
        {
            get { return current ?? defaults; }
        }

        private DrawObject Required
        {
            get
            {
                if (current == null) throw new CMetaDrawException("There is no current object.");
                return current;
            }
        }

        /// <summary>The current object's handle, 0 when there is none.</summary>
        public ObjHandle Current
        {
            get { return (ObjHandle)(current == null ? 0 : current.Handle); }
            set
            {
                if ((int)value == 0)
                {
                    current = null;
                    return;
                }
                var o = objects.Find(x => x.Handle == (int)value);
                if (o == null) throw new CMetaDrawException("No object has the handle " + (int)value + ".");
                current = o;
            }
        }

        public ObjectTypes ObjType
        {
            get { return current == null ? ObjectTypes.None : current.Type; }
        }

        public ObjectTags ObjTags
        {
            get { return Required.Tags; }
        }

        public bool ObjVisible
        {
            get { return Cur.Visible; }
            set { Cur.Visible = value; Changed(); }
        }

        public ObjStatus ObjStatus
        {
            get { return Cur.Status; }
            set { Cur.Status = value; Changed(); }
        }

        public MDPicture ObjPicture
        {
            get { return Cur.Picture; }
            set { Cur.Picture = value; Changed(); }
        }

        public PictureType PictureType
        {
            get { return Cur.PictureType; }
            set { Cur.PictureType = value; }
        }

        public int ObjLeft
        {
            get { return (int)Math.Round(Required.Bounds.Left); }
        }

        public int ObjTop
        {
            get { return (int)Math.Round(Required.Bounds.Top); }
        }

        public int ObjRight
        {
            get { return (int)Math.Round(Required.Bounds.Right); }
        }

        public int ObjBottom
        {
            get { return (int)Math.Round(Required.Bounds.Bottom); }
        }

        public Color LineColor
        {
            get { return Cur.LineColor; }
            set { Cur.LineColor = value; Changed(); }
        }

        public Color FillColor
        {
            get { return Cur.FillColor; }
            set { Cur.FillColor = value; Changed(); }
        }

        public Color TextColor
        {
            get { return Cur.TextColor; }
            set { Cur.TextColor = value; Changed(); }
        }

        /// <summary>The current object's fore colour (the control's own with no current object).</summary>
        public new Color ForeColor
        {
            get { return current == null ? base.ForeColor : current.ForeColor; }
            set
            {
                if (current == null) base.ForeColor = value; else current.ForeColor = value;
                Changed();
            }
        }

        /// <summary>The current object's back colour, a picture's transparent colour (the control's own with no current object).</summary>
        public new Color BackColor
        {
            get { return current == null ? base.BackColor : current.BackColor; }
            set
            {
                if (current == null) base.BackColor = value; else current.BackColor = value;
                Changed();
            }
        }

        /// <summary>The current object's text (the control's own with no current object).</summary>
        public override string Text
        {
            get { return current == null ? base.Text : current.Text; }
            set
            {
                if (current == null) base.Text = value; else current.Text = value ?? string.Empty;
                Changed();
            }
        }

        public LineStyle LineStyle
        {
            get { return Cur.LineStyle; }
            set { Cur.LineStyle = value; Changed(); }
        }

        public float LineWidth
        {
            get { return Cur.LineWidth; }
            set { Cur.LineWidth = value; Changed(); }
        }

        public FillStyle FillStyle
        {
            get { return Cur.FillStyle; }
            set { Cur.FillStyle = value; Changed(); }
        }

        public BackStyle BackStyle
        {
            get { return Cur.BackStyle; }
            set { Cur.BackStyle = value; Changed(); }
        }

        public TextHAlign TextHAlign
        {
            get { return Cur.TextHAlign; }
            set { Cur.TextHAlign = value; Changed(); }
        }

        public TextVAlign TextVAlign
        {
            get { return Cur.TextVAlign; }
            set { Cur.TextVAlign = value; Changed(); }
        }

        public TextStyle TextStyle
        {
            get { return Cur.TextStyle; }
            set { Cur.TextStyle = value; Changed(); }
        }

        public string FontName
        {
            get { return Cur.FontName; }
            set { Cur.FontName = value; Changed(); }
        }

        public float FontSize
        {
            get { return Cur.FontSize; }
            set { Cur.FontSize = value; Changed(); }
        }

        public bool FontBold
        {
            get { return Cur.FontBold; }
            set { Cur.FontBold = value; Changed(); }
        }

        #endregion

        #region Objects

        /// <summary>Adds an object with the current settings and makes it current.</summary>
        public ObjHandle AddObject(ObjectTypes type)
        {
            return AddObject(type, RectangleF.Empty);
        }

        public ObjHandle AddObject(ObjectTypes type, Rectangle bounds)
        {
            return AddObject(type, (RectangleF)bounds);
        }

        public ObjHandle AddObject(ObjectTypes type, RectangleF bounds)
        {
            var o = defaults.CopyAs(nextHandle++, type);
            o.Bounds = bounds;
            if (type == ObjectTypes.Picture)
            {
                o.Picture = nextPicture;
                nextPicture = null;
            }
            objects.Add(o);
            current = o;
            Changed();
            return (ObjHandle)o.Handle;
        }

        /// <summary>Removes the given object (ObjHandle.Current: the current one); no object is current afterwards.</summary>
        public void RemoveObject(ObjHandle handle)
        {
            var o = handle == ObjHandle.Current ? Required : objects.Find(x => x.Handle == (int)handle);
            if (o == null) throw new CMetaDrawException("No object has the handle " + (int)handle + ".");
            objects.Remove(o);
            current = null;
            Changed();
        }

        /// <summary>Removes every object and the background.</summary>
        public void Clear()
        {
            objects.Clear();
            current = null;
            background = null;
            nextPicture = null;
            Changed();
        }

        /// <summary>Makes another object current; with none there, no object is current.</summary>
        public void ObjMove(ObjMove move)
        {
            int i = current == null ? -1 : objects.IndexOf(current);
            DrawObject found = null;
            switch (move)
            {
                case BTIS.MetaDraw.ObjMove.First: found = objects.Count > 0 ? objects[0] : null; break;
                case BTIS.MetaDraw.ObjMove.Last: found = objects.Count > 0 ? objects[objects.Count - 1] : null; break;
                case BTIS.MetaDraw.ObjMove.Next: found = i + 1 < objects.Count ? objects[i + 1] : null; break;
                case BTIS.MetaDraw.ObjMove.Previous: found = i > 0 ? objects[i - 1] : null; break;
                case BTIS.MetaDraw.ObjMove.FirstSelected: found = objects.Find(IsSelected); break;
                case BTIS.MetaDraw.ObjMove.NextSelected:
                    for (int j = i + 1; j < objects.Count && found == null; j++) if (IsSelected(objects[j])) found = objects[j];
                    break;
            }
            current = found;
        }

        private static bool IsSelected(DrawObject o)
        {
            return (o.Status & ObjStatus.Selected) != 0;
        }

        public Rectangle ObjGetBounds(CoordType coordType)
        {
            var b = Required.Bounds;
            if (coordType == CoordType.WINDOW_COORD) b = new RectangleF(b.X * zoomFactor, b.Y * zoomFactor, b.Width * zoomFactor, b.Height * zoomFactor);
            return Rectangle.Round(b);
        }

        public void ObjSetBounds(Rectangle bounds, CoordType coordType)
        {
            RectangleF b = bounds;
            if (coordType == CoordType.WINDOW_COORD) b = new RectangleF(b.X / zoomFactor, b.Y / zoomFactor, b.Width / zoomFactor, b.Height / zoomFactor);
            var o = Required;
            if (o.Rotation != 0)
            {
                // The turn stays about the same point of the object.
                o.RotationCenter = new PointF(o.RotationCenter.X + b.X - o.Bounds.X, o.RotationCenter.Y + b.Y - o.Bounds.Y);
            }
            o.Bounds = b;
            Changed();
        }

        /// <summary>Turns the current object by angle degrees about (x, y), adding to its turn so far.</summary>
        public void RotateObjects(int x, int y, float angle, CoordType coordType)
        {
            var o = Required;
            o.RotationCenter = coordType == CoordType.WINDOW_COORD ? new PointF(x / zoomFactor, y / zoomFactor) : new PointF(x, y);
            o.Rotation = (o.Rotation + angle) % 360;
            Changed();
        }

        /// <summary>Counts the visible objects under a window point and makes the first of them current.</summary>
        public int ObjectsHitTest(int x, int y, HitTestFlags flags)
        {
            var p = new PointF(x / zoomFactor, y / zoomFactor);
            var hits = objects.FindAll(o => o.Visible && o.Bounds.Contains(p));
            if (hits.Count == 0) return 0;
            current = flags == HitTestFlags.OBJECT_IDX_FORWARD ? hits[0] : hits[hits.Count - 1];
            return hits.Count;
        }

        /// <summary>Loads a picture for the background or for the next picture object.</summary>
        public void LoadPicture(string fileName, PictureSource source)
        {
            var picture = new MDPicture(fileName);
            if (source == PictureSource.Background) background = picture.Image; else nextPicture = picture;
            Changed();
        }

        #endregion

        #region Drawing and mouse

        private void Changed()
        {
            if (redraw && IsHandleCreated && !InvokeRequired) Invalidate();
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            if (EditMode != EditMode.Selects && e.Button == MouseButtons.Left)
            {
                bool add = EditMode == EditMode.ModeMultiselect && (ModifierKeys & (Keys.Shift | Keys.Control)) != 0;
                if (!add) objects.ForEach(o => o.Status &= ~ObjStatus.Selected);
                if (ObjectsHitTest(e.X, e.Y, HitTestFlags.DefaultFlags) > 0 && (current.Status & ObjStatus.Locked) == 0)
                {
                    current.Status ^= ObjStatus.Selected;
                }
                Changed();
            }
            base.OnMouseDown(e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            var g = e.Graphics;
            g.Clear(base.BackColor);
            var state = g.Save();
            g.ScaleTransform(zoomFactor, zoomFactor);
            if (background != null) g.DrawImage(background, 0, 0, background.Width, background.Height);
            foreach (var o in objects)
            {
                if (!o.Visible) continue;
                var inner = g.Save();
                if (o.Rotation != 0)
                {
                    g.TranslateTransform(o.RotationCenter.X, o.RotationCenter.Y);
                    g.RotateTransform(o.Rotation);
                    g.TranslateTransform(-o.RotationCenter.X, -o.RotationCenter.Y);
                }
                DrawObject(g, o);
                if (IsSelected(o))
                {
                    using (var p = new Pen(Color.Blue) { DashStyle = DashStyle.Dot }) g.DrawRectangle(p, o.Bounds.X, o.Bounds.Y, o.Bounds.Width, o.Bounds.Height);
                }
                g.Restore(inner);
            }
            g.Restore(state);
            if (borderStyle != BorderStyle.None) ControlPaint.DrawBorder(g, ClientRectangle, Color.Gray, ButtonBorderStyle.Solid);
            base.OnPaint(e);
        }

        private static void DrawObject(System.Drawing.Graphics g, DrawObject o)
        {
            var b = o.Bounds;
            switch (o.Type)
            {
                case ObjectTypes.Line:
                    using (var p = LinePen(o)) if (p != null) g.DrawLine(p, b.Left, b.Top, b.Right, b.Bottom);
                    break;
                case ObjectTypes.Rectangle:
                    if (o.FillStyle == FillStyle.Solid && o.FillColor.A != 0) using (var br = new SolidBrush(o.FillColor)) g.FillRectangle(br, b);
                    using (var p = LinePen(o)) if (p != null) g.DrawRectangle(p, b.X, b.Y, b.Width, b.Height);
                    break;
                case ObjectTypes.Ellipse:
                    if (o.FillStyle == FillStyle.Solid && o.FillColor.A != 0) using (var br = new SolidBrush(o.FillColor)) g.FillEllipse(br, b);
                    using (var p = LinePen(o)) if (p != null) g.DrawEllipse(p, b);
                    break;
                case ObjectTypes.Text:
                    DrawText(g, o);
                    break;
                case ObjectTypes.Picture:
                    if (o.Picture == null) break;
                    var dest = b.Width > 0 && b.Height > 0 ? b : new RectangleF(b.Location, o.Picture.Image.Size);
                    using (var attributes = new ImageAttributes())
                    {
                        if (o.BackStyle == BackStyle.Transparent) attributes.SetColorKey(o.BackColor, o.BackColor);
                        var img = o.Picture.Image;
                        g.DrawImage(img, Rectangle.Round(dest), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, attributes);
                    }
                    break;
            }
        }

        private static void DrawText(System.Drawing.Graphics g, DrawObject o)
        {
            var b = o.Bounds;
            if (o.BackStyle == BackStyle.Opaque && o.BackColor.A != 0) using (var br = new SolidBrush(o.BackColor)) g.FillRectangle(br, b);
            if (o.FillStyle == FillStyle.Solid && o.FillColor.A != 0) using (var br = new SolidBrush(o.FillColor)) g.FillRectangle(br, b);
            var format = new StringFormat(StringFormatFlags.NoClip);
            format.Alignment = o.TextHAlign == TextHAlign.Center ? StringAlignment.Center : o.TextHAlign == TextHAlign.Right ? StringAlignment.Far : StringAlignment.Near;
            format.LineAlignment = o.TextVAlign == TextVAlign.VerticalCenter || o.TextVAlign == TextVAlign.MiddleAutoSize ? StringAlignment.Center
                : o.TextVAlign == TextVAlign.BottomText || o.TextVAlign == TextVAlign.Base ? StringAlignment.Far : StringAlignment.Near;
            using (var font = new Font(o.FontName, o.FontSize > 0 ? o.FontSize : 9, o.FontBold ? FontStyle.Bold : FontStyle.Regular))
            using (var br = new SolidBrush(o.TextColor))
            {
                g.DrawString(o.Text, font, br, b, format);
            }
            using (var p = LinePen(o)) if (p != null) g.DrawRectangle(p, b.X, b.Y, b.Width, b.Height);
        }

        /// <summary>The object's outline pen, null when it has none.</summary>
        private static Pen LinePen(DrawObject o)
        {
            if (o.LineStyle == LineStyle.Invisible || o.LineWidth <= 0 || o.LineColor.A == 0) return null;
            var p = new Pen(o.LineColor, o.LineWidth);
            switch (o.LineStyle)
            {
                case LineStyle.Dash: p.DashStyle = DashStyle.Dash; break;
                case LineStyle.Dot: p.DashStyle = DashStyle.Dot; break;
                case LineStyle.DashDot: p.DashStyle = DashStyle.DashDot; break;
                case LineStyle.DashDotDot: p.DashStyle = DashStyle.DashDotDot; break;
                case LineStyle.InsideSolid: p.Alignment = PenAlignment.Inset; break;
            }
            return p;
        }

        #endregion
    }
}
