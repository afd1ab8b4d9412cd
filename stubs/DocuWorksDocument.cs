// Stand-in for the DocuWorks document, page and collection objects of the BelvoRo object model
// (DocuWorks cannot run here). They work on the stand-in document, the XML file described in
// DocuWorks.cs and the README.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using static BelvoRo.DocuWorksAPI;

namespace BelvoRo
{
    public class DocuWorksDocument : IDisposable
    {
        private readonly DocuWorks mOwner;
        private readonly string mName;
        private readonly string mPath;
        internal readonly XDocument Xml;
        internal readonly bool ReadOnly;

        internal DocuWorksDocument(DocuWorks owner, string name, string path, XDocument xml, bool readOnly)
        {
            mOwner = owner;
            mName = name;
            mPath = path;
            Xml = xml;
            ReadOnly = readOnly || Root("permission", 2) == 1;
            Pages = new DocuWorksPageCollection(this);
        }

        private int Root(string name, int defaultValue)
        {
            var value = (string)Xml.Root.Attribute(name);
            return value == null ? defaultValue : int.Parse(value, CultureInfo.InvariantCulture);
        }

        public XDW_DOCUMENT_INFO Info
        {
            get
            {
                return new XDW_DOCUMENT_INFO
                {
                    Pages = new PropertyInteger(Pages.Count),
                    Version = new PropertyValue<int>(Root("version", 8)),
                    OriginalData = new PropertyValue<int>(Root("originalData", 0)),
                    DocType = new PropertyValue<int>(Root("docType", 0)),
                    Permission = new PropertyValue<int>(Root("permission", 2)),
                    ShowAnnotations = new PropertyValue<int>(Root("showAnnotations", 1)),
                    Documents = new PropertyValue<int>(Root("documents", 1)),
                    BinderColor = new PropertyValue<int>(Root("binderColor", 0)),
                    BinderSize = new PropertyValue<int>(Root("binderSize", 0)),
                };
            }
        }

        /// <summary>The pages, numbered from 1.</summary>
        public DocuWorksPageCollection Pages { get; }

        internal void CheckWritable(string className, string methodName)
        {
            if (ReadOnly)
                throw new DocuWorksException("読み取り専用の文書は変更できません。文書 [" + mName + "]", "XDW_ERROR_ACCESSDENIED", className, methodName);
        }

        /// <summary>Writes the document back to its file.</summary>
        public void Save()
        {
            CheckWritable("DocuWorksDocument", "Save");
            DocuWorks.Run(() => DocuWorks.SaveXml(Xml, mPath, "Save"));
        }

        /// <summary>Closes the document without saving it.</summary>
        public void Close()
        {
            DocuWorksDocument registered;
            if (mOwner.Documents.Items.TryGetValue(mName, out registered) && registered == this)
                mOwner.Documents.Items.Remove(mName);
        }

        public void Dispose() { Close(); }
    }

    public class DocuWorksPageCollection
    {
        private readonly DocuWorksDocument mDocument;

        internal DocuWorksPageCollection(DocuWorksDocument document) { mDocument = document; }

        private List<XElement> Elements { get { return mDocument.Xml.Root.Elements("page").ToList(); } }

        public int Count { get { return Elements.Count; } }

        private XElement Element(int no, int last, string methodName)
        {
            if (no < 1 || no > last)
                throw new DocuWorksException("ページ番号が範囲外です。指定された値 [" + no + "] ページ数 [" + Count + "]", "XDW_ERROR_INVALID_ARG", "DocuWorksPageCollection", methodName);
            return no <= Count ? Elements[no - 1] : null;
        }

        /// <summary>Page no (1 = the first).</summary>
        public DocuWorksPage this[int no]
        {
            get { return new DocuWorksPage(mDocument, Element(no, Count, "Item")); }
        }

        public void Remove(int no)
        {
            mDocument.CheckWritable("DocuWorksPageCollection", "Remove");
            Element(no, Count, "Remove").Remove();
        }

        /// <summary>Inserts every page of another document so that its first page becomes page no (Count + 1 appends).</summary>
        public void Insert(int no, string xdwPath)
        {
            mDocument.CheckWritable("DocuWorksPageCollection", "Insert");
            var before = Element(no, Count + 1, "Insert");
            XDocument other = null;
            DocuWorks.Run(() => other = DocuWorks.LoadXml(xdwPath, "DocuWorksPageCollection", "Insert"));
            var pages = other.Root.Elements("page").Select(p => new XElement(p)).ToList();
            if (before != null) before.AddBeforeSelf(pages);
            else mDocument.Xml.Root.Add(pages);
        }
    }

    public class DocuWorksPage
    {
        internal readonly DocuWorksDocument Document;
        internal readonly XElement Element;

        internal DocuWorksPage(DocuWorksDocument document, XElement element)
        {
            Document = document;
            Element = element;
            Annotations = new DocuWorksAnnotationCollection(this);
        }

        internal double Number(string name, double defaultValue)
        {
            var value = (string)Element.Attribute(name);
            return value == null ? defaultValue : double.Parse(value, CultureInfo.InvariantCulture);
        }

