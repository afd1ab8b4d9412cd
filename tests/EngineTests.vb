Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Xml.Linq
Imports eDocStamper2Lib
Imports Xunit

''' <summary>
''' Batches run through AppExecClass from a settings tree laid out as the configuration program
''' saves it, on stand-in DocuWorks documents.
''' </summary>
Public Class EngineTests
    Implements IDisposable

    Private ReadOnly mDir As String = Path.Combine(Path.GetTempPath(), "engine" & Guid.NewGuid().ToString("N"))
    Private ReadOnly mConfig As TreeDBClass
    Private ReadOnly mBatch As TreeDBClass
    Private ReadOnly mMsg As New MessageControlClass
    Private ReadOnly mLines As New List(Of String)

    Public Sub New()
        Directory.CreateDirectory(mDir)
        mConfig = New TreeDBClass(Path.Combine(mDir, "proc.ini"), 256)
        mBatch = Node(mConfig.CreateThread("Home").CreateThread("BatchList"), "Batch", "BatchType", "バッチ", "cboBatchLog=None")
        For Each wKind As String In {"正常", "エラー"}
            mMsg.RegisterObject(wKind, "Test")
        Next
        AddHandler mMsg.eMessageOut, Sub(vName As String, vControl As String, vMessage As String) mLines.Add(vName & ":" & vMessage)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mConfig.Disconnect()
        Directory.Delete(mDir, True)
    End Sub

    ''' <summary>
    ''' Adds a node thread (ThreadType "Node", Text, Tag) with its settings thread named after the
    ''' Tag, one thread per control: "txt…=v" is saved as Text, "cbo…=v" as SelectedValue, and
    ''' "chk…=v" / "rdo…=v" as Checked.
    ''' </summary>
    Private Shared Function Node(vParent As TreeDBClass, vKey As String, vTag As String, vText As String, ParamArray vControls() As String) As TreeDBClass
        Dim wNode As TreeDBClass = vParent.CreateThread(vKey)
        wNode.AddData("Node", "ThreadType")
        wNode.AddData(vText, "Text")
        wNode.AddData(vTag, "Tag")
        Dim wSettings As TreeDBClass = wNode.CreateThread(vTag)
        For Each wControl As String In vControls
            Dim wName As String = wControl.Substring(0, wControl.IndexOf("="c))
            Dim wKey As String = If(wName.StartsWith("txt"), "Text", If(wName.StartsWith("cbo"), "SelectedValue", "Checked"))
            wSettings.CreateThread(wName).AddData(wControl.Substring(wName.Length + 1), wKey)
        Next
        Return wNode
    End Function

    ''' <summary>Puts the files in the file list as the plug-in does and runs the batch.</summary>
    Private Sub Run(ParamArray vFiles() As String)
        Dim wDb As String = Path.Combine(mDir, "list.db")
        Dim wList As New AppFileListClass(wDb)
        wList.BeginTransaction()
        For i As Integer = 0 To vFiles.Length - 1
            wList.AddFileList("InputFileList", Path.GetDirectoryName(vFiles(i)), Path.GetFileName(vFiles(i)), CStr(i + 1))
        Next
        wList.Commit()
        wList.DisConnect()
        Using wExec As New AppExecClass("バッチ", "", mMsg, wDb, mConfig, New AppIniFileClass With {.ProcIniFileName = Path.Combine(mDir, "proc.ini")})
            wExec.Exec(vFiles.Length)
        End Using
    End Sub

    ''' <summary>A stand-in document of the given number of A4 pages.</summary>
    Private Function Xdw(vName As String, vPages As Integer) As String
        Dim wPath As String = Path.Combine(mDir, vName)
        Dim wRoot As New XElement("xdw")
        For i As Integer = 1 To vPages
            wRoot.Add(New XElement("page", New XAttribute("width", 210), New XAttribute("height", 297)))
        Next
        wRoot.Save(wPath)
        Return wPath
    End Function

    Private Shared Function Annotations(vFile As String, vPage As Integer) As List(Of XElement)
        Return XElement.Load(vFile).Elements("page")(vPage - 1).Elements("annotation").ToList()
    End Function

    Private Shared Function Attr(vAnnotation As XElement, vName As String) As String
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
        Dim wLoop As TreeDBClass = Node(mBatch, "LoopFile", "LoopFileType", "ファイルの繰り返し", "chkLoopFileErrCatch=False", "chkLoopFileSort=False")
        Dim wOpen As TreeDBClass = Node(wLoop, "OpenXdw", "OpenXdwType", "文書", "txtOpenXdwInputFile={%GET(FullPathFileName)}", "cboOpenXdwOpenMode=ReadWrite")
        Dim wPages As TreeDBClass = Node(wOpen, "LoopXdwPage", "LoopXdwPageType", "ページの繰り返し", "cboLoopXdwPageOpenReference=文書",
                                         "chkLoopXdwPageErrCatch=False", "cboLoopXdwPageDirection=Normal", "txtLoopXdwPageUntil=")
        Node(wPages, "If", "IfType", "2ページ目", "rdoIfError=False", "txtIfCondition={%IF({%XDW_GET(PageLoopCount)}=2,True,False)}")
        Node(wPages.Thread("If"), "IfThen", "IfThenType", "はい")
        Node(wPages.Thread("If"), "IfElse", "IfElseType", "いいえ")
        Node(wPages.Thread("If").Thread("IfThen"), "PasteAnnoText", "PasteAnnoTextType", "テキスト貼り付け",
             "cboPasteAnnoTextOpenReference=文書", "txtPasteAnnoTextPage={%XDW_GET(PageLoopCount)}", "txtPasteAnnoTextX=20", "txtPasteAnnoTextY=10",
             "cboPasteAnnoTextBasePoint=右上", "cboPasteAnnoTextForeColor=255", "cboPasteAnnoTextBackColor=65793", "chkPasteAnnoTextWordWrap=False",
             "cboPasteAnnoTextDirection=0", "txtPasteAnnoTextOrientation=", "chkPasteAnnoTextHold=True", "chkPasteAnnoTextInside=True",
             "txtPasteAnnoTextFormat=承認 {%LEN(abc)}")
        Node(wLoop, "CloseXdw", "CloseXdwType", "閉じる", "cboCloseXdwOpenReference=文書", "cboCloseXdwSaveFile=Save")

        Run(wFile)

        Assert.Empty(Errors())
        Assert.Empty(Annotations(wFile, 1))
        Assert.Empty(Annotations(wFile, 3))
        Dim wText As XElement = Annotations(wFile, 2).Single()
        Assert.Equal("テキスト", wText.Attribute("type").Value)
        Assert.Equal("承認 3", Attr(wText, "Text"))
        Assert.Equal({"右上", "20", "10", "16711680", "True"}, {Attr(wText, "Origin"), Attr(wText, "X"), Attr(wText, "Y"), Attr(wText, "ForeColor"), Attr(wText, "Hold")})
    End Sub

End Class
