' Runs a "repeat for each file" step: it builds an ordered work list from the input file list,
' then re-runs the parent node's child procedures once for each file. ExecBeforeProc copies the
' FileList rows for the current ProcNo into FileListAfterEdit, adding a sort key.
' ReadFileListAfterEdit then reads those rows back in the configured order (GetSortOrder), and
' Exec handles each row. The tree level of the parent node plus ProcNo scope every table
' operation, so each nesting depth keeps its own rows. mProcNo must be set, as Exec does first,
' before any of the SQL helpers run.
Imports BelvoRo
Imports System.IO
Imports System.Text.RegularExpressions

Public Class AppLoopFileClass
    Inherits AppBaseFunctionClass
    Private mFileListAfterEdit As DataClass
    ''' <summary>
    ''' Process number from the "InputFileList" entry; every query here filters on it, so it stays
    ''' empty until Exec runs.
    ''' </summary>
    Private mProcNo As String
    ''' <summary>
    ''' Full path of the file being processed in the current iteration; it keeps the last path after
    ''' the loop ends.
    ''' </summary>
    Private mCurrentFilePath As String
    ''' <summary>
    ''' 1-based index of the current iteration; for example, it is 3 while the third file's child
    ''' procedures run.
    ''' </summary>
    Private mLoopCount As Integer
    Private mRecordCount As Integer

    Public ReadOnly Property LoopCount As Integer
        Get
            Return mLoopCount
        End Get
    End Property

    ''' <summary>
    ''' Counts this level's FileListAfterEdit rows, so it is meaningful only after Exec has rebuilt
    ''' them.
    ''' </summary>
    Public ReadOnly Property FileCount As Integer
        Get
            Return GetFileListAfterEditRecordCount(GetTreeLevel(mCurrent.Parent.GetPathOfKey))
        End Get
    End Property

    Public ReadOnly Property CurrentFilePath As String
        Get
            Return mCurrentFilePath
        End Get
    End Property

    Public Sub New(vAppExec As AppExecClass, vBatchKey As String, vCurrent As TreeDBClass, vData As AppDataManagerClass, vFileList As AppFileListClass, vMsg As MessageControlClass, vProcLevel As Integer, vParent As Object)
        MyBase.New(vAppExec, vBatchKey, vCurrent, vData, vFileList, vMsg, vProcLevel, vParent)
    End Sub

    ''' <summary>
    ''' Each row runs through the callback given to ReadFileListAfterEdit; setting args.Cancel stops
    ''' the read early.
    ''' </summary>
    Public Overrides Sub Exec()
        Dim mLoopCnt As Long = 1
        Dim mUntilCondition = ""
        Dim mErrorCatch As Boolean

        mMsg.MessageOut("", "SBar", "")
        ' ExecBeforeProc must run after this assignment because its delete, select and insert all
        ' filter on mProcNo.
        mProcNo = mFileList.GetProcNo("InputFileList")
        '----------------------------
        ' 前処理
        '----------------------------
        '  繰り返し前処理
        '      行ごとの器を作成する。
        'ループに入るためファイル一覧を作成する
        '  ファイルの処理順を事前にソートする
        ExecBeforeProc()

        '----------------------------
        ' 前処理終了
        '----------------------------
        If mCurrent.Thread("chkLoopFileErrCatch").DataValue("Checked") = "True" Then
            ' When checked, mErrorCatch is passed to LoopErrProc so a failure on one file can be
            ' handled there instead of as a plain error.
            mErrorCatch = True
        Else
            mErrorCatch = False
        End If

        Dim sql As SqlCreateClass = New SqlCreateClass(New SqlModuleSQLite(), mFileList.SQL)

        ' The stack depth gives each nested loop its own progress bar name; for example, an outer
        ' loop uses "プログレスバー1" and a loop inside it uses "プログレスバー2".
        If mMsg.ProgressBarStack.Count = 0 Then
            mMsg.ProgressBarStack.Push(1)
        Else
            mMsg.ProgressBarStack.Push(CInt(mMsg.ProgressBarStack.Peek) + 1)
        End If
        ' The count is taken after ExecBeforeProc, so the bar's maximum equals the number of rows
        ' the loop will read.
        Dim cnt As Integer = GetFileListAfterEditRecordCount(GetTreeLevel(mCurrent.Parent.GetPathOfKey))
        With mMsg.ProgressBarStack
            mMsg.Clear("プログレスバー" & CStr(.Peek))
            mMsg.SetMax("プログレスバー" & CStr(.Peek), cnt)
        End With
        mUntilCondition = ""
        ' The stop condition is optional; with no text the loop runs over every row unless it is
        ' cancelled.
        If mCurrent.Exists("txtLoopFileUntil") Then
            mUntilCondition = mCurrent.Thread("txtLoopFileUntil").DataValue("Text")
        End If
        Try
            ' The Finally pops this loop's progress entry even when reading throws, so an outer
            ' loop's Peek again returns its own bar.
            ReadFileListAfterEdit(Sub(args As BaseDatabase.EventArgsRead)
                                      Try
                                          mLoopCount = CInt(mLoopCnt)
                                          ' The condition is expanded and tested before each file,
                                          ' including the first, so a condition that is already
                                          ' true processes no files.
                                          If mUntilCondition.Length > 0 AndAlso ParseMacro(mUntilCondition).ToLower = "true" Then
                                              mMsg.MessageOut("ファイルの繰り返しの中断条件を満たしたため中断しました。", "正常", "")
                                              args.Cancel = True
                                              Return
                                          End If
                                          ' Checking the shared cancel flag once per file lets a
                                          ' user cancel between files; the file in progress
                                          ' finishes first.
                                          If mAppExec.Cancel Then
                                              mMsg.MessageOut("処理をキャンセルしました。", "SBar", "")
                                              mMsg.MessageOut("ユーザーによりキャンセルされました。", "エラー", "")
                                              args.Cancel = True
                                              Return
                                          End If
                                          ' The file path is registered under the parent node's
                                          ' key and under "Main検索" so that child procedures run by
                                          ' ExcProc can resolve the current file.
                                          Dim filePath As String = Path.Combine(args.Field.GetString("Path"), args.Field.GetString("FileName"))
                                          mData.AddDataByPathKey(mCurrent.Parent.GetPathOfKey, filePath, AppDataManagerClass.enumObjectTypeByPathKey.FileName)
                                          mCurrentFilePath = filePath
                                          mData.AddStringByName("Main検索", filePath, AppDataManagerClass.enumObjectTypeByName.FullPathFiles)
                                          mMsg.MessageOut(filePath & "を処理します。", "正常", "")
                                          ' This re-runs the parent node's procedures one level
                                          ' deeper and passes Me as their parent, so they can read
                                          ' LoopCount, CurrentFilePath or
                                          ' ReadParentLoopFileListGroup.
                                          mAppExec.ExcProc(mCurrent.Parent, mProcLevel + 1, Me)
                                          With mMsg.ProgressBarStack
                                              mMsg.CountUp("プログレスバー" & CStr(.Peek), 1)
                                          End With
                                          ' The counter and the progress bar advance in both the
                                          ' success path and the Catch path, so a failed file
                                          ' still counts as one iteration.
                                          mLoopCnt += 1
                                      Catch ex As Exception
                                          ' Open DocuWorks documents are closed before the error
                                          ' handler runs, so a failure partway through a file
                                          ' leaves none of its documents open.
                                          CloseXdw()
                                          LoopErrProc("LoopFileType", "txtLoopFileErrorProc", "ファイルの繰り返しのエラー処理でエラー", mErrorCatch, ex)
                                          With mMsg.ProgressBarStack
                                              mMsg.CountUp("プログレスバー" & CStr(.Peek), 1)
                                          End With
                                          mLoopCnt += 1
                                      End Try
                                  End Sub)
        Finally
            If mMsg.ProgressBarStack.Count > 0 Then
                mMsg.ProgressBarStack.Pop()
            End If
        End Try

        '--------------------------------------
        ' ファイル内部のループ終了
        '--------------------------------------
    End Sub

    ''' <summary>
    ''' 開いているDocuWorksがある場合は閉じる
    ''' </summary>
    Private Sub CloseXdw()
        ' Collects document keys from every sibling Thread whose Tag is "OpenXdwType"; the key is
        ' that thread's "Text" value.
        Dim listKeys As New List(Of String)
        With mCurrent.Parent
            For Each vKey As String In .Keys
                If .DataType(vKey) = TreeDBClass.eDataType.Thread Then
                    With .Thread(vKey)
                        If .Exists("Tag") Then
                            If .DataValue("Tag") = "OpenXdwType" Then
                                listKeys.Add(.DataValue("Text"))
                            End If
                        End If
                    End With
                End If
            Next
        End With
        ' Documents are closed only if a DocuWorks instance exists and it holds the key; keys that
        ' are not open are skipped.
        Dim xdwApp As DocuWorks = mData.GetDocuWorks
        For Each vKey As String In listKeys
            If xdwApp IsNot Nothing AndAlso
                xdwApp.Documents.ContainsKey(vKey) Then
                xdwApp.Documents(vKey).Close()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Builds "select count(*) from FileListAfterEdit" with Level and ProcNo joined by "and".
    ''' </summary>
    Private Function GetFileListAfterEditRecordCount(vLevel As Integer) As Integer
        Dim sql As New SqlCreateClass(New SqlModuleSQLite(), mFileList.SQL)

        sql.AddTable("FileListAfterEdit")
        sql.PushItem("count(*)")
        With sql
            With .Block("and", "条件", "")
                .AddOperator("Level", "=", CStr(vLevel), SqlCreateClass.enumDataType.T_STRING, "")
                .AddOperator("ProcNo", "=", mProcNo, SqlCreateClass.enumDataType.T_NUMERIC, "")
            End With
            sql.Where = .Block("条件", "SqlBlockClassNullString", "").CreateWhere
        End With
        Return mFileList.SQL.GetRecordCount(sql.CreateSelect)
    End Function
    ''' <summary>
    ''' Deletes this level's FileListGroup rows for the current ProcNo; rows at other levels are
    ''' kept.
    ''' </summary>
    Private Sub ClearGroupFileList()
        Dim sql As New SqlCreateClass(New SqlModuleSQLite(), mFileList.SQL)

        sql.AddTable("FileListGroup")
        With sql
            With .Block("and", "条件", "")
                .AddOperator("Level", "=", CStr(GetTreeLevel(mCurrent.Parent.GetPathOfKey)), SqlCreateClass.enumDataType.T_STRING, "")
                .AddOperator("ProcNo", "=", mProcNo, SqlCreateClass.enumDataType.T_NUMERIC, "")
            End With
            sql.Where = .Block("条件", "SqlBlockClassNullString", "").CreateWhere
        End With
        mFileList.SQL.ExecuteNonQuery(sql.CreateDelete)
    End Sub

    ''' <summary>
    ''' Inserts one FileListGroup row copied from the reader's Path and FileName, with the given No
    ''' and empty group columns, at the current level.
    ''' </summary>
    Private Sub InsertFileInGroupFileList(ByRef vReader As MySQLiteDataReader, ByVal vNo As Integer)
        Dim sql As New SqlCreateClass(New SqlModuleSQLite(), mFileList.SQL)

        sql.AddTable("FileListGroup")
        sql.PushItemAndValue("Level", GetTreeLevel(mCurrent.Parent.GetPathOfKey), SqlCreateClass.enumDataType.T_STRING)
        sql.PushItemAndValue("ProcNo", mProcNo, SqlCreateClass.enumDataType.T_NUMERIC)
        With vReader
            sql.PushItemAndValue("Path", vReader.GetString("Path"), SqlCreateClass.enumDataType.T_STRING)
            sql.PushItemAndValue("FileName", vReader.GetString("FileName"), SqlCreateClass.enumDataType.T_STRING)
            sql.PushItemAndValue("No", CStr(vNo), SqlCreateClass.enumDataType.T_NUMERIC)
            sql.PushItemAndValue("Group1", "", SqlCreateClass.enumDataType.T_STRING)
            sql.PushItemAndValue("Group2", "", SqlCreateClass.enumDataType.T_STRING)
        End With
        mFileList.SQL.ExecuteNonQuery(sql.CreateInsert)
    End Sub

    ''' <summary>
    ''' Rebuilds FileListAfterEdit for this level: it deletes the old rows, then inserts one row per
    ''' FileList entry in No order, numbered from 1, with Group2 holding the sort key.
    ''' </summary>
    Private Sub ExecBeforeProc()
        With mCurrent
            '繰り返し処理用の情報を抽出
            Dim vMatchRegExGroup1 As String = "", vMatchRegExGroup2 As String = "",
            vSortTarget As String = "",
            sortFileName As String = ""

            ' A sort key is prepared only when sorting is enabled; otherwise vSortTarget stays
            ' empty and Group2 is written as an empty string.
            If .Thread("chkLoopFileSort").DataValue("Checked") = "True" Then
                vSortTarget = .Thread("cboLoopFileSortTarget").DataValue("SelectedValue")
                If vSortTarget = "RegExp" Then vMatchRegExGroup2 = .Thread("txtLoopFileSortRegEx").DataValue("Text")
            End If
            Dim sql As New SqlCreateClass(New SqlModuleSQLite(), mFileList.SQL)
            sql.AddTable("FileListAfterEdit")
            With sql
                With .Block("and", "条件", "")
                    .AddOperator("Level", "=", GetTreeLevel(mCurrent.Parent.GetPathOfKey), SqlCreateClass.enumDataType.T_STRING, "")
                    .AddOperator("ProcNo", "=", mProcNo, SqlCreateClass.enumDataType.T_NUMERIC, "")
                End With
                sql.Where = .Block("条件", "SqlBlockClassNullString", "").CreateWhere
            End With
            ' Deleting first makes the rebuild repeatable; running Exec again for the same level
            ' and ProcNo does not leave duplicate rows.
            mFileList.SQL.ExecuteNonQuery(sql.CreateDelete)
            ' vNo is captured by the callback and incremented per row, so the rows get 1, 2, 3 and
            ' so on in FileList order; "order by No" falls back to this order.
            Dim vNo As Integer = 1
            ReadFileList(Sub(args As BaseDatabase.EventArgsRead)
                             Dim field As BaseDataField = args.Field
                             Dim insertSql As New SqlCreateClass(New SqlModuleSQLite(), mFileList.SQL)
                             With insertSql
                                 .AddTable("FileListAfterEdit")
                                 .PushItemAndValue("Level", CStr(GetTreeLevel(mCurrent.Parent.GetPathOfKey)), SqlCreateClass.enumDataType.T_STRING)
                                 .PushItemAndValue("ProcNo", mProcNo, SqlCreateClass.enumDataType.T_NUMERIC)
                                 .PushItemAndValue("Path", field.GetString("Path"), SqlCreateClass.enumDataType.T_STRING)
                                 .PushItemAndValue("FileName", field.GetString("FileName"), SqlCreateClass.enumDataType.T_STRING)
                                 .PushItemAndValue("No", CStr(vNo), SqlCreateClass.enumDataType.T_STRING)
                                 ' The regular-expression sort key is matched against Path & "\" &
                                 ' FileName, not against the file name alone.
                                 Dim fullPath As String = field.GetString("Path") & "\" & field.GetString("FileName")
                                 If vMatchRegExGroup1.Length > 0 Then
                                     .PushItemAndValue("Group1", CommonLibClass.GetStringWithRegEx(fullPath, vMatchRegExGroup1, RegexOptions.None), SqlCreateClass.enumDataType.T_STRING)
                                 Else
                                     .PushItemAndValue("Group1", "", SqlCreateClass.enumDataType.T_STRING)
                                 End If
                                 If vMatchRegExGroup2.Length > 0 Then
                                     .PushItemAndValue("Group2", CommonLibClass.GetStringWithRegEx(fullPath, vMatchRegExGroup2, RegexOptions.None), SqlCreateClass.enumDataType.T_STRING)
                                 Else
                                     ' sortFileName is set only for the two date targets, so it is
                                     ' read only when one of them applies.
                                     If vSortTarget = "UpdateDate" OrElse vSortTarget = "CreateDate" Then
                                         sortFileName = Path.Combine(field.GetString("Path"), field.GetString("FileName"))
                                     End If
                                     If vSortTarget = "UpdateDate" Then
                                         ' The "yyyy/MM/dd HH:mm:ss" format sorts as text in time
                                         ' order; for example, "2023/01/05 09:00:00" comes before
                                         ' "2023/11/05 09:00:00", so "Group2 asc" gives oldest
                                         ' first.
                                         .PushItemAndValue("Group2", Format(File.GetLastWriteTime(sortFileName), "yyyy/MM/dd HH:mm:ss"), SqlCreateClass.enumDataType.T_STRING)
                                     ElseIf vSortTarget = "CreateDate" Then
                                         .PushItemAndValue("Group2", Format(File.GetCreationTime(sortFileName), "yyyy/MM/dd HH:mm:ss"), SqlCreateClass.enumDataType.T_STRING)
                                     Else
                                         .PushItemAndValue("Group2", "", SqlCreateClass.enumDataType.T_STRING)
                                     End If
                                 End If
                             End With
                             mFileList.SQL.ExecuteNonQuery(insertSql.CreateInsert)
                             vNo += 1
                         End Sub)
        End With
    End Sub

    ''' <summary>
    ''' Reads this level's rows with the ORDER BY clause from GetSortOrder and passes each row to
    ''' readLoopBlock.
    ''' </summary>
    Private Sub ReadFileListAfterEdit(ByVal readLoopBlock As BaseDatabase.DelegateReadFetchBlock)
        Dim sql As New SqlCreateClass(New SqlModuleSQLite(), mFileList.SQL)

        sql.AddTable("FileListAfterEdit")
        sql.PushItem("*")
        With sql
            With .Block("and", "条件", "")
                .AddOperator("Level", "=", GetTreeLevel(mCurrent.Parent.GetPathOfKey), SqlCreateClass.enumDataType.T_STRING, "")
                .AddOperator("ProcNo", "=", mProcNo, SqlCreateClass.enumDataType.T_NUMERIC, "")
            End With
            sql.Where = .Block("条件", "SqlBlockClassNullString", "").CreateWhere
            sql.OtherOption = GetSortOrder()
        End With
        mFileList.SQL.Read(sql.CreateSelect(), readLoopBlock, Nothing)
    End Sub
    ''' <summary>
    ''' Reads the raw input list for the ProcNo across all levels, in No order; it is the source
    ''' that ExecBeforeProc copies.
    ''' </summary>
    Private Sub ReadFileList(ByVal readLoopBlock As BaseDatabase.DelegateReadFetchBlock)
        Dim sql As New SqlCreateClass(New SqlModuleSQLite(), mFileList.SQL)

        sql.AddTable("FileList")
        sql.PushItem("*")
        With sql
            With .Block("and", "条件", "")
                .AddOperator("ProcNo", "=", mProcNo, SqlCreateClass.enumDataType.T_NUMERIC, "")
            End With
            sql.Where = .Block("条件", "SqlBlockClassNullString", "").CreateWhere
            sql.OtherOption = "order by No asc"
        End With
        mFileList.SQL.Read(sql.CreateSelect(), readLoopBlock, Nothing)
    End Sub
    ''' <summary>
    ''' Reads FileListGroup rows one tree level above this loop's parent, which is the enclosing
    ''' level's group list, in No order.
    ''' </summary>
    Public Sub ReadParentLoopFileListGroup(ByVal readLoopBlock As BaseDatabase.DelegateReadFetchBlock)
        Dim sql As New SqlCreateClass(New SqlModuleSQLite(), mFileList.SQL)
        sql.AddTable("FileListGroup")
        sql.PushItem("*")
        With sql
            With .Block("and", "条件", "")
                .AddOperator("Level", "=", GetTreeLevel(mCurrent.Parent.GetPathOfKey) - 1, SqlCreateClass.enumDataType.T_STRING, "")
                .AddOperator("ProcNo", "=", mProcNo, SqlCreateClass.enumDataType.T_NUMERIC, "")
            End With
            sql.Where = .Block("条件", "SqlBlockClassNullString", "").CreateWhere
            sql.OtherOption = "order by No asc"
        End With
        mFileList.SQL.Read(sql.CreateSelect(), readLoopBlock, Nothing)

    End Sub


    ''' <summary>
    ''' Builds the ORDER BY clause from the sort settings. Any order value other than "Ascending"
    ''' gives descending. Exactly one expression is added, or none when sorting is off or the target
    ''' is unrecognized.
    ''' </summary>
    Private Function GetSortOrder() As String
        Dim data As New DataClass
        With mCurrent
            If .Thread("chkLoopFileSort").DataValue("Checked") = "True" Then
                Select Case .Thread("cboLoopFileSortTarget").DataValue("SelectedValue")
                    Case "File"
                        If .Thread("cboLoopFileSortOrder").DataValue("SelectedValue") = "Ascending" Then
                            data.AddData("FileName asc", "")
                        Else
                            data.AddData("FileName desc", "")
                        End If
                    Case "FullPath"
                        If .Thread("cboLoopFileSortOrder").DataValue("SelectedValue") = "Ascending" Then
                            data.AddData("Path asc, FileName asc", "")
                        Else
                            data.AddData("Path desc, FileName desc", "")
                        End If
                    ' All three targets sort on Group2, which ExecBeforeProc filled with either
                    ' the regular-expression match or the formatted timestamp.
                    Case "RegExp", "UpdateDate", "CreateDate"
                        If .Thread("cboLoopFileSortOrder").DataValue("SelectedValue") = "Ascending" Then
                            data.AddData("Group2 asc", "")
                        Else
                            data.AddData("Group2 desc", "")
                        End If
                End Select
            End If
        End With
        ' If sorting is disabled or the target matches no case, the data is empty and the loop
        ' falls back to "order by No", which is the input list's original order.
        Dim vOrder As String = data.GetAllDataValue(",")
        If vOrder.Length = 0 Then
            Return "order by No"
        Else
            Return "order by " & vOrder
        End If

    End Function
End Class