        /// <summary>Page width and height in mm.</summary>
        internal double Width { get { return Number("width", 210); } }
        internal double Height { get { return Number("height", 297); } }

        public XDW_PAGE_INFO_EX Info
        {
            get
            {
                var horRes = (int)Number("horRes", 300);
                var verRes = (int)Number("verRes", 300);
                return new XDW_PAGE_INFO_EX
                {
                    Width = new PropertyValue<double>(Width),
                    Height = new PropertyValue<double>(Height),
                    PageType = new PropertyValue<int>((string)Element.Attribute("pageType") == "image" ? 1 : 0),
                    HorRes = new PropertyValue<int>(horRes),
                    VerRes = new PropertyValue<int>(verRes),
                    CompressType = new PropertyValue<int>(0),
                    Annotations = new PropertyValue<int>(Element.Elements("annotation").Count()),
                    Degree = new PropertyValue<int>((int)Number("degree", 0)),
                    OrgWidth = new PropertyValue<double>(Width),
                    OrgHeight = new PropertyValue<double>(Height),
                    OrgHorRes = new PropertyValue<int>(horRes),
                    OrgVerRes = new PropertyValue<int>(verRes),
                    ImageWidth = new PropertyValue<int>((int)Math.Round(Width / 25.4 * horRes)),
                    ImageHeight = new PropertyValue<int>((int)Math.Round(Height / 25.4 * verRes)),
                };
            }
        }

        /// <summary>Color 1 = colour, 0 = black and white, 2 = fine black and white; ImageDepth in bits.</summary>
        public XDW_PAGE_COLOR_INFO ColorInfo
        {
            get
            {
                return new XDW_PAGE_COLOR_INFO
                {
                    Color = new PropertyValue<int>((int)Number("color", 1)),
                    ImageDepth = new PropertyValue<int>((int)Number("imageDepth", 24)),
                };
            }
        }

        public DocuWorksAnnotationCollection Annotations { get; }

        /// <summary>Writes a small picture of the page (annotations drawn as boxes, burned ones grey)
        /// in the format its extension names (bmp, png, jpg, gif, tif; bmp otherwise).</summary>
        public void ToThumbnailImageFile(string path)
        {
            const double pxPerMm = 0.5;
            try
            {
                // Only blank paper and annotation outlines are drawn here, at half a pixel per mm,
                // so a 210 x 297 mm page becomes 105 x 148 pixels. The real DocuWorks renders the
                // page's own content into its thumbnail.
                using (var bmp = new Bitmap(Math.Max(1, (int)(Width * pxPerMm)), Math.Max(1, (int)(Height * pxPerMm))))
                using (var g = Graphics.FromImage(bmp))
                {
                    g.Clear(Color.White);
                    var burned = Element.Elements("burned").Elements("annotation").Select(e => new DocuWorksAnnotation(this, e));
                    foreach (var a in burned.Select(a => Tuple.Create(a, Pens.Gray)).Concat(Annotations.Select(a => Tuple.Create(a, Pens.Black))))
                    {
                        var size = a.Item1.Size;
                        g.DrawRectangle(a.Item2, (float)(a.Item1.Offset(XDW_ORIGIN.LeftTop, true) * pxPerMm), (float)(a.Item1.Offset(XDW_ORIGIN.LeftTop, false) * pxPerMm),
                            (float)Math.Max(1, size.Width * pxPerMm), (float)Math.Max(1, size.Height * pxPerMm));
                    }
                    var formats = new Dictionary<string, ImageFormat>
                    {
                        { ".png", ImageFormat.Png }, { ".jpg", ImageFormat.Jpeg }, { ".jpeg", ImageFormat.Jpeg },
                        { ".gif", ImageFormat.Gif }, { ".tif", ImageFormat.Tiff }, { ".tiff", ImageFormat.Tiff },
                    };
                    ImageFormat format;
                    bmp.Save(path, formats.TryGetValue(Path.GetExtension(path).ToLowerInvariant(), out format) ? format : ImageFormat.Bmp);
                }
            }
            catch (Exception ex)
            {
                throw new DocuWorksException("サムネイル画像を作成できません。ファイル [" + path + "]", ex.Message, "DocuWorksPage", "ToThumbnailImageFile");
            }
        }
    }

    public class DocuWorksAnnotationCollection : IEnumerable<DocuWorksAnnotation>
    {
        private readonly DocuWorksPage mPage;

        internal DocuWorksAnnotationCollection(DocuWorksPage page) { mPage = page; }

        public IEnumerator<DocuWorksAnnotation> GetEnumerator()
        {
            return mPage.Element.Elements("annotation").ToList().Select(e => new DocuWorksAnnotation(mPage, e)).GetEnumerator();
        }

        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() { return GetEnumerator(); }

        public DocuWorksAnnotation Add(XDW_AA_TEXT_INITIAL_DATA init) { return Add(init, XDW_ORIGIN.LeftTop); }
        public DocuWorksAnnotation Add(XDW_AA_BITMAP_INITIAL_DATA init) { return Add(init, XDW_ORIGIN.LeftTop); }

