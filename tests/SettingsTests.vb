Imports System.IO
Imports eDocStamper2Lib
Imports eIMSCls
Imports Xunit

Public Class SettingsTests

    Private Shared Function NewTempFolder() As String
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "SettingsTests_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(sFolder)
        Return sFolder
    End Function

    ' FileList rows of one step, in No order, as "Path|FileName".
    Private Shared Function Rows(ByVal vList As AppFileListClass, ByVal vProcName As String) As List(Of String)
        Dim sRows As New List(Of String)
        Dim sql As New SqlCreateClass(New SqlModuleSQLite(), vList.SQL)
        sql.AddTable("FileList")
        sql.Block("and", "条件", "").AddOperator("ProcNo", "=", vList.GetProcNo(vProcName), SqlCreateClass.enumDataType.T_NUMERIC, "")
        sql.Where = sql.Block("条件", SqlCreateClass.NULL_STRING, "").CreateWhere
        sql.OtherOption = "order by No asc"
        vList.SQL.Read(sql.CreateSelect, Sub(args) sRows.Add(args.Field.GetString("Path") & "|" & args.Field.GetString("FileName")), Nothing)
        Return sRows
    End Function

    <Fact>
    Public Sub FileListKeepsRowsByStepName()
        Dim sDb As String = Path.Combine(NewTempFolder(), "list.db")
        Dim sList As New AppFileListClass(sDb)
        sList.AddFileList("InputFileList", "/in", "b'2.xdw", 2)
        sList.AddFileList("InputFileList", "/in", "a.xdw", 1)
        sList.AddFileList("Other", "/in", "a.xdw", 1)
        ' The same file twice in one step breaks the key (ProcNo, Path, FileName).
        Assert.ThrowsAny(Of Exception)(Sub() sList.AddFileList("InputFileList", "/in", "a.xdw", 3))
        sList.RemoveFile("Other", "/in", "a.xdw")
        sList.DisConnect()

        sList = New AppFileListClass(sDb)
        Assert.Equal({"/in|a.xdw", "/in|b'2.xdw"}, Rows(sList, "InputFileList"))
        Assert.Empty(Rows(sList, "Other"))
        ' ClearAll(True) keeps FileList and the step numbers.
        sList.ClearAll(True)
        Assert.Equal(2, Rows(sList, "InputFileList").Count)
        sList.ClearAll(False)
        Assert.Empty(Rows(sList, "InputFileList"))
        sList.DisConnect()
    End Sub

    ' The placeholder that stands for the maker's secret password A, as in AppCommonClass.
    Private Const PASSWORD_A As String = "<PRODUCT_ID_PASSWORD_A>"

    <Fact>
    Public Sub CheckProductIDStartsTheTrialOnFirstUse()
        Dim sInfo As String = Path.Combine(NewTempFolder(), "info.db")
        Dim sLastDay As String = Format(Today.AddDays(29), "yyyy年M月d日")
        Dim sMessage As String = AppCommonClass.CheckProductID(sInfo, New TreeDBClass(sInfo, 256))
        Assert.StartsWith("試用期間中です。", sMessage)
        Assert.Contains(sLastDay, sMessage)
    End Sub

    <Fact>
    Public Sub CheckProductIDCountsFromTheStoredStartDay()
        Dim sInfo As String = Path.Combine(NewTempFolder(), "info.db")
        Dim sConfigInfo As New TreeDBClass(sInfo, 256)
        ' Stored as SetTraialDay stores the start day; a stored day is not restarted.
        Dim sStart As DateTime = Today.AddDays(-10)
        sConfigInfo.CreateThread("ProductInfo").AddData(CryptRc4Class.Byte2Hex(CryptRc4Class.Crypt(Format(sStart, "yyyy/MM/dd"), PASSWORD_A)), "TrialDay")
        Assert.StartsWith("試用期間中です。試用期間は " & Format(sStart.AddDays(29), "yyyy年M月d日"), AppCommonClass.CheckProductID(sInfo, sConfigInfo))
        sStart = Today.AddDays(-31)
        sConfigInfo.CreateThread("ProductInfo").AddData(CryptRc4Class.Byte2Hex(CryptRc4Class.Crypt(Format(sStart, "yyyy/MM/dd"), PASSWORD_A)), "TrialDay")
        Assert.Equal("試用期間を過ぎました。試用期間は " & Format(sStart.AddDays(29), "yyyy年M月d日") & " までです。",
                     AppCommonClass.CheckProductID(sInfo, sConfigInfo))
        ' A start day that does not decrypt to a date does not count as a trial.
        sConfigInfo.CreateThread("ProductInfo").AddData("00", "TrialDay")
        Assert.DoesNotContain("試用期間中です。", AppCommonClass.CheckProductID(sInfo, sConfigInfo))
    End Sub
End Class
