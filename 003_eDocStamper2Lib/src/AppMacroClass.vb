Imports System.IO

''' <summary>
''' バッチ処理で使用するマクロ
''' </summary>
''' <remarks>
''' Joins the macro functions to a batch run: a macro name is asked of AppXdwMacroClass first,
''' then of the base functions, then of the functions here (GET, START_DATE, GET_GLOBAL_DATA and
''' the sequence numbers).
''' </remarks>
Public Class AppMacroClass
    Inherits AppBaseMacroClass

    ''' <summary>
    ''' Shared by every instance and added to the tokenizer's reserved word list in the constructor,
    ''' so the tokenizer knows these five names as words of its own.
    ''' </summary>
    Private Shared mReservedWord As New Dictionary(Of String, Boolean) From {
                {"GET", True},
                {"START_DATE", True},
                {"GET_GLOBAL_DATA", True},
                {"GET_SEQ_NO_AND_COUNT_UP", True},
                {"GET_LAST_SEQ_NO", True}
                }

    Private mAppExec As AppExecClass
    Private mDataManager As AppDataManagerClass
    Private mUserData As DataClass
    Private mConfig As TreeDBClass
    Private mXdwMacro As AppXdwMacroClass

    Public Property FileList As AppFileListClass

    Public ReadOnly Property AppExec As AppExecClass
        Get
            Return mAppExec
        End Get
    End Property

    Public ReadOnly Property DataManager As AppDataManagerClass
        Get
            Return mDataManager
        End Get
    End Property

    Public ReadOnly Property UserData As DataClass
        Get
            Return mUserData
        End Get
    End Property

    Public Sub New(ByVal vStringTokens As StringTokenizerOfeDocArrangementClass, vAppExec As AppExecClass, vDataManager As AppDataManagerClass,
                   vFileList As AppFileListClass, vUserData As DataClass, vMsg As MessageControlClass, vConfig As TreeDBClass, ByVal vServiceMode As Boolean)
        MyBase.New(vStringTokens, vMsg, vServiceMode)
        mAppExec = vAppExec
        mDataManager = vDataManager
        FileList = vFileList
        mUserData = vUserData
        mConfig = vConfig
        ' The reserved words are added at construction, before any text is parsed with this
        ' tokenizer.
        mStringTokenizer.ReservedWordList.Add(mReservedWord)
        mXdwMacro = New AppXdwMacroClass(Me)
    End Sub

    ''' <summary>The macro handed to ParseOfeDocArrangementClass.</summary>
    Public ReadOnly Property pMacro As ParseOfeDocArrangementClass.Macro
        Get
            ' Handed over as a delegate, so the parser calls back into ExecMacro for each macro it
            ' meets.
            Return AddressOf ExecMacro
        End Get
    End Property

    ' Each function set answers "" to a name it does not hold.
    Private Function ExecMacro(ByVal vMacroName As String, ByVal vArray As ArrayList) As String
        ' Names are tried in order: XDW macros first, then the base set, then the cases below. A
        ' macro whose real result is "" is also asked of the next set, which gives "" again for a
        ' name it does not hold.
        Dim wRet As String = mXdwMacro.Macro(vMacroName, vArray)
        If wRet = "" Then
            wRet = Macro(vMacroName, vArray)
        End If
        If wRet <> "" Then
            Return wRet
        End If
        Select Case vMacroName
            Case "GET"
                Return _Get(vArray)
            Case "START_DATE"
                Return StartDate(vArray)
            Case "GET_GLOBAL_DATA"
                Return AppMacroInConfigClass.GetGlobalData(mConfig, vArray)
            Case "GET_SEQ_NO_AND_COUNT_UP"
                Return GetSeqNoAndCountUp(vArray)
            Case "GET_LAST_SEQ_NO"
                ' Takes exactly one argument, the name of the sequence setting.
                If vArray.Count <> 1 Then
                    Throw New AppException("GET_LAST_SEQ_NOマクロの引数は1つ指定してください。")
                End If
                ' A name with no number taken yet in this run falls through to the final Return
                ' and gives "" rather than an error.
                If mDataManager.ExistsTypeByName(vArray.Item(0).ToString, AppDataManagerClass.enumObjectTypeByName.SequentialNumber) Then
                    Return mDataManager.GetSequentialNumberByName(vArray.Item(0).ToString)
                End If
        End Select
        ' Unknown names end here with "".
        Return ""
    End Function

    ''' <summary>
    ''' GET(名前[,処理名]): the current file of the nearest file loop, the files a step moved or
    ''' copied, and the state of the run.
    ''' </summary>
    Private Function _Get(ByVal vArray As ArrayList) As String
        If vArray.Count < 1 Then
            Throw New AppException("GETマクロの引数は1つ以上指定してください。")
        End If
        Dim wName As String = vArray.Item(0).ToString
        Select Case wName
            ' These four need the step name as a second argument and do not need a file loop.
            Case "MoveFile", "MoveFiles", "CopyFile", "CopyFiles"
                If vArray.Count <> 2 Then
                    Throw New AppException("GETマクロで" & wName & "を取得する場合は引数に処理名を指定してください。")
                End If
                Dim wProcName As String = vArray.Item(1).ToString
                Select Case wName
                    Case "MoveFile"
                        ' When no such step is recorded, the single-file forms give "". The list
                        ' forms join the file names with CR LF.
                        If mDataManager.ExistsTypeByName(wProcName, AppDataManagerClass.enumObjectTypeByName.MoveFile) Then
                            Return mDataManager.GetMoveFileByName(wProcName)
                        End If
                        Return ""
                    Case "MoveFiles"
                        Return String.Join(vbCrLf, mDataManager.GetMoveFilesByName(wProcName).ToArray)
                    Case "CopyFile"
                        If mDataManager.ExistsTypeByName(wProcName, AppDataManagerClass.enumObjectTypeByName.CopyFile) Then
                            Return mDataManager.GetCopyFileByName(wProcName)
                        End If
                        Return ""
                    Case Else
                        Return String.Join(vbCrLf, mDataManager.GetCopyFilesByName(wProcName).ToArray)
                End Select
            Case "FullPathFiles"
                ' Reads the list recorded under the name Main検索, whatever loop is running.
                Return String.Join(vbCrLf, mDataManager.GetFullPathFilesByName("Main検索").ToArray)
            Case "SettingName"
                Return mAppExec.CurrentData.DataValue("Text")
            Case "ProcName"
                ' When the current object is not a step, the name is empty.
                If TypeOf mAppExec.CurrentProcObject Is AppBaseFunctionClass Then
                    Return CType(mAppExec.CurrentProcObject, AppBaseFunctionClass).ProcName
                End If
                Return ""
        End Select

        ' The remaining names need the current file of the nearest enclosing file loop.
        Dim wLoop As AppLoopFileClass = GetCurrentLoopFile()
        If wLoop Is Nothing Then
            Throw New AppException("GETマクロの" & wName & "はファイルの繰り返しの中で使用してください。")
        End If
        Dim wFile As String = wLoop.CurrentFilePath
        Select Case wName
            Case "FullPathFileName"
                Return wFile
            Case "FileName"
                Return Path.GetFileName(wFile)
            Case "FileNameWithoutExtension"
                Return Path.GetFileNameWithoutExtension(wFile)
            Case "FolderPath"
                Return Path.GetDirectoryName(wFile)
            Case "FolderName"
                ' FolderName is the last folder of the path: C:\a\b\x.xdw gives b.
                Return Path.GetFileName(Path.GetDirectoryName(wFile))
            Case "LastWriteTime"
                Return Format(File.GetLastWriteTime(wFile), "yyyy/MM/dd HH:mm:ss")
            Case "FileCount"
                Return wLoop.FileCount.ToString
            Case "FileLoopCount"
                Return wLoop.LoopCount.ToString
            Case Else
                Throw New AppException("GETマクロの引数で指定された名前が未定義です。名前=""" + wName + """")
        End Select
    End Function

    ' The file loop that the running step is in, or the running step itself.
    Private Function GetCurrentLoopFile() As AppLoopFileClass
        Dim wProcObject As Object = mAppExec.CurrentProcObject
        ' Walks up through Parrent. For a step inside a file loop, the walk goes from the step to
        ' the loop and returns the loop; it stops with Nothing at the first parent that is not a
        ' step.
        Do While TypeOf wProcObject Is AppBaseFunctionClass
            If TypeOf wProcObject Is AppLoopFileClass Then
                Return CType(wProcObject, AppLoopFileClass)
            End If
            wProcObject = CType(wProcObject, AppBaseFunctionClass).Parrent
        Loop
        Return Nothing
    End Function

    ''' <summary>
    ''' START_DATE(処理名,書式文字列[,オプション]): the time the named step started, with DATE's
    ''' offset option.
    ''' </summary>
    Private Function StartDate(ByVal vArray As ArrayList) As String
        ' Takes two or three arguments: the step name, the format, and an optional offset option
        ' for AddDateOption.
        If vArray.Count < 2 Or vArray.Count > 3 Then
            Throw New AppException("START_DATEマクロの引数は2つか3つ指定してください。")
        End If
        Dim wDate As DateTime = GetStartTime(vArray.Item(0).ToString, "START_DATE")
        If vArray.Count = 3 Then
            wDate = AddDateOption(wDate, vArray.Item(2).ToString)
        End If
        Return CommonLibClass.FormatDateTimeJp(wDate, vArray.Item(1).ToString)
    End Function

    Private Function GetStartTime(vProcName As String, vMacroName As String) As DateTime
        If Not mDataManager.ExistsTypeByName(vProcName, AppDataManagerClass.enumObjectTypeByName.StartTime) Then
            Throw New AppException(vMacroName & "マクロで指定された処理名(" & vProcName & ")の処理はまだ実行されていません。")
        End If
        ' Start times are stored as text and parsed with RoundtripKind, so a stored UTC or offset
        ' marker keeps its kind.
        Return DateTime.Parse(mDataManager.GetStartTimneByName(vProcName), Nothing, Globalization.DateTimeStyles.RoundtripKind)
    End Function

    ''' <summary>
    ''' GET_SEQ_NO_AND_COUNT_UP(連番設定名[,リセット判定日時処理名]): gives the sequence number and
    ''' saves the next one, in the settings or, when shared, in the shared file. The number goes back
    ''' to its initial value when a reset rule has come due since the last reset day (judged by the
    ''' named step's start time, or now) and when it would pass the limit.
    ''' </summary>
    Private Function GetSeqNoAndCountUp(ByVal vArray As ArrayList) As String
        If vArray.Count < 1 Or vArray.Count > 2 Then
            Throw New AppException("GET_SEQ_NO_AND_COUNT_UPマクロの引数は1つか2つ指定してください。")
        End If
        Dim wName As String = vArray.Item(0).ToString
        ' Without a second argument, the reset is judged against the current time.
        Dim wDate As DateTime = Now
        If vArray.Count = 2 Then
            wDate = GetStartTime(vArray.Item(1).ToString, "GET_SEQ_NO_AND_COUNT_UP")
        End If
        Dim wSetting As TreeDBClass = GetSeqNoSetting(wName)
        Dim wNumber As String = wSetting.Thread("txtSeqNumber").DataValue("Text")
        Dim wLastReset As String = wSetting.Thread("txtSeqNumberLastResetDay").DataValue("Text")

        Dim wShare As TreeDBClass = Nothing
        ' When shared, the number is kept in a separate TreeDB file, read and written inside one
        ' transaction that is committed only after the next number is stored.
        If wSetting.Thread("chkSeqNumberShare").DataValue("Checked") = "True" Then
            ' The path is expanded as the configuration program expands it, by a parser of its own.
            Dim wSt As New StringTokenizerOfeDocArrangementClass
            Dim wParse As New ParseOfeDocArrangementClass(wSt, New AppMacroInConfigClass(wSt, mMsg, mConfig, mServiceMode).pMacro)
            wSt.Text = wSetting.Thread("txtSeqNumberShareFilePath").DataValue("Text")
            ' wParse.Entry() gives the expanded path text.
            wShare = New TreeDBClass(wParse.Entry(), 256)
            wShare.BeginTransaction()
        End If
        Try
            If wShare IsNot Nothing Then
                With wShare.CreateThread("連番").CreateThread(wName)
                    ' An empty 番号 means the shared file has no entry for this name yet, so the
                    ' values from the settings are used as the start.
                    If .DataValue("番号") <> "" Then
                        wNumber = .DataValue("番号")
                        wLastReset = .DataValue("最終リセット日")
                    End If
                End With
            End If

            ' Val reads leading digits and gives 0 for empty text, so an empty initial value
            ' starts at 0.
            Dim wInit As Long = CLng(Val(wSetting.Thread("txtSeqNumberInit").DataValue("Text")))
            Dim wLimit As String = wSetting.Thread("txtSeqNumberLimit").DataValue("Text")
            Dim wNo As Long = CLng(Val(wNumber))
            Dim wLast As DateTime
            ' A last reset day that does not parse, such as an empty one on first use, is set to
            ' today without resetting the number.
            If Not DateTime.TryParse(wLastReset, wLast) Then
                wLastReset = Format(wDate, "yyyy/MM/dd")
            ElseIf IsResetDue(wSetting, wLast, wDate) Then
                wNo = wInit
                wLastReset = Format(wDate, "yyyy/MM/dd")
            End If
            ' The limit is checked after the reset. With initial 1 and limit 999, a stored 1000 is
            ' given out as 1, and 1 plus the step is saved.
            If wLimit <> "" AndAlso wNo > CLng(Val(wLimit)) Then
                wNo = wInit
            End If

            ' The saved value is the next number, and the value returned is the one before the
            ' step: with number 5 and step 1, 5 is returned and 6 is stored.
            Dim wNext As String = CStr(wNo + CLng(Val(wSetting.Thread("txtSeqNumberStep").DataValue("Text"))))
            If wShare IsNot Nothing Then
                With wShare.CreateThread("連番").CreateThread(wName)
                    .AddData(wNext, "番号")
                    .AddData(wLastReset, "最終リセット日")
                End With
                ' Commit happens only on the shared path; otherwise the new values are written
                ' straight into the setting's threads.
                wShare.Commit()
            Else
                wSetting.Thread("txtSeqNumber").AddData(wNext, "Text")
                wSetting.Thread("txtSeqNumberLastResetDay").AddData(wLastReset, "Text")
            End If

            Dim wRet As String = CStr(wNo)
            If wSetting.Thread("chkSeqNumberZeroPadding").DataValue("Checked") = "True" Then
                ' Padding only widens: with length 4, 7 becomes 0007, while 12345 stays as it is.
                wRet = wRet.PadLeft(CInt(Val(wSetting.Thread("txtSeqNumberLength").DataValue("Text"))), "0"c)
            End If
            ' Recorded by name, so GET_LAST_SEQ_NO returns this padded value later in the run.
            mDataManager.AddStringByName(wName, wRet, AppDataManagerClass.enumObjectTypeByName.SequentialNumber)
            Return wRet
        Catch ex As Exception
            ' A failure after the transaction began rolls it back, so the shared file keeps its
            ' old number. Disconnect runs on every path.
            If wShare IsNot Nothing Then wShare.Rollback()
            Throw
        Finally
            If wShare IsNot Nothing Then wShare.Disconnect()
        End Try
    End Function

    ' The SequentialNumberType thread of the sequence-number setting named vName.
    Private Function GetSeqNoSetting(vName As String) As TreeDBClass
        ' Matches a setting by its Text, not by its key. String entries in the list are skipped,
        ' since only threads hold settings.
        If mConfig.ExistsOfPath("\Home\SequentialNumberList\") Then
            With mConfig.Thread("Home").Thread("SequentialNumberList")
                For Each wKey As String In .Keys
                    If .DataType(wKey) <> TreeDBClass.eDataType.TString Then
                        With .Thread(wKey)
                            If .Exists("Tag") AndAlso .DataValue("Tag") = "SequentialNumberType" AndAlso .DataValue("Text") = vName Then
                                Return .Thread("SequentialNumberType")
                            End If
                        End With
                    End If
                Next
            End With
        End If
        ' Reached when the list is missing or when no entry has that Text.
        Throw New AppException("連番設定(" & vName & ")が見つかりません。")
    End Function

    ''' <summary>
    ''' True when a reset rule of livSeqNumberReset (年毎 in a month, 月毎 on a day, 日毎, 指定日) falls
    ''' after the last reset day and not after vDate.
    ''' </summary>
    Private Function IsResetDue(vSetting As TreeDBClass, vLast As DateTime, vDate As DateTime) As Boolean
        If Not vSetting.ExistsOfPath("\livSeqNumberReset\ListViewItem\") Then
            Return False
        End If
        ' Comparisons are by day only, so the time of day in vDate does not matter.
        Dim wDay As DateTime = vDate.Date
        With vSetting.Thread("livSeqNumberReset").Thread("ListViewItem")
            For Each wKey As String In .Keys
                Dim wTiming As String = .Thread(wKey).Thread("SubItem").DataValue("Timing")
                Dim wReset As DateTime = DateTime.MaxValue
                Select Case .Thread(wKey).DataValue("Text")
                    Case "年毎"
                        wReset = New DateTime(wDay.Year, CInt(Val(wTiming)), 1)
                        ' With timing 4 and a day in month 2, the first of month 4 this year is
                        ' still ahead, so the first of month 4 a year earlier is used.
                        If wReset > wDay Then wReset = wReset.AddYears(-1)
                    Case "月毎"
                        wReset = DayInMonth(wDay, CInt(Val(wTiming)))
                        ' 月毎 likewise falls back to the previous month when this month's reset day
                        ' is still ahead.
                        If wReset > wDay Then wReset = DayInMonth(wDay.AddMonths(-1), CInt(Val(wTiming)))
                    Case "日毎"
                        wReset = wDay
                    ' An unknown rule text leaves MaxValue, which never passes the test below.
                    Case "指定日"
                        ' 指定日 uses the date written in Timing itself.
                        wReset = CDate(wTiming)
                End Select
                ' A reset is due when the reset day is today or earlier and later than the last
                ' reset. For example, with a last reset on day 3 and a 月毎 rule for day 5, the
                ' number resets on day 5 or later of the same month.
                If wReset <= wDay AndAlso wReset > vLast.Date Then
                    Return True
                End If
            Next
        End With
        Return False
    End Function

    ' The given day of vDate's month, or the month's last day when the month is shorter.
    Private Function DayInMonth(vDate As DateTime, vDay As Integer) As DateTime
        ' Day 31 in a 30-day month gives day 30; in a 28-day month it gives day 28.
        Return New DateTime(vDate.Year, vDate.Month, Math.Min(vDay, DateTime.DaysInMonth(vDate.Year, vDate.Month)))
    End Function

End Class
