// Stand-in for the DocuWorks annotation object of the BelvoRo object model (DocuWorks cannot run
// here). An annotation is an <annotation type="..."> element of the stand-in document holding
// one <attribute name="...">value</attribute> per attribute that was set (see README, "stubs/").
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;
using static BelvoRo.DocuWorksAPI;

namespace BelvoRo
{
    /// <summary>One attribute of an annotation: Ja is its text (lengths in mm, sizes in points,
    /// colours as decimal RGB, toggles True/False), Value the typed value. Setting Ja to "" leaves it as it was.</summary>
    public class PropertyAttribute<T>
    {
        private readonly DocuWorksAnnotation mOwner;
        private readonly string mName;

        internal PropertyAttribute(DocuWorksAnnotation owner, string name) { mOwner = owner; mName = name; }

        public string Ja
        {
            get { return mOwner.GetJa(mName); }
            set { if (!string.IsNullOrEmpty(value)) mOwner.SetJa(mName, value); }
        }

        public T Value
        {
            get { return DocuWorksAnnotation.Parse<T>(mOwner.GetJa(mName), mName); }
            set { mOwner.SetJa(mName, DocuWorksAnnotation.Format(value)); }
        }
    }

    public class DocuWorksAnnotation
    {
        internal static readonly Dictionary<XDW_AID, string> TypeNames = new Dictionary<XDW_AID, string>
        {
            { XDW_AID.XDW_AID_TEXT, "テキスト" }, { XDW_AID.XDW_AID_TITLE, "タイトル" }, { XDW_AID.XDW_AID_STAMP, "日付印" },
            { XDW_AID.XDW_AID_FUSEN, "付箋" }, { XDW_AID.XDW_AID_STRAIGHTLINE, "直線" }, { XDW_AID.XDW_AID_RECTANGLE, "矩形" },
            { XDW_AID.XDW_AID_ARC, "楕円" }, { XDW_AID.XDW_AID_LINK, "リンク" }, { XDW_AID.XDW_AID_OLE, "OLE" },
            { XDW_AID.XDW_AID_BITMAP, "ビットマップ" }, { XDW_AID.XDW_AID_POLYGON, "多角形" }, { XDW_AID.XDW_AID_CUSTOM, "カスタム" },
            { XDW_AID.XDW_AID_GROUP, "グループ" }, { XDW_AID.XDW_AID_MARKER, "マーカー" },
        };

        internal static readonly Dictionary<XDW_ORIGIN, string> OriginNames = new Dictionary<XDW_ORIGIN, string>
        {
            { XDW_ORIGIN.LeftTop, "左上" }, { XDW_ORIGIN.RightTop, "右上" }, { XDW_ORIGIN.LeftBottom, "左下" }, { XDW_ORIGIN.RightBottom, "右下" },
        };

        private static readonly HashSet<string> Texts = new HashSet<string> { "Text", "FontName", "FontStyle", "Origin" };

        private static readonly HashSet<string> Toggles = new HashSet<string>
        {
            "FontStyleBold", "FontStyleItalic", "FontStyleStrikeOut", "FontStyleUnderline", "TextAutoResizeHeight",
            "FillStyle", "FillTransparent", "BorderStyle", "BorderTransparent", "WordWrap", "FitOnPage", "Hold",
        };

        /// <summary>What an attribute reads before it is set; the others read "" (0).</summary>
        private static readonly Dictionary<string, string> Defaults = new Dictionary<string, string>
        {
            { "FontName", "ＭＳ 明朝" }, { "FontSize", "10" }, { "FontCharSet", "128" }, { "ForeColor", "0" },
            { "BackColor", "65793" }, { "BorderStyle", "True" }, { "BorderColor", "0" }, { "BorderWidth", "1" },
            { "FillStyle", "False" }, { "FillColor", "16777215" }, { "Origin", "左上" },
        };

        private readonly DocuWorksPage mPage;
        private readonly XElement mElement;

