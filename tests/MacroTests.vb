Imports System.IO
Imports eDocStamper2Lib
Imports Xunit

''' <summary>
''' The macro language through the parser as AppExecClass joins it (and as the configuration
''' program does, for GET_GLOBAL_DATA).
''' </summary>
Public Class MacroTests

    ''' <summary>
    ''' xUnit creates a new instance for every test, so each test gets its own folder, settings
    ''' database, file list and proc file.
    ''' </summary>
    Private ReadOnly mFolder As String = Path.Combine(Path.GetTempPath(), "MacroTests_" & Guid.NewGuid.ToString("N"))
    Private ReadOnly mConfig As TreeDBClass
    Private ReadOnly mBatch As TreeDBClass

    Public Sub New()
        Directory.CreateDirectory(mFolder)
        mConfig = New TreeDBClass(Path.Combine(mFolder, "setting.db"), 256)
        ' mBatch is the settings thread of the node Batch1 under Home\BatchList; its Text, バッチ1,
        ' is the name NewExec passes to AppExecClass.
        mBatch = AddNode(mConfig.CreateThread("Home").CreateThread("BatchList").CreateThread("Batch1"), "BatchType", "バッチ1")
    End Sub

    ' Makes vThread a node (ThreadType, Tag, Text) and gives its settings thread, named after the Tag.
    Private Shared Function AddNode(vThread As TreeDBClass, vTag As String, vText As String) As TreeDBClass
        vThread.AddData("Node", "ThreadType")
        vThread.AddData(vTag, "Tag")
        vThread.AddData(vText, "Text")
        Return vThread.CreateThread(vTag)
    End Function

    ''' <summary>
    ''' Each call builds a new AppExecClass over the same settings and file list paths, with the
    ''' proc ini file kept in the test folder.
    ''' </summary>
    Private Function NewExec(vMsg As MessageControlClass) As AppExecClass
        Dim sIni As New AppIniFileClass With {.ProcIniFileName = Path.Combine(mFolder, "proc.ini")}
        Return New AppExecClass("バッチ1", "", vMsg, Path.Combine(mFolder, "list.db"), mConfig, sIni)
    End Function

    Private Function Parse(vText As String) As String
        Return NewExec(New MessageControlClass).ParseMacro(vText)
    End Function

    <Fact>
    Public Sub NestedFunctionsEscapesAndUnknownNames()
        ' Inner macros are evaluated first: LEN(abc) gives 3, LEFT(abcdef,3) gives abc, TO_UPPER
        ' gives ABC; text outside the braces is kept as it is.
        Assert.Equal("x=ABC.", Parse("x={%TO_UPPER({%LEFT(abcdef,{%LEN(abc)})})}."))
        ' "|," is a literal comma and "||" a literal pipe, and an inner result is not split again.
        ' The inner call turns a-b-c into a,b,c, and the outer call replaces "b," with "b|",
        ' giving a,b|c.
        Assert.Equal("a,b|c", Parse("{%REPLACE({%REPLACE(a-b-c,-,|,)},b|,,b||)}"))
        ' "|t" becomes a tab and "|rn" a CR LF pair, and the expected text still ends with that
        ' line break after TRIM.
        Assert.Equal("1" & vbTab & "2" & vbCrLf, Parse("{%TRIM(1|t2|rn)}"))
        ' Unknown macro names, bare brackets and an IF without the {% prefix pass through
        ' unchanged.
        Assert.Equal("{%UNKNOWN(x, y)} [L] IF(1)", Parse("{%UNKNOWN(x, y)} [L] IF(1)"))
        ' STRING repeats its text the given number of times, so an empty text repeated three times
        ' gives nothing.
        Assert.Equal("[--][]", Parse("[{%STRING(-,2)}][{%STRING(,3)}]"))
    End Sub

    <Fact>
    Public Sub IfComparesNumbersOrTextAndSkipsTheOtherBranch()
        ' 10 > 9 as numbers, "10" < "9" as text
        Assert.Equal("long", Parse("{%IF({%LEN(abcdefghij)}>9,long,short)}"))
        ' 10a and 9a are not numbers, so they are compared as text, and "10a" sorts before "9a".
        Assert.Equal("yes", Parse("{%IF(10a<9a,yes,no)}"))
        ' The spaces around the operator do not make the sides differ: abc equals abc, so != is
        ' false.
        Assert.Equal("no", Parse("{%IF(abc != abc,yes,no)}"))
        ' The false branch is chosen and RAISE_ERROR is never evaluated; otherwise the call would
        ' throw.
        Assert.Equal("ok", Parse("{%IF(1=2,{%RAISE_ERROR(x)},ok)}"))
        Assert.Throws(Of AppException)(Function() Parse("{%IF(123456789=1,a,b)}"))
        ' decimals are compared as they are, not rounded to whole numbers
        Assert.Equal("no", Parse("{%IF(1.5=2,yes,no)}"))
    End Sub

    <Fact>
    Public Sub LoopRepeatsItsBodyWithItsIndex()
        ' The outer loop runs twice, and on each pass the inner loop runs twice with its own
        ' index, giving a1a2 inside each <n:...>; [L_IDX(name)] reads the index of the loop with
        ' that name.
        Assert.Equal("<1:a1a2><2:a1a2>", Parse("{%LOOP L1 2(<[L_IDX(L1)]:{%LOOP L2 2({%TO_LOWER(A)}[L_IDX(L2)])}>)}"))
        ' A count of 0 runs the body no times, leaving nothing between the brackets.
        Assert.Equal("[]", Parse("[{%LOOP L1 0(x)}]"))
        ' The loop sits in the branch that is not chosen and is skipped, so only b is output.
        Assert.Equal("[b]", Parse("[{%IF(1=2,{%LOOP L1 0(x)}a,b)}]"))
    End Sub

    <Fact>
    Public Sub GlobalDataComesFromTheCommonSettings()
        ' Global data is read from Home\HomeType\livGlobalDataList, with one ListViewItem per name
        ' and the value in the String data of its SubItem.
        mConfig.Thread("Home").CreateThread("HomeType").CreateThread("livGlobalDataList").CreateThread("ListViewItem").CreateThread("会社").CreateThread("SubItem").AddData("ACME", "String")
        Assert.Equal("\\srv\ACME\", Parse("\\srv\{%GET_GLOBAL_DATA(会社)}\"))
        ' An unknown name raises AppException instead of giving empty text.
        Assert.Throws(Of AppException)(Function() Parse("{%GET_GLOBAL_DATA(none)}"))
        ' the configuration program's parser (FormConfig.LoadAndContextMenu.vb)
        Dim sSt As New StringTokenizerOfeDocArrangementClass
        Dim sParse As New ParseOfeDocArrangementClass(sSt, New AppMacroInConfigClass(sSt, New MessageControlClass, mConfig, False).pMacro)
        sSt.Text = "{%TO_LOWER({%GET_GLOBAL_DATA(会社)})}"
        Assert.Equal("acme", sParse.Entry())
    End Sub

    <Fact>
    Public Sub GetGivesTheCurrentFileOfTheFileLoop()
        ' mBatch.Parent is the Batch1 node, so the tree becomes Batch1, then Loop1, then Macro1.
        Dim sLoop As TreeDBClass = mBatch.Parent.CreateThread("Loop1")
        AddNode(sLoop, "LoopFileType", "ファイルの繰り返し1")
        AddNode(sLoop.CreateThread("Macro1"), "MacroType", "マクロ1").CreateThread("txtMacroSource").AddData(
            "{%WRITE_LOG({%GET(FileNameWithoutExtension)} {%GET(FolderName)} {%GET(FileLoopCount)}/{%GET(FileCount)} {%GET(SettingName)} {%GET(ProcName)} {%START_DATE(ファイルの繰り返し1,yyyy)})}", "Text")
        ' Two empty files are registered in InputFileList of the same list.db that NewExec passes,
        ' and the connection is closed before the run opens it.
        Dim sList As New AppFileListClass(Path.Combine(mFolder, "list.db"))
        For Each sName As String In {"a.txt", "b.txt"}
            File.WriteAllText(Path.Combine(mFolder, sName), "")
            sList.AddFileList("InputFileList", mFolder, sName, sList.GetProcNo("InputFileList"))
        Next
        sList.DisConnect()
        Dim sMsg As New MessageControlClass
        Dim sLines As New List(Of String)
        sMsg.RegisterObject("正常", "Test")
        ' Only messages starting with WRITE_LOG are kept; the run's other messages reach the same
        ' handler.
        AddHandler sMsg.eMessageOut, Sub(vName, vControl, vMessage) If vMessage.StartsWith("WRITE_LOG") Then sLines.Add(vMessage)
        NewExec(sMsg).Exec(2)
        Dim sFolderName As String = Path.GetFileName(mFolder)
        ' FileLoopCount counts 1 and then 2 out of a FileCount of 2, SettingName gives the batch
        ' text and ProcName gives the macro step's text.
        Assert.Equal({"WRITE_LOGマクロ : a " & sFolderName & " 1/2 バッチ1 マクロ1 " & Now.Year, "WRITE_LOGマクロ : b " & sFolderName & " 2/2 バッチ1 マクロ1 " & Now.Year}, sLines)
    End Sub

    <Fact>
    Public Sub SequenceNumbersCountUpResetAndContinueFromTheSharedFile()
        With mConfig.Thread("Home").CreateThread("SequentialNumberList")
            ' 連番1: reset daily, last reset yesterday, three digits
            With AddNode(.CreateThread("Seq1"), "SequentialNumberType", "連番1")
                ' The number stands at 8, but the last reset was yesterday, so the daily reset
                ' applies first and restarts at init 1. Padded to three digits this gives 001 and
                ' then 002, and GET_LAST_SEQ_NO returns 002 without counting up.
                For Each sPair As String() In {({"txtSeqNumber", "8"}), ({"txtSeqNumberStep", "1"}), ({"txtSeqNumberInit", "1"}), ({"txtSeqNumberLength", "3"}), ({"txtSeqNumberLastResetDay", Format(Now.AddDays(-1), "yyyy/MM/dd")})}
                    .CreateThread(sPair(0)).AddData(sPair(1), "Text")
                Next
                .CreateThread("chkSeqNumberZeroPadding").AddData("True", "Checked")
                .CreateThread("livSeqNumberReset").CreateThread("ListViewItem").CreateThread("日毎").AddData("日毎", "Text")
            End With
            ' 連番2: shared, step 10, limit 50, reset on the 1st of each month (done this month)
            With AddNode(.CreateThread("Seq2"), "SequentialNumberType", "連番2")
                ' The share path holds a macro: {%TO_LOWER(SEQ)} expands to seq, so the file used
                ' is the seq.db written below.
                For Each sPair As String() In {({"txtSeqNumber", "1"}), ({"txtSeqNumberStep", "10"}), ({"txtSeqNumberInit", "5"}), ({"txtSeqNumberLimit", "50"}), ({"txtSeqNumberShareFilePath", Path.Combine(mFolder, "{%TO_LOWER(SEQ)}.db")})}
                    .CreateThread(sPair(0)).AddData(sPair(1), "Text")
                Next
                .CreateThread("chkSeqNumberShare").AddData("True", "Checked")
                With .CreateThread("livSeqNumberReset").CreateThread("ListViewItem").CreateThread("月毎_1")
                    .AddData("月毎", "Text")
                    .CreateThread("SubItem").AddData("1", "Timing")
                End With
            End With
        End With
        ' The shared file holds 31 with a last reset on the 1st of this month, so no reset is due,
        ' and the shared number is used instead of the local 1.
        Dim sShare As New TreeDBClass(Path.Combine(mFolder, "seq.db"), 256)
        sShare.CreateThread("連番").CreateThread("連番2").AddData("31", "番号")
        sShare.Thread("連番").Thread("連番2").AddData(Format(New DateTime(Now.Year, Now.Month, 1), "yyyy/MM/dd"), "最終リセット日")
        sShare.Disconnect()

        Dim sExec As AppExecClass = NewExec(New MessageControlClass)
        Assert.Equal("001 002 002", sExec.ParseMacro("{%GET_SEQ_NO_AND_COUNT_UP(連番1)} {%GET_SEQ_NO_AND_COUNT_UP(連番1)} {%GET_LAST_SEQ_NO(連番1)}"))
        ' Two count-ups from the reset value of 1 leave 3 stored as the next number.
        Assert.Equal("3", mConfig.ThreadOfPath("\Home\SequentialNumberList\Seq1\SequentialNumberType\txtSeqNumber\").DataValue("Text"))
        ' 31, then 41 with step 10; the next value, 51, is over the limit of 50, so the number
        ' restarts at init 5, and 5 plus 10 is stored as 15.
        Assert.Equal("31 41 5", sExec.ParseMacro("{%GET_SEQ_NO_AND_COUNT_UP(連番2)} {%GET_SEQ_NO_AND_COUNT_UP(連番2)} {%GET_SEQ_NO_AND_COUNT_UP(連番2)}"))
        ' The shared file is reopened after the run to read what the run wrote back.
        sShare = New TreeDBClass(Path.Combine(mFolder, "seq.db"), 256)
        Assert.Equal("15", sShare.Thread("連番").Thread("連番2").DataValue("番号"))
        Assert.Throws(Of AppException)(Function() sExec.ParseMacro("{%GET_SEQ_NO_AND_COUNT_UP(none)}"))
    End Sub

End Class
