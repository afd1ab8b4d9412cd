Imports System.IO
Imports eDocStamper2Lib
Imports Xunit

''' <summary>
''' Tests that settings written to a TreeDBClass file come back after a reopen, that Rollback undoes
''' writes made since BeginTransaction, and that paths resolve from the thread they are called on.
''' xUnit builds a new instance for each test, so each test gets its own temp folder from the field
''' initializer and constructor. Dispose deletes that folder and its contents. Each test disconnects
''' every database it opens before it ends.
''' </summary>
Public Class TreeDBTests
    Implements IDisposable

    ''' <summary>
    ''' The "N" form of a new Guid gives each test instance its own folder name.
    ''' </summary>
    Private ReadOnly mFolder As String = Path.Combine(Path.GetTempPath(), "treedb_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly mFile As String

    Public Sub New()
        Directory.CreateDirectory(mFolder)
        mFile = Path.Combine(mFolder, "setting.db")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(mFolder, True)
    End Sub

    <Fact>
    Public Sub SettingsComeBackInOrderAfterReopen()
        Dim db As New TreeDBClass(mFile, 256)
        With db.CreateThread("Home").CreateThread("BatchList")
            For Each name In {"Batch1", "Batch2", "Batch3"}
                .CreateThread(name).AddData(name & "の処理", "Text")
            Next
            .Thread("Batch1").AddData(True, "IsExpanded")
            ' Swapping Batch1 and Batch3 is what makes the reopened order Batch3, Batch2, Batch1.
            .SwapData("Batch1", "Batch3")
        End With
        db.Disconnect()

        Dim reopened As New TreeDBClass(mFile, 256)
        Dim list = reopened.ThreadOfPath("\Home\BatchList\")
        Assert.Equal({"Batch3", "Batch2", "Batch1"}, list.Keys())
        ' Batch2 holds child data, so its entry is typed Thread rather than holding a value.
        Assert.Equal(TreeDBClass.eDataType.Thread, list.DataType("Batch2"))
        ' The Boolean True is read back as the string "True".
        Assert.Equal("True", list.Thread("Batch1").DataValue("IsExpanded"))
        ' Position 1 holds Batch3 after the swap.
        Assert.Equal("Batch3の処理", list.ThreadOfNumber(1).DataValue("Text"))
        Assert.Equal("\Home\BatchList\Batch2\", list.ThreadOfNumber(2).GetPathOfKey())
        reopened.Disconnect()
    End Sub

    <Fact>
    Public Sub RollbackUndoesWhatWasWrittenSinceBeginTransaction()
        Dim db As New TreeDBClass(mFile, 256)
        db.CreateThread("連番").AddData("1", "番号")
        db.BeginTransaction()
        db.Thread("連番").AddData("2", "番号")
        db.CreateThread("CustomColors").AddData("255", "")
        db.Rollback()
        Assert.Equal("1", db.Thread("連番").DataValue("番号"))
        ' A thread created after BeginTransaction is undone as well, not only value writes.
        Assert.False(db.Exists("CustomColors"))
        db.Disconnect()

        Dim reopened As New TreeDBClass(mFile, 256)
        ' Only 連番 reached the file, because the rolled-back thread is absent after reopening.
        Assert.Equal({"連番"}, reopened.Keys())
        reopened.Disconnect()
    End Sub

    <Fact>
    Public Sub PathsAreRelativeAndMissingThreadsReadEmptyWithoutBeingSaved()
        Dim db As New TreeDBClass(mFile, 256)
        db.CreateThread("Home").CreateThread("BatchType").CreateThread("cboBatchLog").AddData("None", "SelectedValue")
        Dim home = db.Thread("Home")
        Assert.True(home.ExistsOfPath("\BatchType\cboBatchLog\"))
        ' From the root, BatchType is not a top-level key, so the same path fails there.
        Assert.False(db.ExistsOfPath("\BatchType\cboBatchLog\"))
        Assert.Equal("None", home.ThreadOfPath("BatchType\cboBatchLog").DataValue("SelectedValue"))
        ' Reading missing threads yields empty text, and the Keys check that follows shows they
        ' were not saved.
        Assert.Equal("", db.Thread("Schedule").Thread("chkWriteLogNoFile").DataValue("Checked"))
        Assert.Equal({"Home"}, db.Keys())
        db.Disconnect()
    End Sub

End Class