        internal DocuWorksAnnotation(DocuWorksPage page, XElement element)
        {
            mPage = page;
            mElement = element;
            ParentOrigin = Anchor;
            Attributes = new DocuWorksAnnotationAttributes(this);
        }

        internal string TypeName { get { return (string)mElement.Attribute("type"); } }

        private XDW_AID Type { get { return TypeNames.FirstOrDefault(t => t.Value == TypeName).Key; } }

        private XDW_ORIGIN Anchor { get { return new PropertyOrigin(Raw("Origin")).Value; } }

        public AnnotationInfo Info
        {
            get
            {
                var size = Size;
                return new AnnotationInfo
                {
                    AnnotationType = new PropertyValue<XDW_AID>(Type, TypeName),
                    Width = new PropertyValue<double>(size.Width),
                    Height = new PropertyValue<double>(size.Height),
                    ChildAnnotations = new PropertyValue<int>(0),
                };
            }
        }

        public DocuWorksAnnotationAttributes Attributes { get; }

        /// <summary>The corner HorPosOrigin and VerPosOrigin are measured from; at first the corner it was added with.</summary>
        public XDW_ORIGIN ParentOrigin { get; set; }

        /// <summary>True moves the annotation inside the page where it sticks out.</summary>
        public bool FitOnPage
        {
            get { return Parse<bool>(GetJa("FitOnPage"), "FitOnPage"); }
            set
            {
                SetJa("FitOnPage", Format(value));
                if (!value) return;
                var size = Size;
                SetOffset(XDW_ORIGIN.LeftTop, true, Math.Max(0, Math.Min(Offset(XDW_ORIGIN.LeftTop, true), mPage.Width - size.Width)));
                SetOffset(XDW_ORIGIN.LeftTop, false, Math.Max(0, Math.Min(Offset(XDW_ORIGIN.LeftTop, false), mPage.Height - size.Height)));
            }
        }

        /// <summary>Deletes the annotation from its page.</summary>
        public void Remove()
        {
            mPage.Document.CheckWritable("DocuWorksAnnotation", "Remove");
            mElement.Remove();
        }

        private XElement Stored(string name)
        {
            return mElement.Elements("attribute").FirstOrDefault(e => (string)e.Attribute("name") == name);
        }

        /// <summary>The stored value of an attribute (or its default), without computing positions and sizes.</summary>
        private string Raw(string name)
        {
            var stored = Stored(name);
            if (stored != null) return stored.Value;
            string value;
            return Defaults.TryGetValue(name, out value) ? value : "";
        }

        private double Number(string name) { return Parse<double>(Raw(name), name); }

        /// <summary>Width and height in mm: a line's vectors, a text's extent (set explicitly when it wraps), else as set.</summary>
        internal System.Drawing.SizeF Size
        {
            get
            {
                if (Type == XDW_AID.XDW_AID_STRAIGHTLINE)
                    return new System.Drawing.SizeF((float)Math.Abs(Number("HorVec")), (float)Math.Abs(Number("VerVec")));
                if (Type == XDW_AID.XDW_AID_TEXT && !Parse<bool>(Raw("WordWrap"), "WordWrap"))
                {
                    // This stub estimates a non-wrapping text's extent by counting characters,
                    // each one font size (points × 25.4 / 72 mm) wide and tall, e.g. 10 pt "ABC"
                    // with no spacing or margins gives 3 × 3.53 = 10.58 mm across; DocuWorks lays
                    // the text out with the font's real glyph widths, so sizes and the positions
                    // derived from them can differ.
                    var mm = Number("FontSize") * 25.4 / 72;
                    var lines = (Stored("Text") == null ? "" : Stored("Text").Value).Split('\n');
                    var across = lines.Max(l => Math.Max(1, l.TrimEnd('\r').Length)) * mm * (1 + Number("TextSpacing") / 100);
                    var down = lines.Length * mm * Math.Max(1, Number("LineSpace"));
                    if (Number("TextDirection") == 1) { var swap = across; across = down; down = swap; }
                    return new System.Drawing.SizeF((float)Math.Round(across + Number("TextLeftMargin") + Number("TextRightMargin"), 2),
                        (float)Math.Round(down + Number("TextTopMargin") + Number("TextBottomMargin"), 2));
                }
                return new System.Drawing.SizeF((float)Number("Width"), (float)Number("Height"));
            }
        }

