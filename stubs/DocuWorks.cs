// Stand-in for DocuWorks (the Windows document system behind the BelvoRo object model), which
// cannot run here. A stand-in document is a plain XML file under the .xdw name (format in
// README, "stubs/"): its pages with their size and on each page its annotations with their type
// and attributes. This stand-in reads and writes that file for real; nothing goes to a printer
// or device.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;
using System.Xml.Linq;

namespace BelvoRo
{
    /// <summary>A DocuWorks failure: where it happened (ClassName.MethodName), what was being done
    /// (ErrorMessageSituation) and the API's own message (ErrorMessage).</summary>
    public class DocuWorksException : Exception
    {
        public DocuWorksException(string situation, string errorMessage, string className, string methodName)
            : base(situation + " " + errorMessage)
        {
            ErrorMessageSituation = situation;
            ErrorMessage = errorMessage;
            ClassName = className;
            MethodName = methodName;
        }

        public string ErrorMessageSituation { get; }
        public string ErrorMessage { get; }
        public string ClassName { get; }
        public string MethodName { get; }
    }

    /// <summary>The open documents of one DocuWorks instance, by the name they were opened under.</summary>
    public class DocuWorksDocumentCollection : IEnumerable<DocuWorksDocument>
    {
        internal readonly Dictionary<string, DocuWorksDocument> Items = new Dictionary<string, DocuWorksDocument>();

        public DocuWorksDocument this[string name]
        {
            get
            {
                DocuWorksDocument doc;
                if (name == null || !Items.TryGetValue(name, out doc))
                    throw new DocuWorksException("文書が開かれていません。名前 [" + name + "]", "XDW_ERROR_INVALID_ARG", "DocuWorks", "Documents");
                return doc;
            }
        }