        /// <summary>Adds an annotation whose HorPos/VerPos (mm) are measured from the origin corner
        /// of the page to the same corner of the annotation. That corner stays in place when the
        /// annotation later changes size.</summary>
        public DocuWorksAnnotation Add(XDW_AA_INITIAL_DATA init, XDW_ORIGIN origin)
        {
            mPage.Document.CheckWritable("DocuWorksAnnotationCollection", "Add");
            var attributes = new Dictionary<string, object>();
            var type = XDW_AID.XDW_AID_TEXT;
            XElement image = null;
            if (init is XDW_AA_RECT_INITIAL_DATA)
            {
                type = XDW_AID.XDW_AID_RECTANGLE;
                attributes["Width"] = ((XDW_AA_RECT_INITIAL_DATA)init).Width.Value;
                attributes["Height"] = ((XDW_AA_RECT_INITIAL_DATA)init).Height.Value;
            }
            else if (init is XDW_AA_STRAIGHTLINE_INITIAL_DATA)
            {
                type = XDW_AID.XDW_AID_STRAIGHTLINE;
                attributes["HorVec"] = ((XDW_AA_STRAIGHTLINE_INITIAL_DATA)init).HorVec.Value;
                attributes["VerVec"] = ((XDW_AA_STRAIGHTLINE_INITIAL_DATA)init).VerVec.Value;
            }
            else if (init is XDW_AA_BITMAP_INITIAL_DATA)
            {
                type = XDW_AID.XDW_AID_BITMAP;
                var path = ((XDW_AA_BITMAP_INITIAL_DATA)init).ImagePath.Value;
                try
                {
                    var bytes = File.ReadAllBytes(path);
                    using (var img = Image.FromStream(new MemoryStream(bytes)))
                    {
                        // A bitmap file's resolution is read from its header (pixels per metre at offsets 38 and 42).
                        var bmp = bytes.Length > 46 && bytes[0] == 'B' && bytes[1] == 'M';
                        double horRes = bmp ? BitConverter.ToInt32(bytes, 38) * 0.0254 : img.HorizontalResolution;
                        double verRes = bmp ? BitConverter.ToInt32(bytes, 42) * 0.0254 : img.VerticalResolution;
                        attributes["Width"] = img.Width / (horRes > 0 ? horRes : 96) * 25.4;
                        attributes["Height"] = img.Height / (verRes > 0 ? verRes : 96) * 25.4;
                    }
                    image = new XElement("image", new XAttribute("file", Path.GetFileName(path)), Convert.ToBase64String(bytes));
                }
                catch (Exception ex)
                {
                    throw new DocuWorksException("画像ファイルを読み込めません。ファイル [" + path + "]", ex.Message, "DocuWorksAnnotationCollection", "Add");
                }
            }
            var element = new XElement("annotation", new XAttribute("type", DocuWorksAnnotation.TypeNames[type]), image);
            attributes["Origin"] = DocuWorksAnnotation.OriginNames[origin];
            attributes["X"] = init.HorPos.Value;
            attributes["Y"] = init.VerPos.Value;
            foreach (var a in attributes)
                element.Add(new XElement("attribute", new XAttribute("name", a.Key), DocuWorksAnnotation.Format(a.Value)));
            mPage.Element.Add(element);
            return new DocuWorksAnnotation(mPage, element);
        }

        /// <summary>The annotations that meet the conditions, read from left to right: a condition
        /// whose operation is And must hold together with the result so far, any other adds its matches.</summary>
        public DocuWorksAnnotationSearchResultCollection Search(List<DocuWorks.AnnotationSearchCondition> conditions)
        {
            var found = this.Where(a =>
            {
                var match = false;
                foreach (var c in conditions)
                    match = string.Equals(c.Operation, "And", StringComparison.OrdinalIgnoreCase) ? match && c.Matches(a) : match || c.Matches(a);
                return match;
            });
            return new DocuWorksAnnotationSearchResultCollection(found.ToList());
        }
    }

    /// <summary>Annotations found by a search, numbered from 1.</summary>
    public class DocuWorksAnnotationSearchResultCollection
    {
        private readonly List<DocuWorksAnnotation> mItems;

        internal DocuWorksAnnotationSearchResultCollection(List<DocuWorksAnnotation> items) { mItems = items; }

        public int Count { get { return mItems.Count; } }

        private void Check(int no, string methodName)
        {
            if (no < 1 || no > mItems.Count)
                throw new DocuWorksException("アノテーション番号が範囲外です。指定された値 [" + no + "] 件数 [" + mItems.Count + "]", "XDW_ERROR_INVALID_ARG", "DocuWorksAnnotationSearchResultCollection", methodName);
        }

        public DocuWorksAnnotation this[int no]
        {
            get { Check(no, "Item"); return mItems[no - 1]; }
        }

        /// <summary>Deletes annotation no from its page and from this result.</summary>
        public void Remove(int no)
        {
            Check(no, "Remove");
            mItems[no - 1].Remove();
            mItems.RemoveAt(no - 1);
        }
    }
}