        private static bool IsLeft(XDW_ORIGIN o) { return o == XDW_ORIGIN.LeftTop || o == XDW_ORIGIN.LeftBottom; }
        private static bool IsTop(XDW_ORIGIN o) { return o == XDW_ORIGIN.LeftTop || o == XDW_ORIGIN.RightTop; }

        /// <summary>Distance in mm from the page edge of corner o to the annotation's matching edge.</summary>
        internal double Offset(XDW_ORIGIN o, bool horizontal)
        {
            var size = Size;
            var extent = horizontal ? mPage.Width - size.Width : mPage.Height - size.Height;
            var stored = Number(horizontal ? "X" : "Y");
            var fromLeftTop = (horizontal ? IsLeft(Anchor) : IsTop(Anchor)) ? stored : extent - stored;
            return Math.Round((horizontal ? IsLeft(o) : IsTop(o)) ? fromLeftTop : extent - fromLeftTop, 2);
        }

        private void SetOffset(XDW_ORIGIN o, bool horizontal, double value)
        {
            var size = Size;
            var extent = horizontal ? mPage.Width - size.Width : mPage.Height - size.Height;
            var fromLeftTop = (horizontal ? IsLeft(o) : IsTop(o)) ? value : extent - value;
            Store(horizontal ? "X" : "Y", Format((horizontal ? IsLeft(Anchor) : IsTop(Anchor)) ? fromLeftTop : extent - fromLeftTop));
        }

        internal string GetJa(string name)
        {
            switch (name)
            {
                case "HorPos": return Format(Offset(XDW_ORIGIN.LeftTop, true));
                case "VerPos": return Format(Offset(XDW_ORIGIN.LeftTop, false));
                case "HorPosOrigin": return Format(Offset(ParentOrigin, true));
                case "VerPosOrigin": return Format(Offset(ParentOrigin, false));
                case "Width": return Format((double)Size.Width);
                case "Height": return Format((double)Size.Height);
            }
            return Raw(name);
        }

        internal void SetJa(string name, string value)
        {
            mPage.Document.CheckWritable("DocuWorksAnnotation", "Attributes." + name);
            switch (name)
            {
                case "HorPos": SetOffset(XDW_ORIGIN.LeftTop, true, Parse<double>(value, name)); return;
                case "VerPos": SetOffset(XDW_ORIGIN.LeftTop, false, Parse<double>(value, name)); return;
                case "HorPosOrigin": SetOffset(ParentOrigin, true, Parse<double>(value, name)); return;
                case "VerPosOrigin": SetOffset(ParentOrigin, false, Parse<double>(value, name)); return;
            }
            if (Texts.Contains(name)) { Store(name, value); return; }
            if (Toggles.Contains(name)) { Store(name, Format(Parse<bool>(value, name))); return; }
            // X and Y are kept from the corner the annotation was added with, so that corner stays where it is when the size changes.
            Store(name, Format(Parse<double>(value, name)));
        }

        private void Store(string name, string value)
        {
            var stored = Stored(name);
            if (stored == null) mElement.Add(new XElement("attribute", new XAttribute("name", name), value));
            else stored.Value = value;
        }

        /// <summary>The text form of a value: numbers in the invariant culture (2 decimals), enums as their number.</summary>
        internal static string Format(object value)
        {
            if (value is double) return Math.Round((double)value, 2).ToString(CultureInfo.InvariantCulture);
            if (value is Enum) return Convert.ToInt32(value).ToString(CultureInfo.InvariantCulture);
            return Convert.ToString(value, CultureInfo.InvariantCulture);
        }

