Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading.Tasks
Imports System.Xml.Linq
Imports eDocStamper2Lib
Imports Xunit

''' <summary>
''' Batches run through AppExecClass from a settings tree laid out as the configuration program
''' saves it, on stand-in DocuWorks documents.
''' </summary>
Public Class EngineTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance for each test, so each test gets its own folder, which Dispose
    ''' deletes.
    ''' </summary>
    Private ReadOnly mDir As String = Path.Combine(Path.GetTempPath(), "engine" & Guid.NewGuid().ToString("N"))
    Private ReadOnly mConfig As TreeDBClass
    Private ReadOnly mBatch As TreeDBClass
    Private ReadOnly mMsg As New MessageControlClass
    ''' <summary>
    ''' Every message reported during a run, kept as kind, colon, message.
    ''' </summary>
    Private ReadOnly mLines As New List(Of String)

    Public Sub New()
        Directory.CreateDirectory(mDir)
        ' The settings tree lives in proc.ini inside mDir; RunBatch hands the same path to
        ' AppIniFileClass.
        mConfig = New TreeDBClass(Path.Combine(mDir, "proc.ini"), 256)
        ' Every test hangs its steps under this batch at Home\BatchList\Batch; its text バッチ is the
        ' name Run executes, and its log setting is None.
        mBatch = Node(mConfig.CreateThread("Home").CreateThread("BatchList"), "Batch", "BatchType", "バッチ", "cboBatchLog=None")
        For Each wKind As String In {"正常", "エラー"}
            mMsg.RegisterObject(wKind, "Test")
        Next
        ' Each message is prefixed with its registered kind, which Errors filters on.
        AddHandler mMsg.eMessageOut, Sub(vName As String, vControl As String, vMessage As String) mLines.Add(vName & ":" & vMessage)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The settings database lives inside mDir, so it is closed before the folder is deleted.
        mConfig.Disconnect()
        Directory.Delete(mDir, True)
    End Sub

    ''' <summary>
    ''' Adds a node thread (ThreadType "Node", Text, Tag) with its settings thread named after the
    ''' Tag, one thread per control: "txt…=v" is saved as Text, "cbo…=v" as SelectedValue, and
    ''' "chk…=v" / "rdo…=v" as Checked.
    ''' </summary>
    Friend Shared Function Node(vParent As TreeDBClass, vKey As String, vTag As String, vText As String, ParamArray vControls() As String) As TreeDBClass
        ' Example: Node(p, "Copy", "FileCopyType", "x", "txtMoveCopyFolderTo=d") gives p\Copy
        ' holding ThreadType=Node, Text=x and Tag=FileCopyType, plus
        ' p\Copy\FileCopyType\txtMoveCopyFolderTo holding Text=d.
        Dim wNode As TreeDBClass = vParent.CreateThread(vKey)
        wNode.AddData("Node", "ThreadType")
        wNode.AddData(vText, "Text")
        wNode.AddData(vTag, "Tag")
        Controls(wNode.CreateThread(vTag), vControls)
        Return wNode
    End Function

    Private Shared Sub Controls(vSettings As TreeDBClass, ParamArray vControls() As String)
        For Each wControl As String In vControls
            ' The name ends at the first "=", so the value keeps any later "=", as in the If
            ' conditions; an entry without "=" gives IndexOf -1 and Substring throws, so each
            ' entry needs one.
            Dim wName As String = wControl.Substring(0, wControl.IndexOf("="c))
            ' txt maps to Text, cbo to SelectedValue, and any other prefix (chk, rdo) to Checked;
            ' "cboOpenXdwOpenMode=ReadWrite" becomes thread cboOpenXdwOpenMode with SelectedValue
            ' ReadWrite, and "txtLoopXdwPageUntil=" an empty Text.
            Dim wKey As String = If(wName.StartsWith("txt"), "Text", If(wName.StartsWith("cbo"), "SelectedValue", "Checked"))
            vSettings.CreateThread(wName).AddData(wControl.Substring(wName.Length + 1), wKey)
        Next
    End Sub

    ''' <summary>Puts the files in the file list as the plug-in does and runs the batch.</summary>
    Private Sub Run(ParamArray vFiles() As String)
        RunBatch("バッチ", vFiles)
    End Sub

    Private Sub RunBatch(vBatchName As String, ParamArray vFiles() As String)
        ' Each run writes list.db in mDir, so a second run in one test uses the same file.
        Dim wDb As String = Path.Combine(mDir, "list.db")
        Dim wList As New AppFileListClass(wDb)
        wList.BeginTransaction()
        For i As Integer = 0 To vFiles.Length - 1
            ' Each entry holds folder, file name and the file's 1-based position as text: "1",
            ' "2", "3" for three files.
            wList.AddFileList("InputFileList", Path.GetDirectoryName(vFiles(i)), Path.GetFileName(vFiles(i)), CStr(i + 1))
        Next
        wList.Commit()
        wList.DisConnect()
        ' Exec gets the number of files listed.
        Using wExec As New AppExecClass(vBatchName, "", mMsg, wDb, mConfig, New AppIniFileClass With {.ProcIniFileName = Path.Combine(mDir, "proc.ini")})
            wExec.Exec(vFiles.Length)
        End Using
    End Sub

    ''' <summary>A stand-in document of the given number of A4 pages.</summary>
    Private Function Xdw(vName As String, vPages As Integer) As String
        ' A minimal document: an xdw root with vPages page elements of 210 by 297 and no
        ' annotations or other attributes.
        Dim wPath As String = Path.Combine(mDir, vName)
        Dim wRoot As New XElement("xdw")
        For i As Integer = 1 To vPages
            wRoot.Add(New XElement("page", New XAttribute("width", 210), New XAttribute("height", 297)))
        Next
        wRoot.Save(wPath)
        Return wPath
    End Function

    Friend Shared Function Annotations(vFile As String, vPage As Integer) As List(Of XElement)
        ' vPage counts from 1.
        Return XElement.Load(vFile).Elements("page")(vPage - 1).Elements("annotation").ToList()
    End Function

    Friend Shared Function Attr(vAnnotation As XElement, vName As String) As String
        ' First throws when no attribute has that name, so a missing attribute fails the test
        ' instead of comparing an empty value.
        Return vAnnotation.Elements("attribute").First(Function(a) a.Attribute("name").Value = vName).Value
    End Function

    ''' <summary>The errors the run reported.</summary>
    Private Function Errors() As List(Of String)
        Return mLines.Where(Function(l) l.StartsWith("エラー:")).ToList()
    End Function

    ''' <summary>File loop → OpenXdw → page loop → paste text on page 2 only → CloseXdw (Save).</summary>
    <Fact>
    Public Sub PasteTextOnAPageOfEachFileAndSave()
        Dim wFile As String = Xdw("a.xdw", 3)
        ' Neither sort nor error catch, so files run in list order.
        Dim wLoop As TreeDBClass = Node(mBatch, "LoopFile", "LoopFileType", "ファイルの繰り返し", "chkLoopFileErrCatch=False", "chkLoopFileSort=False")
        ' The input is the loop's current file; ReadWrite lets the paste be saved.
        Dim wOpen As TreeDBClass = Node(wLoop, "OpenXdw", "OpenXdwType", "文書", "txtOpenXdwInputFile={%GET(FullPathFileName)}", "cboOpenXdwOpenMode=ReadWrite")
        Dim wPages As TreeDBClass = Node(wOpen, "LoopXdwPage", "LoopXdwPageType", "ページの繰り返し", "cboLoopXdwPageOpenReference=文書",
                                         "chkLoopXdwPageErrCatch=False", "cboLoopXdwPageDirection=Normal", "txtLoopXdwPageUntil=")
        ' The condition holds only on the page loop's second pass, so pages 1 and 3 stay empty.
        Node(wPages, "If", "IfType", "2ページ目", "rdoIfError=False", "txtIfCondition={%IF({%XDW_GET(PageLoopCount)}=2,True,False)}")
        Node(wPages.Thread("If"), "IfThen", "IfThenType", "はい")
        Node(wPages.Thread("If"), "IfElse", "IfElseType", "いいえ")
        Dim wPaste As TreeDBClass = Node(wPages.Thread("If").Thread("IfThen"), "PasteAnnoText", "PasteAnnoTextType", "テキスト貼り付け",
             "cboPasteAnnoTextOpenReference=文書", "txtPasteAnnoTextPage={%XDW_GET(PageLoopCount)}", "txtPasteAnnoTextX=20", "txtPasteAnnoTextY=10",
             "cboPasteAnnoTextBasePoint=右上", "cboPasteAnnoTextForeColor=255", "cboPasteAnnoTextBackColor=65793", "chkPasteAnnoTextWordWrap=False",
             "cboPasteAnnoTextDirection=0", "txtPasteAnnoTextOrientation=", "chkPasteAnnoTextHold=True", "chkPasteAnnoTextInside=True",
             "txtPasteAnnoTextFormat=承認 {%LEN(abc)}")
        ' The font comes from list view rows, one thread per row with SubItem\Value, e.g. フォントサイズ
        ' holds 18.
        Dim wFont As TreeDBClass = wPaste.Thread("PasteAnnoTextType").CreateThread("livPasteAnnoTextFont").CreateThread("ListViewItem")
        For Each wRow As String In {"フォント名=ゴシック", "フォントサイズ=18", "太字=True", "斜体=False", "取り消し線=False", "下線=False", "文字セット=128"}
            wFont.CreateThread(wRow.Split("="c)(0)).CreateThread("SubItem").AddData(wRow.Split("="c)(1), "Value")
        Next
        ' Close sits in the file loop after OpenXdw, so each file is saved once its pages are
        ' done.
        Node(wLoop, "CloseXdw", "CloseXdwType", "閉じる", "cboCloseXdwOpenReference=文書", "cboCloseXdwSaveFile=Save")

        Run(wFile)

        Assert.Empty(Errors())
        Assert.Empty(Annotations(wFile, 1))
        Assert.Empty(Annotations(wFile, 3))
        Dim wText As XElement = Annotations(wFile, 2).Single()
        Assert.Equal("テキスト", wText.Attribute("type").Value)
        ' {%LEN(abc)} evaluates to 3.
        Assert.Equal("承認 3", Attr(wText, "Text"))
        ' ForeColor 255 (0x0000FF) is saved as 16711680 (0xFF0000), red and blue bytes swapped;
        ' the base point 右上 is saved as Origin.
        Assert.Equal({"右上", "20", "10", "16711680", "True", "ゴシック", "18", "True"},
                     {"Origin", "X", "Y", "ForeColor", "Hold", "FontName", "FontSize", "FontStyleBold"}.Select(Function(n) Attr(wText, n)))
    End Sub

    ''' <summary>QR, image, rectangle and line pasted on page 1 from their base points, then saved.</summary>
    <Fact>
    Public Sub PasteQrImageRectangleAndLine()
        Dim wFile As String = Xdw("b.xdw", 2)
        Dim wImage As String = Path.Combine(mDir, "stamp.bmp")
        ' A 20 by 10 bitmap written as BMP for the image step.
        Using wBitmap As New System.Drawing.Bitmap(20, 10)
            wBitmap.Save(wImage, System.Drawing.Imaging.ImageFormat.Bmp)
        End Using
        ' No file loop here: the document path is given directly.
        Dim wOpen As TreeDBClass = Node(mBatch, "OpenXdw", "OpenXdwType", "文書", "txtOpenXdwInputFile=" & wFile, "cboOpenXdwOpenMode=ReadWrite")
        Node(wOpen, "Qr", "PasteAnnoQrType", "QR", "cboPasteAnnoQrOpenReference=文書", "txtPasteAnnoQrPage=1", "txtPasteAnnoQrText=No.{%LEN(12345)}",
             "txtPasteAnnoQrCellSize=3", "cboPasteAnnoQrLevel=M", "txtPasteAnnoQrMargin=", "txtPasteAnnoQrDpi=", "txtPasteAnnoQrX=5", "txtPasteAnnoQrY=5",
             "cboPasteAnnoQrBasePoint=右下", "chkPasteAnnoQrHold=False", "chkPasteAnnoQrInside=True")
        Node(wOpen, "Image", "PasteAnnoImageType", "画像", "cboPasteAnnoImageOpenReference=文書", "txtPasteAnnoImagePage=1", "txtPasteAnnoImageFile=" & wImage,
             "txtPasteAnnoImageX=30", "txtPasteAnnoImageY=40", "cboPasteAnnoImageBasePoint=左上", "chkPasteAnnoImageHold=False", "chkPasteAnnoImageInside=True")
        Node(wOpen, "Rect", "PasteAnnoRectType", "矩形", "cboPasteAnnoRectOpenReference=文書", "txtPasteAnnoRectPage=1", "txtPasteAnnoRectX=10", "txtPasteAnnoRectY=20",
             "txtPasteAnnoRectWidth=40", "txtPasteAnnoRectHeight=15", "cboPasteAnnoRectBasePoint=左下", "chkPasteAnnoRectHold=True", "chkPasteAnnoRectFill=True",
             "cboPasteAnnoRectFillColor=255", "chkPasteAnnoRectFillTransparent=False", "chkPasteAnnoRectBorder=False", "chkPasteAnnoRectInside=True")
        Node(wOpen, "Line", "PasteAnnoStraightLineType", "直線", "cboPasteAnnoStraightLineOpenReference=文書", "txtPasteAnnoStraightLinePage=1",
             "txtPasteAnnoStraightLineX=15", "txtPasteAnnoStraightLineY=50", "txtPasteAnnoStraightLineHorVec=100", "txtPasteAnnoStraightLineVerVec=0",
             "cboPasteAnnoStraightLineBasePoint=右上", "chkPasteAnnoStraightLineHold=False", "txtPasteAnnoStraightLineBorderWidth=2",
             "cboPasteAnnoStraightLineBorderColor=0", "chkPasteAnnoStraightLineBorderTransparent=False", "cboPasteAnnoStraightLineBorderType=1",
             "cboPasteAnnoStraightLineArrowheadType=2", "cboPasteAnnoStraightLineArrowheadStyle=0", "chkPasteAnnoStraightLineInside=True")
        Node(wOpen, "CloseXdw", "CloseXdwType", "閉じる", "cboCloseXdwOpenReference=文書", "cboCloseXdwSaveFile=Save")

        Run(wFile)

        Assert.Empty(Errors())
        Assert.Empty(Annotations(wFile, 2))
        Dim wPage As List(Of XElement) = Annotations(wFile, 1)
        ' The QR code and the image are both saved as ビットマップ annotations, in step order.
        Assert.Equal({"ビットマップ", "ビットマップ", "矩形", "直線"}, wPage.Select(Function(a) a.Attribute("type").Value))
        Assert.Equal({"右下", "5", "5"}, {Attr(wPage(0), "Origin"), Attr(wPage(0), "X"), Attr(wPage(0), "Y")})
        Assert.Equal({"左上", "30", "40"}, {Attr(wPage(1), "Origin"), Attr(wPage(1), "X"), Attr(wPage(1), "Y")})
        ' Fill color 255 is saved as 16711680, as with the text's fore color; FillStyle comes from
        ' the fill box and BorderStyle from the border box.
        Assert.Equal({"左下", "10", "20", "40", "15", "True", "16711680", "False", "True"},
                     {"Origin", "X", "Y", "Width", "Height", "FillStyle", "FillColor", "BorderStyle", "Hold"}.Select(Function(n) Attr(wPage(2), n)))
        Assert.Equal({"右上", "15", "50", "100", "2", "1", "2"},
                     {"Origin", "X", "Y", "HorVec", "BorderWidth", "BorderType", "ArrowheadType"}.Select(Function(n) Attr(wPage(3), n)))
        ' temp\bmp under mDir must exist, since GetFiles throws otherwise, and hold no files after
        ' the run.
        Assert.Empty(Directory.GetFiles(Path.Combine(mDir, "temp", "bmp")))
    End Sub

    ''' <summary>
    ''' A file loop sorted by name, descending, stopping after two files: each file is copied under
    ''' a new name over an existing file, then c.txt is deleted and the other moved with a numbered
    ''' name, since the target exists.
    ''' </summary>
    <Fact>
    Public Sub CopyMoveAndDeleteFilesInASortedLoop()
        Dim wIn As String = Directory.CreateDirectory(Path.Combine(mDir, "in")).FullName
        Dim wOut As String = Directory.CreateDirectory(Path.Combine(mDir, "out")).FullName
        For Each wName As String In {"a.txt", "b.txt", "c.txt"}
            File.WriteAllText(Path.Combine(wIn, wName), wName)
        Next
        File.WriteAllText(Path.Combine(wOut, "b.txt"), "old")
        File.WriteAllText(Path.Combine(wOut, "c_1.txt"), "old")
        ' Descending by name gives c, b, a; the until condition ends the loop after two files, so
        ' a.txt is never processed.
        Dim wLoop As TreeDBClass = Node(mBatch, "LoopFile", "LoopFileType", "繰り返し", "chkLoopFileErrCatch=False", "chkLoopFileSort=True",
                                        "cboLoopFileSortTarget=File", "cboLoopFileSortOrder=Descending", "txtLoopFileUntil={%IF({%GET(FileLoopCount)}>2,True,False)}")
        ' First pass: c.txt is copied as c_1.txt over the existing one; second pass: b.txt becomes
        ' b_2.txt.
        Node(wLoop, "Copy", "FileCopyType", "名前を変えてコピー", "txtMoveCopyFolderTo=" & wOut, "chkMoveCopyRename=True",
             "txtMoveCopyRename={%GET(FileNameWithoutExtension)}_{%GET(FileLoopCount)}.txt", "cboMoveCopyOverlap=OverWrite")
        ' c.txt is deleted from in, and any other file is moved.
        Dim wIf As TreeDBClass = Node(wLoop, "If", "IfType", "cか", "rdoIfError=False", "txtIfCondition={%IF({%GET(FileName)}=c.txt,True,False)}")
        Node(Node(wIf, "IfThen", "IfThenType", "はい"), "Delete", "DeleteFileType", "削除")
        ' b.txt is moved unrenamed onto an existing out\b.txt; AddSeqNo writes b_0001.txt and
        ' keeps the old file.
        Node(Node(wIf, "IfElse", "IfElseType", "いいえ"), "Move", "FileMoveType", "移動", "txtMoveCopyFolderTo=" & wOut, "chkMoveCopyRename=False", "cboMoveCopyOverlap=AddSeqNo")

        Run(Path.Combine(wIn, "a.txt"), Path.Combine(wIn, "b.txt"), Path.Combine(wIn, "c.txt"))

        Assert.Empty(Errors())
        ' Ordinal ordering keeps the comparison independent of culture.
        Assert.Equal({"b.txt", "b_0001.txt", "b_2.txt", "c_1.txt"}, Directory.GetFiles(wOut).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal))
        ' The old b.txt is untouched, both b copies hold b.txt, and c_1.txt was overwritten with
        ' c.txt.
        Assert.Equal({"old", "b.txt", "b.txt", "c.txt"}, {"b.txt", "b_0001.txt", "b_2.txt", "c_1.txt"}.Select(Function(f) File.ReadAllText(Path.Combine(wOut, f))))
        Assert.Equal({"a.txt"}, Directory.GetFiles(wIn).Select(Function(f) Path.GetFileName(f)))
    End Sub

    ''' <summary>A file loop sorted on the pattern's first group, the number in each name.</summary>
    <Fact>
    Public Sub FileLoopSortsOnTheRegularExpressionGroup()
        Dim wOut As String = Directory.CreateDirectory(Path.Combine(mDir, "out")).FullName
        ' Group (\d) is the digit before .txt, so the sort keys are 3, 1, 2 and ascending gives
        ' y1, z2, x3.
        Dim wLoop As TreeDBClass = Node(mBatch, "LoopFile", "LoopFileType", "繰り返し", "chkLoopFileErrCatch=False", "chkLoopFileSort=True",
                                        "cboLoopFileSortTarget=RegExp", "txtLoopFileSortRegEx=(\d)\.txt$", "cboLoopFileSortOrder=Ascending", "txtLoopFileUntil=")
        Node(wLoop, "Copy", "FileCopyType", "コピー", "txtMoveCopyFolderTo=" & wOut, "chkMoveCopyRename=True",
             "txtMoveCopyRename={%GET(FileLoopCount)}_{%GET(FileName)}", "cboMoveCopyOverlap=OverWrite")
        ' Listed as x3, y1, z2, so the expected names can only come from the sort.
        Dim wFiles As String() = {"x3.txt", "y1.txt", "z2.txt"}.Select(Function(f) Path.Combine(mDir, f)).ToArray()
        Array.ForEach(wFiles, Sub(f) File.WriteAllText(f, ""))

        Run(wFiles)

        Assert.Empty(Errors())
        ' The loop counts 1, 2, 3 prefix the names in sorted order.
        Assert.Equal({"1_y1.txt", "2_z2.txt", "3_x3.txt"}, Directory.GetFiles(wOut).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal))
    End Sub

    ''' <summary>
    ''' Pastes, closes without saving, re-documents (annotations burned in) and images the file
    ''' with a given resolution.
    ''' </summary>
    <Fact>
    Public Sub CloseWithoutSavingThenPrintAndImage()
        Dim wFile As String = Xdw("c.xdw", 1)
        Dim wOpen As TreeDBClass = Node(mBatch, "OpenXdw", "OpenXdwType", "文書", "txtOpenXdwInputFile=" & wFile, "cboOpenXdwOpenMode=ReadWrite")
        Node(wOpen, "Rect", "PasteAnnoRectType", "矩形", "cboPasteAnnoRectOpenReference=文書", "txtPasteAnnoRectPage=1", "txtPasteAnnoRectX=1", "txtPasteAnnoRectY=1",
             "txtPasteAnnoRectWidth=5", "txtPasteAnnoRectHeight=5", "cboPasteAnnoRectBasePoint=左上", "chkPasteAnnoRectHold=False",
             "chkPasteAnnoRectFill=False", "chkPasteAnnoRectBorder=True", "cboPasteAnnoRectBorderColor=0", "txtPasteAnnoRectBorderWidth=", "chkPasteAnnoRectInside=True")
        ' NotSave drops the rectangle, so the file on disk keeps no annotation.
        Node(mBatch, "CloseXdw", "CloseXdwType", "閉じる", "cboCloseXdwOpenReference=文書", "cboCloseXdwSaveFile=NotSave")
        ' Re-documenting and imaging work on the file on disk, after the close.
        Node(mBatch, "Print", "PrintXdwType", "再DocuWorks化", "txtPrintXdwInputFile=" & wFile)
        Node(mBatch, "Imaging", "ImagingXdwType", "イメージ化", "txtImagingXdwInputFile=" & wFile, "cboImagingXdwColorForAppXdw=0",
             "cboImagingXdwDpiTypeForAppXdw=指定する", "txtImagingXdwDpiForAppXdw=200", "cboImagingXdwColorForImageXdw=1",
             "cboImagingXdwDpiTypeForImageXdw=", "txtImagingXdwDpiForImageXdw=")

        Run(wFile)

        Assert.Empty(Errors())
        Dim wXml As XElement = XElement.Load(wFile)
        Assert.Empty(wXml.Descendants("annotation"))
        ' One history entry per step, in step order.
        Assert.Equal({"ReDocument", "ImagedDocument"}, wXml.Elements("history").Select(Function(h) h.Attribute("operation").Value))
        ' Resolution 200 and color 0 come from the ForAppXdw settings, not from the image-document
        ' color 1.
        Assert.Equal({"image", "200", "0"}, {"pageType", "horRes", "color"}.Select(Function(n) wXml.Element("page").Attribute(n).Value))
    End Sub

    ''' <summary>
    ''' A macro step writes through the batch's own cyclic log and, in a second batch, through
    ''' the common log of the day; errors also go to the error log files.
    ''' </summary>
    <Fact>
    Public Sub MacroStepWritesTheBatchAndCommonLogFiles()
        Dim wBatchLog As String = Path.Combine(mDir, "batch.log")
        Dim wCommonLog As String = Path.Combine(mDir, "common.log")
        ' Adds log settings to the batch's existing BatchType thread: its own log and error log,
        ' not appended, cyclic maximum 100.
        Controls(mBatch.Thread("BatchType"), "cboBatchLog=OutLog", "txtBatchLogFile=" & wBatchLog, "txtBatchErrLogFile=" & Path.Combine(mDir, "batcherr.log"),
                 "rdoBatchLogAppend=False", "txtBatchLogCyclicMax=100")
        ' The log line reads hello 3 after LEN; bad goes to the error log.
        Node(mBatch, "Macro", "MacroType", "マクロ", "txtMacroSource={%WRITE_LOG(hello {%LEN(abc)})}{%WRITE_ERROR_LOG(bad)}")
        Dim wFile As String = Xdw("e.xdw", 1)
        Run(wFile)
        ' Common log settings go under Home\HomeType; Day puts the date into the file name.
        Controls(mConfig.Thread("Home").CreateThread("HomeType"), "txtCommonLogFile=" & wCommonLog, "txtCommonErrLogFile=", "rdoCommonLogAppend=True", "cboCommonLogAppendType=Day")
        ' A second batch in the same list, writing to the common log.
        Dim wCommon As TreeDBClass = Node(mConfig.Thread("Home").Thread("BatchList"), "Batch2", "BatchType", "バッチ2", "cboBatchLog=Common")
        Node(wCommon, "Macro", "MacroType", "マクロ", "txtMacroSource={%WRITE_LOG(common)}")
        RunBatch("バッチ2", wFile)

        Dim wLines As String = File.ReadAllText(wBatchLog)
        ' Log lines carry the batch name, as in バッチ:開始.
        Assert.Contains("バッチ:開始", wLines)
        Assert.Contains("WRITE_LOGマクロ : hello 3", wLines)
        Assert.Contains("WRITE_ERROR_LOGマクロ : bad", File.ReadAllText(Path.Combine(mDir, "batcherr.log")))
        ' The error text may appear in the batch log only as the WRITE_ERROR_LOG line itself.
        Assert.DoesNotContain("bad", File.ReadAllText(wBatchLog).Replace("WRITE_ERROR_LOGマクロ : bad", ""))
        ' common.log becomes common_ plus the current day as yyyyMMdd, then .log.
        Dim wCommonLines As String = File.ReadAllText(Path.Combine(mDir, "common_" & Date.Now.ToString("yyyyMMdd") & ".log"))
        Assert.Contains("WRITE_LOGマクロ : common", wCommonLines)
        Assert.Contains("バッチ2:終了", wCommonLines)
    End Sub

    ''' <summary>A mail step sends through the server named in the mail server list, with LOGIN.</summary>
    <Fact>
    Public Sub SendMailThroughTheListedServer()
        ' Port 0 lets the system choose a free port, read back from LocalEndpoint once started.
        Dim wListener As New TcpListener(IPAddress.Loopback, 0)
        wListener.Start()
        Dim wReceived As New List(Of String)
        ' The server runs on a pool thread; wReceived is read only after Wait returns.
        Dim wServer As Task = Task.Run(Sub() Smtp(wListener, wReceived))
        ' The mail step names this server by its text 社内; the password is saved encrypted with
        ' AppSendMailClass.SMTP_PASS and written as hex.
        Node(mConfig.Thread("Home").CreateThread("MailServerList"), "Server", "MailServerType", "社内", "txtMailServerSmtpServer=127.0.0.1",
             "txtMailServerSmtpPort=" & CType(wListener.LocalEndpoint, IPEndPoint).Port, "cboMailServerSecureType=None", "chkMailServerSmtpAuth=True",
             "cboMailServerSmtpAuthMode=Login", "txtMailServerSmtpAuthUser=user",
             "txtMailServerSmtpAuthPassword=" & CryptRc4Class.Byte2Hex(CryptRc4Class.Crypt("secret", AppSendMailClass.SMTP_PASS)))
        ' The subject becomes Done 4.
        Node(mBatch, "Mail", "SendMailType", "メール", "cboSendMailSmtpServer=社内", "txtSendMailFrom=from@example.com", "txtSendMailTo=to@example.com",
             "txtSendMailCc=cc@example.com", "txtSendMailBcc=", "txtSendMailSubject=Done {%LEN(abcd)}", "txtSendMailBody=All stamped.")

        Run(Xdw("f.xdw", 1))

        ' Wait returns False after 10 seconds, failing the test if the client never sent QUIT.
        Assert.True(wServer.Wait(10000))
        Assert.Empty(Errors())
        ' Each listed line must be among those the client sent, covering authentication,
        ' addresses, subject and body.
        For Each wLine As String In {"dXNlcg==", "c2VjcmV0", "MAIL FROM:<from@example.com>", "RCPT TO:<to@example.com>", "RCPT TO:<cc@example.com>", "Subject: Done 4", "All stamped."}
            Assert.Contains(wLine, wReceived)
        Next
    End Sub

    ''' <summary>Serves one SMTP connection (AUTH LOGIN) and keeps every line the client sends.</summary>
    Private Shared Sub Smtp(vListener As TcpListener, vReceived As List(Of String))
        ' Accepts one connection only; the listener is stopped afterwards.
        Using wClient As TcpClient = vListener.AcceptTcpClient()
            Dim wReader As New StreamReader(wClient.GetStream())
            ' AutoFlush sends each reply at once; SMTP lines end with CR LF.
            Dim wWriter As New StreamWriter(wClient.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
            wWriter.WriteLine("220 localhost")
            ' "" while reading commands, USER and PASS during AUTH LOGIN, DATA while reading the
            ' message.
            Dim wState As String = ""
            Do
                Dim wLine As String = wReader.ReadLine()
                vReceived.Add(wLine)
                ' DATA is checked first so body lines are never taken as commands; a lone "." ends
                ' the body.
                If wState = "DATA" Then
                    If wLine = "." Then wState = "" : wWriter.WriteLine("250 ok")
                ElseIf wState = "USER" OrElse wLine.StartsWith("AUTH LOGIN ") Then
                    wState = "PASS" : wWriter.WriteLine("334 UGFzc3dvcmQ6")
                ElseIf wState = "PASS" Then
                    wState = "" : wWriter.WriteLine("235 ok")
                ElseIf wLine.StartsWith("EHLO") Then
                    ' One WriteLine with an embedded CR LF sends two reply lines; the last,
                    ' without a hyphen, ends the EHLO reply and offers AUTH LOGIN.
                    wWriter.WriteLine("250-localhost" & vbCrLf & "250 AUTH LOGIN")
                ElseIf wLine = "AUTH LOGIN" Then
                    wState = "USER" : wWriter.WriteLine("334 VXNlcm5hbWU6")
                ElseIf wLine = "DATA" Then
                    wState = "DATA" : wWriter.WriteLine("354 go")
                ElseIf wLine = "QUIT" Then
                    wWriter.WriteLine("221 bye")
                    Exit Do
                Else
                    ' MAIL FROM, RCPT TO and any other command get 250.
                    wWriter.WriteLine("250 ok")
                End If
            Loop
        End Using
        vListener.Stop()
    End Sub

    ''' <summary>
    ''' An AppException in a step is logged and counted and the next step runs; the If step sees
    ''' the count; a text paste whose text comes out empty reports it and leaves no annotation.
    ''' </summary>
    <Fact>
    Public Sub ErrorsAreLoggedAndTheNextStepsRun()
        Dim wFile As String = Xdw("d.xdw", 1)
        ' The delete step runs outside any file loop, so it has no current file and reports the
        ' first error.
        Node(mBatch, "Delete", "DeleteFileType", "削除")
        ' With error mode and count 1, the failed delete sends the If to its Then branch, whose
        ' macro writes to the normal log.
        Dim wIf As TreeDBClass = Node(mBatch, "If", "IfType", "エラー判定", "rdoIfError=True", "cboIfErrorCount=1")
        Node(Node(wIf, "IfThen", "IfThenType", "はい"), "Macro", "MacroType", "マクロ", "txtMacroSource={%WRITE_LOG(エラーあり)}")
        Node(wIf, "IfElse", "IfElseType", "いいえ")
        Dim wOpen As TreeDBClass = Node(mBatch, "OpenXdw", "OpenXdwType", "文書", "txtOpenXdwInputFile=" & wFile, "cboOpenXdwOpenMode=ReadWrite")
        ' {%TRIM( )} yields empty text, giving the second error and no annotation.
        Node(wOpen, "PasteAnnoText", "PasteAnnoTextType", "テキスト貼り付け", "cboPasteAnnoTextOpenReference=文書", "txtPasteAnnoTextPage=1",
             "txtPasteAnnoTextX=20", "txtPasteAnnoTextY=10", "cboPasteAnnoTextBasePoint=左上", "cboPasteAnnoTextForeColor=0", "cboPasteAnnoTextBackColor=65793",
             "chkPasteAnnoTextWordWrap=False", "cboPasteAnnoTextDirection=0", "chkPasteAnnoTextHold=False", "chkPasteAnnoTextInside=True",
             "txtPasteAnnoTextFormat={%TRIM( )}")
        ' Close with Save still runs after the failed paste.
        Node(mBatch, "CloseXdw", "CloseXdwType", "閉じる", "cboCloseXdwOpenReference=文書", "cboCloseXdwSaveFile=Save")

        Run(wFile)

        Dim wErrors As List(Of String) = Errors()
        ' Three errors: the delete, the empty text, and a closing report that part of the
        ' processing failed.
        Assert.Equal(3, wErrors.Count)
        Assert.Contains("GETマクロのFullPathFileNameはファイルの繰り返しの中で使用してください。 処理名[削除]", wErrors(0))
        Assert.Contains("貼り付けるテキストが空文字です。", wErrors(1))
        Assert.Contains("処理の一部でエラーが発生しました。", wErrors(2))
        Assert.Contains("正常:WRITE_LOGマクロ : エラーあり", mLines)
        Assert.Contains("正常:XDW文書クローズ(文書)", mLines)
        Assert.Empty(Annotations(wFile, 1))
    End Sub

End Class
