Imports System.IO
Imports eDocStamper2Lib
Imports Xunit

Public Class MacroTests

    Private Shared Function NewSettings() As TreeDBClass
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "MacroTests_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(sFolder)
        Return New TreeDBClass(Path.Combine(sFolder, "setting.db"), 256)
    End Function

    ' Expands a text as the configuration program does (FormConfig.30.vb / FormConfig.34.vb).
    Private Shared Function ParseInConfig(vConfig As TreeDBClass, vText As String) As String
        Dim sSt As New StringTokenizerOfeDocArrangementClass
        Dim sParse As New ParseOfeDocArrangementClass(sSt, New AppMacroInConfigClass(sSt, New MessageControlClass, vConfig, True).pMacro)
        sSt.Clear()
        sSt.Text = vText
        Return sParse.Entry()
    End Function

    <Fact>
    Public Sub NestedFunctionsEscapesAndUnknownNames()
        Dim sConfig As TreeDBClass = NewSettings()
        Assert.Equal("x=ABC.", ParseInConfig(sConfig, "x={%TO_UPPER({%LEFT(abcdef,{%LEN(abc)})})}."))
        Assert.Equal("a,b|c", ParseInConfig(sConfig, "{%REPLACE({%REPLACE(a-b-c,-,|,)},b|,,b||)}"))
        Assert.Equal("1" & vbTab & "2" & vbCrLf, ParseInConfig(sConfig, "{%TRIM(1|t2|rn)}"))
        Assert.Equal("{%UNKNOWN(x, y)} [L] IF(1)", ParseInConfig(sConfig, "{%UNKNOWN(x, y)} [L] IF(1)"))
    End Sub

    <Fact>
    Public Sub IfComparesNumbersOrTextAndSkipsTheOtherBranch()
        Dim sConfig As TreeDBClass = NewSettings()
        ' 10 > 9 as numbers, "10" < "9" as text
        Assert.Equal("long", ParseInConfig(sConfig, "{%IF({%LEN(abcdefghij)}>9,long,short)}"))
        Assert.Equal("yes", ParseInConfig(sConfig, "{%IF(10a<9a,yes,no)}"))
        Assert.Equal("no", ParseInConfig(sConfig, "{%IF(abc!=abc,yes,no)}"))
        Assert.Equal("ok", ParseInConfig(sConfig, "{%IF(1=2,{%RAISE_ERROR(x)},ok)}"))
        Assert.ThrowsAny(Of Exception)(Function() ParseInConfig(sConfig, "{%IF(123456789=1,a,b)}"))
    End Sub

    <Fact>
    Public Sub LoopRepeatsItsBodyWithItsIndex()
        Dim sConfig As TreeDBClass = NewSettings()
        Assert.Equal("<1:a1a2><2:a1a2>", ParseInConfig(sConfig, "{%LOOP L1 2(<[L_IDX(L1)]:{%LOOP L2 2({%TO_LOWER(A)}[L_IDX(L2)])}>)}"))
        Assert.Equal("[]", ParseInConfig(sConfig, "[{%LOOP L1 0(x)}]"))
    End Sub

    <Fact>
    Public Sub GlobalDataComesFromTheCommonSettings()
        Dim sConfig As TreeDBClass = NewSettings()
        sConfig.CreateThread("Home").CreateThread("HomeType").CreateThread("livGlobalDataList").CreateThread("ListViewItem").CreateThread("会社").CreateThread("SubItem").AddData("ACME", "String")
        Assert.Equal("\\srv\ACME\", ParseInConfig(sConfig, "\\srv\{%GET_GLOBAL_DATA(会社)}\"))
        Assert.Throws(Of AppException)(Function() ParseInConfig(sConfig, "{%GET_GLOBAL_DATA(none)}"))
    End Sub

End Class
