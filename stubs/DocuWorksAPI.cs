// Stand-in for the DocuWorks API types (BelvoRo.DocuWorksAPI): the XDW_* initial-data and
// information classes and the enums the engine and the configuration program use. DocuWorks is a
// Windows document system that cannot run here; see DocuWorks.cs for the stand-in document.
using System;
using System.Globalization;

namespace BelvoRo
{
    /// <summary>A value with its display text: Value is the typed value, Ja the text (lengths in mm).
    /// Setting Ja to "" leaves the value as it was.</summary>
    public class PropertyValue<T>
    {
        private readonly string mJa;

        public PropertyValue() { }
        public PropertyValue(T value) { Value = value; }
        /// <summary>A read-only value whose text is not the value's own (a type's Japanese name).</summary>
        public PropertyValue(T value, string ja) { Value = value; mJa = ja; }

        public T Value { get; set; }

        public virtual string Ja
        {
            get { return mJa ?? DocuWorksAnnotation.Format(Value); }
            set { if (!string.IsNullOrEmpty(value)) Value = DocuWorksAnnotation.Parse<T>(value, GetType().Name); }
        }
    }

    /// <summary>A whole number that takes part in sums (Info.Pages + 1).</summary>
    public class PropertyInteger : PropertyValue<int>
    {
        public PropertyInteger(int value) : base(value) { }
        public static int operator +(PropertyInteger a, int b) { return a.Value + b; }
    }

    public static class DocuWorksAPI
    {
        public enum XDW_OPEN { ReadOnly = 0, ReadWrite = 1 }
        public enum XDW_AUTH { None = 0 }

        /// <summary>Annotation types; Textbox names the same kind as XDW_AID_TEXT.</summary>
        public enum XDW_AID
        {
            XDW_AID_TEXT = 1, Textbox = 1, XDW_AID_TITLE = 2, XDW_AID_STAMP = 3, XDW_AID_FUSEN = 4,
            XDW_AID_STRAIGHTLINE = 5, StraightLine = 5, XDW_AID_RECTANGLE = 6, Rectangle = 6,
            XDW_AID_ARC = 7, XDW_AID_LINK = 8, XDW_AID_OLE = 9, XDW_AID_BITMAP = 10, XDW_AID_POLYGON = 11,
            XDW_AID_CUSTOM = 12, XDW_AID_GROUP = 13, XDW_AID_MARKER = 14
        }

        /// <summary>Attribute names; only their names are used (as user-data keys).</summary>
        public enum XDW_ATN
        {
            XDW_ATN_TEXT, XDW_ATN_HEIGHT, XDW_ATN_WIDTH, XDW_ATN_HOR_POS, XDW_ATN_VER_POS, XDW_ATN_FONT_NAME,
            XDW_ATN_FONT_STYLE, XDW_ATN_FONT_SIZE, XDW_ATN_FORE_COLOR, XDW_ATN_BACK_COLOR, XDW_ATN_WORD_WRAP,
            XDW_ATN_TEXT_DIRECTION, XDW_ATN_TEXT_ORIENTATION, XDW_ATN_LINE_SPACE, XDW_ATN_TEXT_SPACING,
            XDW_ATN_TEXT_TOP_MARGIN, XDW_ATN_TEXT_LEFT_MARGIN, XDW_ATN_TEXT_BOTTOM_MARGIN,
            XDW_ATN_TEXT_RIGHT_MARGIN, XDW_ATN_TEXT_AUTO_RESIZE_HEIGHT
        }

        /// <summary>On/off attributes. An attribute that is on reads back as XDW_OTHER, the same value as XDW_TOGGLE_ON.</summary>
        public enum XDW_TOGGLE { XDW_TOGGLE_OFF = 0, XDW_TOGGLE_ON = 1, XDW_OTHER = 1 }

        /// <summary>Word wrap (off is 0); wrapping is by word, so XDW_WW_ON and XDW_WW_WORD are one value.</summary>
        public enum XDW_WW { XDW_WW_ON = 1, XDW_WW_WORD = 1 }

        /// <summary>Text orientation in degrees.</summary>
        public enum XDW_ATN_TEXT_ORIENTATION { Horizontal = 0, Vertical = 90 }

        /// <summary>The corner positions are measured from (基本点).</summary>
        public enum XDW_ORIGIN { LeftTop = 0, RightTop = 1, LeftBottom = 2, RightBottom = 3 }