        public bool ContainsKey(string name) { return name != null && Items.ContainsKey(name); }
        public IEnumerator<DocuWorksDocument> GetEnumerator() { return Items.Values.ToList().GetEnumerator(); }
        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class DocuWorks
    {
        private static QrUtilityLib.ResidentThread mResidentThread;
        private static QrUtilityLib.SafeWorkFolder mWorkFolder;

        /// <summary>Folder under which the stand-in keeps its temporary files.</summary>
        public static string WorkFolder { get; set; } = "";

        /// <summary>Starts the resident STA thread the document calls run on, and the work folder.</summary>
        public static void InitializeResidentStaThread()
        {
            FinalizeResidentStaThread();
            mResidentThread = new QrUtilityLib.ResidentThread(ApartmentState.STA);
            if (!string.IsNullOrEmpty(WorkFolder))
            {
                Directory.CreateDirectory(WorkFolder);
                mWorkFolder = new QrUtilityLib.SafeWorkFolder(WorkFolder, "docuworks");
            }
        }

        public static void FinalizeResidentStaThread()
        {
            if (mResidentThread != null) mResidentThread.Dispose();
            mResidentThread = null;
            if (mWorkFolder != null) mWorkFolder.Dispose();
            mWorkFolder = null;
        }

        /// <summary>Checks that DocuWorks can be used: the stand-in is always there.</summary>
        public static void CheckVersionExceptionOnlyUnexpectedErrors() { }

        /// <summary>Runs a document call on the resident thread when it was started, else here.</summary>
        internal static void Run(Action action)
        {
            if (mResidentThread == null) { action(); return; }
            mResidentThread.Invoke(() => { action(); return 0; });
        }

        /// <summary>A temporary file path in the work folder, or beside the given file when there is none.</summary>
        internal static string TempPath(string besideFile)
        {
            var folder = mWorkFolder != null ? mWorkFolder.Path : Path.GetDirectoryName(Path.GetFullPath(besideFile));
            return Path.Combine(folder, Guid.NewGuid().ToString("N") + ".tmp");
        }

        public DocuWorksDocumentCollection Documents { get; } = new DocuWorksDocumentCollection();

        /// <summary>Opens a document and registers it under name (the path when name is Nothing).
        /// A mode of Nothing opens it for reading and writing. A document already open under the
        /// name is closed first, unsaved.</summary>
        public DocuWorksDocument OpenDocument(string path, DocuWorksAPI.XDW_OPEN_MODE_EX mode, object option, string name)
        {
            var readOnly = mode != null && mode.Option.Value == DocuWorksAPI.XDW_OPEN.ReadOnly;
            var key = name ?? Path.GetFullPath(path ?? "");
            XDocument xml = null;
            Run(() => xml = LoadXml(path, "DocuWorks", "OpenDocument"));
            if (Documents.ContainsKey(key)) Documents[key].Close();
            var doc = new DocuWorksDocument(this, key, path, xml, readOnly);
            Documents.Items[key] = doc;
            return doc;
        }

        public void CloseAllDocuments()
        {
            foreach (var doc in Documents) doc.Close();
        }

        /// <summary>Turns the document into an image document: its annotations are burned into the
        /// pages, application pages get the App settings and image pages the Image settings
        /// (resolution when the type is 指定する, colour key 1 カラー / 0 白黒 / 2 白黒高画質).</summary>
        public static void ImagedDocument(string file, string dpiTypeApp, string dpiTypeImage, string dpiApp, string dpiImage, string colorApp, string colorImage)
        {
            Rewrite(file, "ImagedDocument", page =>
            {
                var app = (string)page.Attribute("pageType") != "image";
                var dpiType = app ? dpiTypeApp : dpiTypeImage;
                var dpi = app ? dpiApp : dpiImage;
                var color = app ? colorApp : colorImage;
                if (dpiType == "指定する")
                {
                    int res;
                    if (!int.TryParse(dpi, out res) || res <= 0)
                        throw new DocuWorksException("解像度が正しくありません。指定された値 [" + dpi + "]", "XDW_ERROR_INVALID_ARG", "DocuWorks", "ImagedDocument");
                    page.SetAttributeValue("horRes", res);
                    page.SetAttributeValue("verRes", res);
                }
                if (!string.IsNullOrEmpty(color))
                {
                    page.SetAttributeValue("color", color);
                    page.SetAttributeValue("imageDepth", color == "1" ? 24 : 1);
                }
                page.SetAttributeValue("pageType", "image");
            });
        }

        /// <summary>Makes the document again through the DocuWorks printer: its annotations are burned into the pages.</summary>
        public static void ReDocument(string file)
        {
            Rewrite(file, "ReDocument", page => { });
        }

        /// <summary>Rewrites a closed document in place: each page's annotations move into its
        /// burned element, then change runs on the page, and the operation is recorded.</summary>
        private static void Rewrite(string file, string operation, Action<XElement> change)
        {
            Run(() =>
            {
                var xml = LoadXml(file, "DocuWorks", operation);
                foreach (var page in xml.Root.Elements("page"))
                {
                    var annotations = page.Elements("annotation").ToList();
                    annotations.ForEach(a => a.Remove());
                    var burned = page.Element("burned");
                    if (burned == null) page.Add(burned = new XElement("burned"));
                    burned.Add(annotations);
                    change(page);
                }
                xml.Root.Add(new XElement("history", new XAttribute("operation", operation), new XAttribute("date", DateTime.Now.ToString("s"))));
                SaveXml(xml, file, operation);
            });
        }

        internal static XDocument LoadXml(string path, string className, string methodName)
        {
            XDocument xml;
            try
            {
                xml = XDocument.Load(path);
            }
            catch (Exception ex)
            {
                throw new DocuWorksException("DocuWorks文書を開けません。ファイル [" + path + "]", ex.Message, className, methodName);
            }
            if (xml.Root == null || xml.Root.Name != "xdw")
                throw new DocuWorksException("DocuWorks文書ではありません。ファイル [" + path + "]", "XDW_ERROR_INVALID_XDW", className, methodName);
            return xml;
        }

        internal static void SaveXml(XDocument xml, string path, string methodName)
        {
            var temp = TempPath(path);
            try
            {
                xml.Save(temp);
                File.Copy(temp, path, true);
            }
            catch (Exception ex)
            {
                throw new DocuWorksException("DocuWorks文書を保存できません。ファイル [" + path + "]", ex.Message, "DocuWorksDocument", methodName);
            }
            finally
            {
                File.Delete(temp);
            }
        }

        /// <summary>One search condition: an annotation type (テキスト, 矩形, 直線, ...) and, for
        /// text, an optional attribute test: attribute's Ja compared (=, &lt;&gt;, &lt;, &gt;,
        /// &lt;=, &gt;=, Like) with value. Conditions with operation "And" must all hold together with the one before.</summary>
        public class AnnotationSearchCondition
        {
            public AnnotationSearchCondition(string typeName) : this(typeName, "", "", "", "") { }

            public AnnotationSearchCondition(string typeName, string attribute, string sign, string value, string operation)
            {
                TypeName = typeName;
                Attribute = attribute ?? "";
                Sign = sign ?? "";
                Value = value ?? "";
                Operation = operation ?? "";
            }

            public string TypeName { get; }
            public string Attribute { get; }
            public string Sign { get; }
            public string Value { get; }
            public string Operation { get; }

            internal bool Matches(DocuWorksAnnotation annotation)
            {
                if (annotation.TypeName != TypeName) return false;
                if (Attribute == "") return true;
                var actual = annotation.GetJa(Attribute);
                double a, b;
                var numeric = double.TryParse(actual, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, out a)
                    & double.TryParse(Value, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, out b);
                var compare = numeric ? a.CompareTo(b) : string.CompareOrdinal(actual, Value);
                switch (Sign.ToLowerInvariant())
                {
                    case "=": return compare == 0;
                    case "<>": return compare != 0;
                    case "<": return compare < 0;
                    case ">": return compare > 0;
                    case "<=": return compare <= 0;
                    case ">=": return compare >= 0;
                    case "like": return Microsoft.VisualBasic.CompilerServices.LikeOperator.LikeString(actual, Value, Microsoft.VisualBasic.CompareMethod.Binary);
                    default:
                        throw new DocuWorksException("検索条件の比較演算子が正しくありません。指定された値 [" + Sign + "]", "XDW_ERROR_INVALID_ARG", "AnnotationSearchCondition", "Matches");
                }
            }
        }
    }
}
