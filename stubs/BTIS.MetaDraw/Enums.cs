// Stand-in for the BTIS.MetaDraw constants (MetaDraw drawing control): the enumerations the code passes, by the numbers it passes.
using System;

namespace BTIS.MetaDraw
{
    /// <summary>Object kinds; the numbers are those of DesignEntity.DesignType plus pictures.</summary>
    public enum ObjectTypes
    {
        None = 0,
        Line = 1,
        Rectangle = 2,
        Ellipse = 3,
        Text = 10,
        Picture = 12,
    }

    /// <summary>An object's number; Current names the object that is current.</summary>
    public enum ObjHandle
    {
        None = 0,
        Current = 4,
    }

    /// <summary>Where ObjMove makes current.</summary>
    public enum ObjMove
    {
        First = 0,
        Last = 1,
        Next = 2,
        Previous = 3,
        FirstSelected = 10,
        NextSelected = 11,
    }

    [Flags]
    public enum ObjStatus
    {
        None = 0,
        Selected = 1,
        /// <summary>The user cannot select the object.</summary>
        Locked = 128,
    }

    public enum CoordType
    {
        Logical = 0,
        WINDOW_COORD = 1,
    }

    public enum ScaleUnits
    {
        Pixels = 0,
        Twips = 1,
    }

    /// <summary>Other than None, the zoom is set so the picture fits the control.</summary>
    public enum AutoScaleMode
    {
        None = 0,
        FitWidth = 1,
        FitAll = 2,
    }

    /// <summary>Transparent draws no background (a picture's BackColor is then its transparent colour).</summary>
    public enum BackStyle
    {
        Transparent = 0,
        Opaque = 1,
    }

    public enum FillStyle
    {
        Solid = 0,
        Transparent = 1,
    }

    public enum LineStyle
    {
        Solid = 0,
        Dash = 1,
        Dot = 2,
        DashDot = 3,
        DashDotDot = 4,
        Invisible = 5,
        InsideSolid = 6,
    }

    public enum TextHAlign
    {
        Left = 0,
        Center = 1,
        Right = 2,
    }

    public enum TextVAlign
    {
        TEXT_ALIGN_TOP_LEFT = 0,
        VerticalCenter = 1,
        BottomText = 2,
        Base = 3,
        MiddleAutoSize = 4,
    }

    public enum TextStyle
    {
        Normal = 0,
        AutoSize = 1,
    }

    /// <summary>Where LoadPicture puts the picture: the background, or the next picture object added.</summary>
    public enum PictureSource
    {
        Background = 0,
        NextObject = 1,
    }

    /// <summary>The file format of a picture (the stand-in reads what System.Drawing reads).</summary>
    public enum PictureType
    {
        Unknown = 0,
        Bitmap = 1,
        Wmf = 2,
        Emf = 4,
        Dxf = 13,
        Jpeg = 14,
        Gif = 15,
        Png = 20,
    }

    public enum EditMode
    {
        Selects = 0,
        Edit = 1,
        ModeMultiselect = 2,
    }

    [Flags]
    public enum EventMasks
    {
        None = 0,
    }

    public enum HitTestFlags
    {
        /// <summary>Topmost object first.</summary>
        DefaultFlags = 0,
        /// <summary>Objects in the order they were added.</summary>
        OBJECT_IDX_FORWARD = 1,
    }

    public enum MousePointer
    {
        mpDefault = 0,
        mpArrow = 1,
        mpCross = 2,
        mpIBeam = 3,
        mpHourglass = 11,
        mpHand = 99,
    }

    /// <summary>An operation the drawing control could not carry out.</summary>
    public class CMetaDrawException : Exception
    {
        public CMetaDrawException(string message) : base(message) { }
    }
}