        /// <summary>HTML colours, RGB.</summary>
        public enum XDW_COLOR_CODE_WEB
        {
            black = 0x000000, maroon = 0x800000, green = 0x008000, olive = 0x808000, navy = 0x000080,
            purple = 0x800080, teal = 0x008080, gray = 0x808080, silver = 0xC0C0C0, red = 0xFF0000,
            lime = 0x00FF00, yellow = 0xFFFF00, blue = 0x0000FF, fuchsia = 0xFF00FF, aqua = 0x00FFFF,
            white = 0xFFFFFF
        }

        /// <summary>The same HTML colours under the XDW_COLOR_ names, RGB.</summary>
        public enum XDW_COLOR_WEB
        {
            XDW_COLOR_BLACK = 0x000000, XDW_COLOR_MAROON = 0x800000, XDW_COLOR_GREEN = 0x008000,
            XDW_COLOR_OLIVE = 0x808000, XDW_COLOR_NAVY = 0x000080, XDW_COLOR_PURPLE = 0x800080,
            XDW_COLOR_TEAL = 0x008080, XDW_COLOR_GRAY = 0x808080, XDW_COLOR_SILVER = 0xC0C0C0,
            XDW_COLOR_RED = 0xFF0000, XDW_COLOR_LIME = 0x00FF00, XDW_COLOR_YELLOW = 0xFFFF00,
            XDW_COLOR_BLUE = 0x0000FF, XDW_COLOR_FUCHSIA = 0xFF00FF, XDW_COLOR_AQUA = 0x00FFFF,
            XDW_COLOR_WHITE = 0xFFFFFF
        }

        /// <summary>The colours the configuration program lists, RGB.</summary>
        public enum XDW_COLOR_JA
        {
            xdw_black = 0x000000, xdw_maroon = 0x800000, xdw_green = 0x008000, xdw_olive = 0x808000,
            xdw_navy = 0x000080, xdw_purple = 0x800080, xdw_teal = 0x008080, xdw_gray = 0x808080,
            xdw_silver = 0xC0C0C0, xdw_red = 0xFF0000, xdw_lime = 0x00FF00, xdw_yellow = 0xFFFF00,
            xdw_blue = 0x0000FF, xdw_fuchsia = 0xFF00FF, xdw_aqua = 0x00FFFF, xdw_white = 0xFFFFFF,
            XDW_COLOR_BLACK = 0x000000, XDW_COLOR_MAROON = 0x800000, XDW_COLOR_GREEN = 0x008000,
            XDW_COLOR_OLIVE = 0x808000, XDW_COLOR_NAVY = 0x000080, XDW_COLOR_PURPLE = 0x800080,
            XDW_COLOR_TEAL = 0x008080, XDW_COLOR_GRAY = 0x808080, XDW_COLOR_SILVER = 0xC0C0C0,
            XDW_COLOR_RED = 0xFF0000, XDW_COLOR_LIME = 0x00FF00, XDW_COLOR_YELLOW = 0xFFFF00,
            XDW_COLOR_BLUE = 0x0000FF, XDW_COLOR_FUCHSIA = 0xFF00FF, XDW_COLOR_AQUA = 0x00FFFF,
            XDW_COLOR_WHITE = 0xFFFFFF, XDW_COLOR_DARK_RED = 0x800000, XDW_COLOR_ORANGE = 0xFF8000,
            XDW_COLOR_DARK_BLUE = 0x000080, XDW_COLOR_VIOLET = 0x800080, XDW_COLOR_BLUE_GREEN = 0x008080,
            XDW_COLOR_DARK_GRAY = 0x808080, XDW_COLOR_LIGHT_GRAY = 0xC0C0C0
        }

        /// <summary>Text background colours, RGB; NULL (&H010101) means no background.</summary>
        public enum XDW_BACK_COLOR_JA
        {
            XDW_BACK_COLOR_NULL = 0x010101, XDW_BACK_COLOR_BLACK = 0x000000, XDW_BACK_COLOR_DARK_RED = 0x800000,
            XDW_BACK_COLOR_GREEN = 0x008000, XDW_BACK_COLOR_ORANGE = 0xFF8000, XDW_BACK_COLOR_DARK_BLUE = 0x000080,
            XDW_BACK_COLOR_VIOLET = 0x800080, XDW_BACK_COLOR_BLUE_GREEN = 0x008080, XDW_BACK_COLOR_DARK_GRAY = 0x808080,
            XDW_BACK_COLOR_LIGHT_GRAY = 0xC0C0C0, XDW_BACK_COLOR_RED = 0xFF0000, XDW_BACK_COLOR_LIME = 0x00FF00,
            XDW_BACK_COLOR_YELLOW = 0xFFFF00, XDW_BACK_COLOR_BLUE = 0x0000FF, XDW_BACK_COLOR_PURPLE = 0xFF00FF,
            XDW_BACK_COLOR_AQUA = 0x00FFFF, XDW_BACK_COLOR_WHITE = 0xFFFFFF
        }