        /// <summary>Reads a value from its text form ("" is 0 / False / ""); bad text throws DocuWorksException.</summary>
        internal static T Parse<T>(string text, string name)
        {
            var type = typeof(T);
            if (type == typeof(string)) return (T)(object)text;
            bool flag;
            double number = 0;
            if (bool.TryParse(text, out flag)) number = flag ? 1 : 0;
            else if (type.IsEnum && Enum.GetNames(type).Contains(text)) return (T)Enum.Parse(type, text);
            else if (text != "" && !double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, out number))
                throw new DocuWorksException("値が正しくありません。" + name + " [" + text + "]", "XDW_ERROR_INVALID_ARG", "DocuWorksAnnotation", name);
            if (type == typeof(bool)) return (T)(object)(number != 0);
            if (type == typeof(double)) return (T)(object)number;
            if (type.IsEnum)
            {
                if (typeof(T) == typeof(XDW_TOGGLE) || typeof(T) == typeof(XDW_WW)) number = number != 0 ? 1 : 0;
                return (T)Enum.ToObject(type, (int)Math.Round(number));
            }
            return (T)Convert.ChangeType(Math.Round(number), type, CultureInfo.InvariantCulture);
        }

        public class AnnotationInfo
        {
            public PropertyValue<XDW_AID> AnnotationType { get; internal set; }
            public PropertyValue<double> Width { get; internal set; }
            public PropertyValue<double> Height { get; internal set; }
            public PropertyValue<int> ChildAnnotations { get; internal set; }
        }

        /// <summary>A base point: 左上, 右上, 左下 or 右下 (or the XDW_ORIGIN names); "" is 左上.</summary>
        public class PropertyOrigin
        {
            public PropertyOrigin(string basePoint)
            {
                XDW_ORIGIN origin;
                if (string.IsNullOrEmpty(basePoint)) Value = XDW_ORIGIN.LeftTop;
                else if (OriginNames.ContainsValue(basePoint)) Value = OriginNames.First(o => o.Value == basePoint).Key;
                else if (Enum.TryParse(basePoint, out origin) && Enum.IsDefined(typeof(XDW_ORIGIN), origin)) Value = origin;
                else throw new DocuWorksException("基本点が正しくありません。指定された値 [" + basePoint + "]", "XDW_ERROR_INVALID_ARG", "PropertyOrigin", "New");
            }

