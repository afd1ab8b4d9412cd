' Holds the processing results that the steps of a run share, in two trees of DataClass, plus a
' stack of per-procedure error counters. mDataByName has a "ProcStatus" branch with one child per
' process name, which holds that process's result, file names, file lists and document objects. It
' also has a separate "DocuWorks" branch for the single DocuWorks object. mDataByPathKey keeps a
' file name per path key. Steps write through the Add methods and read through the matching Get
' and Exists methods, which must use the same key strings. AfterProc deletes the registered temp
' files and then closes the documents.
Imports BelvoRo

''' <summary>
''' 内部処理データ（主に処理結果）を管理するクラス
''' </summary>
Public Class AppDataManagerClass

    ''' <summary>
    ''' 処理名をキーとするデータの番地を指定するための列挙体
    ''' </summary>
    Public Enum enumObjectTypeByName
        ''' <summary>
        ''' Every member except DocuWorks selects a key inside the process name's child of
        ''' "ProcStatus"; DocuWorks selects the shared "DocuWorks" branch, which does not depend on
        ''' any process name.
        ''' </summary>
        ProcResult '処理結果
        TargetTempFiles 'アプリケーションが生成した一時ファイルの一覧
        MoveFile '処理したファイル（フルパスファイル名）
        MoveFiles '処理したファイルの一覧
        CopyFile '処理したファイル（フルパスファイル名）
        CopyFiles '処理したファイルの一覧
        FullPathFiles
        SequentialNumber '連番
        StartTime
        DocuWorks 'DocuWorksアプリケーション
        DwPage 'DocuWorks上の処理対象ページ
        DwAnnotationCollection 'DocuWorks上の注釈コレクション
        DwAnnotation 'DocuWorks上の注釈オブジェクト
    End Enum

    ''' <summary>
    ''' キー情報からの番地を指定するための列挙体
    ''' </summary>
    Public Enum enumObjectTypeByPathKey
        ''' <summary>
        ''' FileName is the only key stored under each path in mDataByPathKey.
        ''' </summary>
        FileName 'ファイル名
    End Enum

    ' 処理名をキーとした内部処理データの管理クラス
    Private mDataByName As New DataClass

    ' ルートプロシージャスタックの管理用スタック
    Private mProcStack As New Stack(Of DataClass)

    ' Path情報をキーとした内部処理データの管理クラス
    Private mDataByPathKey As New DataClass

    ' ルートプロシージャスタック情報を登録
    Public Sub PushProcStack()
        ' スタックにルートプロシージャスタック情報をPush
        Dim aCounsel As New DataClass
        ' Each new frame starts its error count at the string "0"; readers convert it with CInt or
        ' an implicit conversion, so the stored value must stay numeric text.
        aCounsel.AddData("0", "ErrorCount")
        mProcStack.Push(aCounsel)
    End Sub

    ' ルートプロシージャスタック情報を破棄
    Public Sub PopProcStack()
        ' Pop, and Peek below, throw InvalidOperationException on an empty Stack, so every
        ' PushProcStack needs a matching PopProcStack and error counts can only be read between
        ' them.
        mProcStack.Pop()
    End Sub

    ' 現在のプロシージャスタック情報を取得
    Public Function CurrentProcStack() As DataClass
        Return mProcStack.Peek()
    End Function

    ' 指定処理名が内部処理データとして登録されているか
    Public Function ExistsName(ByVal vName As String) As Boolean
        Return mDataByName.Exists(vName)
    End Function

    ' 指定処理名が指定タイプの内部処理データとして登録されているか
    Public Function ExistsTypeByName(ByVal vName As String, ByVal vType As enumObjectTypeByName) As Boolean

        ' Any exception thrown while walking the branches, for example for a process name that was
        ' never registered, ends in the Catch and gives False rather than propagating.
        Try
            Dim aData As DataClass = mDataByName
            Select Case vType
                Case enumObjectTypeByName.ProcResult
                    Return aData.Thread("ProcStatus").Thread(vName).Exists("ProcResult")
                Case enumObjectTypeByName.TargetTempFiles
                    Return aData.Thread("ProcStatus").Thread(vName).Exists("TargetTempFiles")
                Case enumObjectTypeByName.MoveFile
                    Return aData.Thread("ProcStatus").Thread(vName).Exists("MoveFile")
                Case enumObjectTypeByName.MoveFiles
                    Return aData.Thread("ProcStatus").Thread(vName).Exists("MoveFiles")
                Case enumObjectTypeByName.CopyFile
                    Return aData.Thread("ProcStatus").Thread(vName).Exists("CopyFile")
                Case enumObjectTypeByName.CopyFiles
                    Return aData.Thread("ProcStatus").Thread(vName).Exists("CopyFiles")
                Case enumObjectTypeByName.FullPathFiles
                    Return aData.Thread("ProcStatus").Thread(vName).Exists("FullPathFiles")
                Case enumObjectTypeByName.SequentialNumber
                    Return aData.Thread("ProcStatus").Thread(vName).Exists("SequentialNumber")
                Case enumObjectTypeByName.StartTime
                    Return aData.Thread("ProcStatus").Thread(vName).Exists("StartTime")
                Case enumObjectTypeByName.DocuWorks
                    ' vName is not used here because the DocuWorks object is registered once for
                    ' all process names.
                    Return aData.Thread("DocuWorks").Exists("DocuWorks")
                Case enumObjectTypeByName.DwPage
                    Return aData.Thread("ProcStatus").Thread(vName).Exists("DwPage")
                Case enumObjectTypeByName.DwAnnotationCollection
                    ' The stored key is "DwAnnotationSearchResultCollection", not the enum name,
                    ' so it must stay identical to the key written by
                    ' AddDocuWorksAnnotationSearchResultCollection.
                    Return aData.Thread("ProcStatus").Thread(vName).Exists("DwAnnotationSearchResultCollection")
                Case enumObjectTypeByName.DwAnnotation
                    Return aData.Thread("ProcStatus").Thread(vName).Exists("DwAnnotation")
                Case Else
                    Return False
            End Select

        Catch ex As Exception
            Return False
        End Try

    End Function

    ' 登録されている処理結果を取得
    Public Function GetProcResultByName(ByVal vName As String) As Boolean
        ' Unlike the list getters there is no fallback here; callers can check ExistsTypeByName
        ' with ProcResult first.
        Return mDataByName.Thread("ProcStatus").Thread(vName).DataReference("ProcResult")
    End Function

    ' 処理で生成したすべての一時ファイル（フルパスファイル名）を取得
    Public Function GetTargetTempFilesByName(ByVal vName As String) As ArrayList
        Return mDataByName.Thread("ProcStatus").Thread(vName).DataReference("TargetTempFiles")
    End Function

    ' 処理したファイル（フルパスファイル名）を取得
    Public Function GetMoveFileByName(ByVal vName As String) As String
        Return mDataByName.Thread("ProcStatus").Thread(vName).DataValue("MoveFile")
    End Function

    ' 処理したファイルのリストを取得
    Public Function GetMoveFilesByName(ByVal vName As String) As ArrayList

        Try
            ' On failure a new empty list is returned that is not stored, so adding to it
            ' registers nothing; the same holds for the CopyFiles and FullPathFiles getters below.
            Return mDataByName.Thread("ProcStatus").Thread(vName).DataReference("MoveFiles")
        Catch ex As Exception
            Return New ArrayList '空のArrayListを返す
        End Try

    End Function

    ' 処理したファイル（フルパスファイル名）を取得
    Public Function GetCopyFileByName(ByVal vName As String) As String
        Return mDataByName.Thread("ProcStatus").Thread(vName).DataValue("CopyFile")
    End Function

    ' 処理したファイルのリストを取得
    Public Function GetCopyFilesByName(ByVal vName As String) As ArrayList

        Try
            Return mDataByName.Thread("ProcStatus").Thread(vName).DataReference("CopyFiles")
        Catch ex As Exception
            Return New ArrayList '空のArrayListを返す
        End Try

    End Function

    ' 処理したファイルのフルパスファイル名のリストを取得
    Public Function GetFullPathFilesByName(ByVal vName As String) As ArrayList

        Try
            Return mDataByName.Thread("ProcStatus").Thread(vName).DataReference("FullPathFiles")
        Catch ex As Exception
            Return New ArrayList '空のArrayListを返す
        End Try

    End Function

    ' 連番を取得
    Public Function GetSequentialNumberByName(ByVal vName As String) As String
        Return mDataByName.Thread("ProcStatus").Thread(vName).DataValue("SequentialNumber")
    End Function


    ' スタートタイム取得
    Public Function GetStartTimneByName(ByVal vName As String) As String
        Return mDataByName.Thread("ProcStatus").Thread(vName).DataValue("StartTime")
    End Function

    ' 現在のエラーカウント数を取得
    Public Function GetCurrentErrorCount() As Integer
        ' The stored string is converted implicitly to Integer; only the top frame is read, even
        ' though CountUpError updates every frame.
        Return mProcStack.Peek.DataValue("ErrorCount")
    End Function

    ' 登録されているDocuWorksオブジェクトを取得
    Public Function GetDocuWorks() As DocuWorks

        Try
            ' Returns Nothing when the lookup throws, so callers must test the result before use.
            Return mDataByName.Thread("DocuWorks").DataReference("DocuWorks")
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ' 登録されているDocuWorksのページオブジェクトを取得
    Public Function GetDwPageByName(ByVal vName As String) As DocuWorksPage
        Return mDataByName.Thread("ProcStatus").Thread(vName).DataReference("DwPage")
    End Function

    ' 登録されているDocuWorksの注釈コレクションを取得
    Public Function GetDwAnotationSearchResultCollectionByName(ByVal vName As String) As DocuWorksAnnotationSearchResultCollection
        Return mDataByName.Thread("ProcStatus").Thread(vName).DataReference("DwAnnotationSearchResultCollection")
    End Function

    ' 登録されているDocuWorksの注釈オブジェクトを取得
    Public Function GetDwAnotationByName(ByVal vName As String) As DocuWorksAnnotation
        Return mDataByName.Thread("ProcStatus").Thread(vName).DataReference("DwAnnotation")
    End Function

    ' 文字列型データを内部処理データとして登録
    Public Sub AddStringByName(ByVal vName As String, ByVal vValue As String, ByVal vType As enumObjectTypeByName)

        With mDataByName
            ' Types without a Case here (ProcResult, DocuWorks and the Dw* types) fall through
            ' silently and store nothing; use AddBooleanByName or the AddDocuWorks methods for
            ' those.
            Select Case vType
                Case enumObjectTypeByName.TargetTempFiles
                    ' List types append one entry per call through AddArrayList, while MoveFile,
                    ' CopyFile, SequentialNumber and StartTime are stored as single values.
                    AddArrayList("TargetTempFiles", .CreateThread("ProcStatus"), vName, vValue)
                Case enumObjectTypeByName.MoveFile
                    .CreateThread("ProcStatus").CreateThread(vName).AddData(vValue, "MoveFile")
                Case enumObjectTypeByName.MoveFiles
                    AddArrayList("MoveFiles", .CreateThread("ProcStatus"), vName, vValue)
                Case enumObjectTypeByName.CopyFile
                    .CreateThread("ProcStatus").CreateThread(vName).AddData(vValue, "CopyFile")
                Case enumObjectTypeByName.CopyFiles
                    AddArrayList("CopyFiles", .CreateThread("ProcStatus"), vName, vValue)
                Case enumObjectTypeByName.FullPathFiles
                    AddArrayList("FullPathFiles", .CreateThread("ProcStatus"), vName, vValue)
                Case enumObjectTypeByName.SequentialNumber
                    .CreateThread("ProcStatus").CreateThread(vName).AddData(vValue, "SequentialNumber")
                Case enumObjectTypeByName.StartTime
                    .CreateThread("ProcStatus").CreateThread(vName).AddData(vValue, "StartTime")
            End Select
        End With

    End Sub

    ' DocuWorksオブジェクトを内部オブジェクトとして登録
    Public Sub AddDocuWorks(ByVal vObject As DocuWorks)

        With mDataByName
            ' Goes to the shared "DocuWorks" branch; DisconnectAndClose later finds the object
            ' there by this same key.
            .CreateThread("DocuWorks").AddReference(vObject, "DocuWorks") 'オブジェクト
        End With

    End Sub

    ' DocuWorksのページオブジェクトを内部オブジェクトとして登録
    Public Sub AddDocuWorksPage(ByVal vName As String, ByVal vObject As DocuWorksPage)

        With mDataByName
            .CreateThread("ProcStatus").CreateThread(vName).AddReference(vObject, "DwPage") 'オブジェクト
        End With

    End Sub

    ' DocuWorksの注釈コレクションを内部オブジェクトとして登録
    Public Sub AddDocuWorksAnnotationSearchResultCollection(ByVal vName As String, ByVal vObject As DocuWorksAnnotationSearchResultCollection)

        With mDataByName
            .CreateThread("ProcStatus").CreateThread(vName).AddReference(vObject, "DwAnnotationSearchResultCollection") 'オブジェクト
        End With

    End Sub

    ' DocuWorksの注釈オブジェクトを内部オブジェクトとして登録
    Public Sub AddDocuWorksAnnotation(ByVal vName As String, ByVal vObject As DocuWorksAnnotation)

        With mDataByName
            .CreateThread("ProcStatus").CreateThread(vName).AddReference(vObject, "DwAnnotation") 'オブジェクト
        End With

    End Sub

    ' 論理型データを内部処理データとして登録（種類を省くと処理結果）
    Public Sub AddBooleanByName(ByVal vName As String, ByVal vResult As Boolean, Optional ByVal vType As enumObjectTypeByName = enumObjectTypeByName.ProcResult)

        With mDataByName
            Select Case vType
                Case enumObjectTypeByName.ProcResult
                    ' Only ProcResult is handled; any other vType is ignored. The Boolean is
                    ' stored with AddReference, so GetProcResultByName reads it back with
                    ' DataReference.
                    .CreateThread("ProcStatus").CreateThread(vName).AddReference(vResult, "ProcResult")
            End Select
        End With

    End Sub

    ' エラーカウントを１つカウントアップ
    Public Sub CountUpError()

        ' Every frame on the stack is incremented, not only the top, so enclosing procedures also
        ' count errors raised in nested ones. Example: counts 1 (outer) and 0 (top) become 2 and
        ' 1.
        For Each aStackData As DataClass In mProcStack
            aStackData.AddData(CInt(aStackData.DataValue("ErrorCount")) + 1, "ErrorCount")
        Next

    End Sub

    ' エラーカウントをリセット
    Public Sub ResetCurrentErrorCount()
        ' Only the top frame goes back to "0"; outer frames keep their totals, for example 2 stays
        ' 2 in the case above.
        mProcStack.Peek.AddData("0", "ErrorCount")
    End Sub

    ''' <summary>
    ''' 内部処理データを（List型オブジェクトタイプに）追加
    ''' </summary>
    Private Sub AddArrayList(ByVal aTypeName As String, ByVal aThread As DataClass, ByVal aName As String, ByVal aObject As Object)

        With mDataByName
            ' CreateThread(aName) is called before the check, so the process name's child is
            ' reached even on its first entry.
            If aThread.CreateThread(aName).Exists(aTypeName) Then '登録されていれば、追加
                ' Values are stored as strings by CStr, which the String loop in AfterProc depends
                ' on when it reads TargetTempFiles.
                CType(aThread.CreateThread(aName).DataReference(aTypeName), ArrayList).Add(CStr(aObject))

            Else '登録されていなければ、追加
                Dim aList As New ArrayList
                aList.Add(CStr(aObject))
                aThread.CreateThread(aName).AddReference(aList, aTypeName)

            End If
        End With

    End Sub

    ' パス情報（キー）をもとに、内部処理データに登録されているファイル名を参照
    Public Function GetFileNameByPathKey(vPathKey As String) As String

        ' Reads the value written under the same key by AddDataByPathKey with FileName.
        Return mDataByPathKey.Thread(vPathKey).DataValue("FileName")

    End Function

    ' パス情報（キー）に対する内部処理データを登録
    Public Sub AddDataByPathKey(ByVal vPathOfKey As String, ByVal vString As String, ByVal vType As enumObjectTypeByPathKey)

        With mDataByPathKey
            Select Case vType
                Case enumObjectTypeByPathKey.FileName
                    ' FileName is the only key type handled; any other value stores nothing.
                    .CreateThread(vPathOfKey).AddData(vString, "FileName")
            End Select
        End With

    End Sub
    ' 後処理
    Public Sub AfterProc()

        ' 自己生成した一時ファイルの削除
        With mDataByName.CreateThread("ProcStatus") '処理名モジュールのLoop
            ' Walks each process name under "ProcStatus" and deletes every temp file registered
            ' for it; the documents are closed only after this loop.
            For Each aThreadKey As String In .Key
                Dim aThread As DataClass = .Thread(aThreadKey)
                If aThread.Exists("TargetTempFiles") Then
                    For Each aFileName As String In CType(aThread.DataReference("TargetTempFiles"), ArrayList)
                        FileSystemClass.DeleteFile(aFileName, 5)
                    Next
                End If
                aThread = Nothing
            Next
        End With

        ' DocuWorks接続の解放
        DisconnectAndClose()

    End Sub

    'DocuWorks接続の解放
    Public Sub DisconnectAndClose()

        With mDataByName '処理名モジュールのLoop
            ' Checks each top-level branch for a "DocuWorks" key, which AddDocuWorks writes into
            ' the "DocuWorks" branch, and closes all documents of that object.
            For Each aThreadKey As String In .Key
                Dim aThread As DataClass = .Thread(aThreadKey)
                If aThread.Exists("DocuWorks") Then
                    CType(aThread.DataReference("DocuWorks"), DocuWorks).CloseAllDocuments()
                End If
                aThread = Nothing
            Next
        End With

    End Sub

End Class