        public enum BORDER_TYPE { BORDERTYPE_SOLID = 0, BORDERTYPE_DOT = 1, BORDERTYPE_LINE = 2, BORDERTYPE_DASHDOT = 3, BORDERTYPE_DOUBLELINE = 4 }
        public enum ARROWHEAD_TYPE { ARROWHEAD_NONE = 0, ARROWHEAD_START = 1, ARROWHEAD_END = 2, ARROWHEAD_STARTEND = 3 }
        public enum ARROWHEAD_STYLES_JA { ARROWHEAD_ARROW = 0, ARROWHEAD_EMPTY = 1, ARROWHEAD_FILLED = 2 }

        public class XDW_OPEN_MODE_EX
        {
            public XDW_OPEN_MODE_EX(XDW_OPEN option, XDW_AUTH authMode)
            {
                Option = new PropertyValue<XDW_OPEN>(option);
                AuthMode = new PropertyValue<XDW_AUTH>(authMode);
            }
            public PropertyValue<XDW_OPEN> Option { get; }
            public PropertyValue<XDW_AUTH> AuthMode { get; }
        }

        /// <summary>Position (mm from the chosen base point) shared by every initial data.</summary>
        public class XDW_AA_INITIAL_DATA
        {
            public PropertyValue<double> HorPos { get; } = new PropertyValue<double>();
            public PropertyValue<double> VerPos { get; } = new PropertyValue<double>();
        }

        public class XDW_AA_TEXT_INITIAL_DATA : XDW_AA_INITIAL_DATA { }

        public class XDW_AA_BITMAP_INITIAL_DATA : XDW_AA_INITIAL_DATA
        {
            public PropertyValue<string> ImagePath { get; } = new PropertyValue<string>("");
        }

        public class XDW_AA_RECT_INITIAL_DATA : XDW_AA_INITIAL_DATA
        {
            public PropertyValue<double> Width { get; } = new PropertyValue<double>();
            public PropertyValue<double> Height { get; } = new PropertyValue<double>();
        }

        public class XDW_AA_STRAIGHTLINE_INITIAL_DATA : XDW_AA_INITIAL_DATA
        {
            public PropertyValue<double> HorVec { get; } = new PropertyValue<double>();
            public PropertyValue<double> VerVec { get; } = new PropertyValue<double>();
        }

        public class XDW_DOCUMENT_INFO
        {
            public PropertyInteger Pages { get; internal set; }
            public PropertyValue<int> Version { get; internal set; }
            public PropertyValue<int> OriginalData { get; internal set; }
            public PropertyValue<int> DocType { get; internal set; }
            public PropertyValue<int> Permission { get; internal set; }
            public PropertyValue<int> ShowAnnotations { get; internal set; }
            public PropertyValue<int> Documents { get; internal set; }
            public PropertyValue<int> BinderColor { get; internal set; }
            public PropertyValue<int> BinderSize { get; internal set; }
        }

        public class XDW_PAGE_INFO_EX
        {
            public PropertyValue<double> Width { get; internal set; }
            public PropertyValue<double> Height { get; internal set; }
            public PropertyValue<int> PageType { get; internal set; }
            public PropertyValue<int> HorRes { get; internal set; }
            public PropertyValue<int> VerRes { get; internal set; }
            public PropertyValue<int> CompressType { get; internal set; }
            public PropertyValue<int> Annotations { get; internal set; }
            public PropertyValue<int> Degree { get; internal set; }
            public PropertyValue<double> OrgWidth { get; internal set; }
            public PropertyValue<double> OrgHeight { get; internal set; }
            public PropertyValue<int> OrgHorRes { get; internal set; }
            public PropertyValue<int> OrgVerRes { get; internal set; }
            public PropertyValue<int> ImageWidth { get; internal set; }
            public PropertyValue<int> ImageHeight { get; internal set; }
        }

        public class XDW_PAGE_COLOR_INFO
        {
            public PropertyValue<int> Color { get; internal set; }
            public PropertyValue<int> ImageDepth { get; internal set; }
        }
    }
}