            public XDW_ORIGIN Value { get; }
        }
    }

    /// <summary>The attributes of an annotation that the code sets or reads.</summary>
    public class DocuWorksAnnotationAttributes
    {
        private readonly DocuWorksAnnotation a;

        internal DocuWorksAnnotationAttributes(DocuWorksAnnotation annotation) { a = annotation; }

        public PropertyAttribute<string> Text { get { return new PropertyAttribute<string>(a, "Text"); } }
        public PropertyAttribute<double> Width { get { return new PropertyAttribute<double>(a, "Width"); } }
        public PropertyAttribute<double> Height { get { return new PropertyAttribute<double>(a, "Height"); } }
        public PropertyAttribute<double> HorPos { get { return new PropertyAttribute<double>(a, "HorPos"); } }
        public PropertyAttribute<double> VerPos { get { return new PropertyAttribute<double>(a, "VerPos"); } }
        public PropertyAttribute<double> HorPosOrigin { get { return new PropertyAttribute<double>(a, "HorPosOrigin"); } }
        public PropertyAttribute<double> VerPosOrigin { get { return new PropertyAttribute<double>(a, "VerPosOrigin"); } }
        public PropertyAttribute<double> HorVec { get { return new PropertyAttribute<double>(a, "HorVec"); } }
        public PropertyAttribute<double> VerVec { get { return new PropertyAttribute<double>(a, "VerVec"); } }
        public PropertyAttribute<string> FontName { get { return new PropertyAttribute<string>(a, "FontName"); } }
        public PropertyAttribute<string> FontStyle { get { return new PropertyAttribute<string>(a, "FontStyle"); } }
        public PropertyAttribute<double> FontSize { get { return new PropertyAttribute<double>(a, "FontSize"); } }
        public PropertyAttribute<XDW_TOGGLE> FontStyleBold { get { return new PropertyAttribute<XDW_TOGGLE>(a, "FontStyleBold"); } }
        public PropertyAttribute<XDW_TOGGLE> FontStyleItalic { get { return new PropertyAttribute<XDW_TOGGLE>(a, "FontStyleItalic"); } }
        public PropertyAttribute<XDW_TOGGLE> FontStyleStrikeOut { get { return new PropertyAttribute<XDW_TOGGLE>(a, "FontStyleStrikeOut"); } }
        public PropertyAttribute<XDW_TOGGLE> FontStyleUnderline { get { return new PropertyAttribute<XDW_TOGGLE>(a, "FontStyleUnderline"); } }
        public PropertyAttribute<int> FontCharSet { get { return new PropertyAttribute<int>(a, "FontCharSet"); } }
        public PropertyAttribute<int> ForeColor { get { return new PropertyAttribute<int>(a, "ForeColor"); } }
        public PropertyAttribute<int> BackColor { get { return new PropertyAttribute<int>(a, "BackColor"); } }
        public PropertyAttribute<XDW_WW> WordWrap { get { return new PropertyAttribute<XDW_WW>(a, "WordWrap"); } }
        public PropertyAttribute<int> TextDirection { get { return new PropertyAttribute<int>(a, "TextDirection"); } }
        public PropertyAttribute<int> TextOrientation { get { return new PropertyAttribute<int>(a, "TextOrientation"); } }
        public PropertyAttribute<double> LineSpace { get { return new PropertyAttribute<double>(a, "LineSpace"); } }
        public PropertyAttribute<double> TextSpacing { get { return new PropertyAttribute<double>(a, "TextSpacing"); } }
        public PropertyAttribute<double> TextTopMargin { get { return new PropertyAttribute<double>(a, "TextTopMargin"); } }
        public PropertyAttribute<double> TextLeftMargin { get { return new PropertyAttribute<double>(a, "TextLeftMargin"); } }
        public PropertyAttribute<double> TextBottomMargin { get { return new PropertyAttribute<double>(a, "TextBottomMargin"); } }
        public PropertyAttribute<double> TextRightMargin { get { return new PropertyAttribute<double>(a, "TextRightMargin"); } }
        public PropertyAttribute<XDW_TOGGLE> TextAutoResizeHeight { get { return new PropertyAttribute<XDW_TOGGLE>(a, "TextAutoResizeHeight"); } }
        public PropertyAttribute<XDW_TOGGLE> FillStyle { get { return new PropertyAttribute<XDW_TOGGLE>(a, "FillStyle"); } }
        public PropertyAttribute<int> FillColor { get { return new PropertyAttribute<int>(a, "FillColor"); } }
        public PropertyAttribute<XDW_TOGGLE> FillTransparent { get { return new PropertyAttribute<XDW_TOGGLE>(a, "FillTransparent"); } }
        public PropertyAttribute<XDW_TOGGLE> BorderStyle { get { return new PropertyAttribute<XDW_TOGGLE>(a, "BorderStyle"); } }
        public PropertyAttribute<int> BorderColor { get { return new PropertyAttribute<int>(a, "BorderColor"); } }
        public PropertyAttribute<double> BorderWidth { get { return new PropertyAttribute<double>(a, "BorderWidth"); } }
        public PropertyAttribute<XDW_TOGGLE> BorderTransparent { get { return new PropertyAttribute<XDW_TOGGLE>(a, "BorderTransparent"); } }
        public PropertyAttribute<int> BorderType { get { return new PropertyAttribute<int>(a, "BorderType"); } }
        public PropertyAttribute<int> ArrowheadType { get { return new PropertyAttribute<int>(a, "ArrowheadType"); } }
        public PropertyAttribute<int> ArrowheadStyle { get { return new PropertyAttribute<int>(a, "ArrowheadStyle"); } }
        /// <summary>Whether the annotation is fixed in place (位置を固定する) in the viewer.</summary>
        public PropertyAttribute<XDW_TOGGLE> Hold { get { return new PropertyAttribute<XDW_TOGGLE>(a, "Hold"); } }
    }
}
