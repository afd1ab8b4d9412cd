' Moves or copies the current document into a folder taken from the process settings, with
' optional renaming and a choice of what to do when the target name is already taken. Exec expands
' macros for the source, the folder and the new name, and validates the settings through
' CheckError. It then works out the target path from the overlap option and either transfers the
' file or, for the two XDW options when the target exists, binds the source into it through
' xdwInsertDocument. On success the target path and a True result are recorded in mData. On any
' failure a False result is recorded and an AppException is thrown.
Option Explicit On

Imports System.IO
Imports BelvoRo

Public Class AppFileMoveCopyClass
    Inherits AppBaseFunctionClass
    Public Enum eType
        Move
        Copy
    End Enum
    Private mType As eType
    Private mTypeJP As String
    ''' <summary>
    ''' mTypeJP is the verb used in every message and is assigned only in this setter. Type must
    ''' therefore be set before Exec for the messages to name the operation.
    ''' </summary>
    Public Property Type() As eType
        Get
            Return mType
        End Get
        Set(ByVal Value As eType)
            mType = Value
            If mType = eType.Move Then
                mTypeJP = "移動"
            Else
                mTypeJP = "コピー"
            End If
        End Set
    End Property
    Public Sub New(ByVal vAppExec As AppExecClass, 'APP本体
                   ByVal vBatchKey As String, '/batの/Key
                   ByVal vCurrent As TreeDBClass, 'プロセスツリー
                   ByVal vData As AppDataManagerClass, 'AppData
                   ByVal vFileList As AppFileListClass, 'AppFileList
                   ByVal vMsg As MessageControlClass, 'メッセージコントローラー
                   ByVal vProcLevel As Integer, 'プロセスの階層
                   ByVal vParent As Object 'parent AppBaseFunctionClass)
                    )
        MyBase.New(vAppExec, vBatchKey, vCurrent, vData, vFileList, vMsg, vProcLevel, vParent)
    End Sub
    ''' <summary>
    ''' CheckError runs before the existence test. When the source is missing, the method returns
    ''' with a normal message and records no ProcResult.
    ''' </summary>
    Public Overrides Sub Exec()
        Dim FromPath As String = ""
        Dim ToPath As String = ""
        Dim OverlapType As String = ""

        Dim LinkXdw As Boolean = False
        Try
            'エラーチェック
            FromPath = ParseMacro("{%GET(FullPathFileName)}")
            CheckError()
            If Not File.Exists(FromPath) Then
                mMsg.MessageOut("文書" & mTypeJP & "[" & ProcName & "] " & mTypeJP & "元のファイルが見つからないため処理をスキップします。 ファイルパス=""" & FromPath & """ """, "正常", "")
                Exit Sub
            End If
            ToPath = ParseMacro(mCurrent.Thread("txtMoveCopyFolderTo").DataValue("Text"))
            Dim FolderPath As String = ToPath
            Dim FileName As String = Path.GetFileName(FromPath)
            ' The checkbox is compared with the text "True". When it is unchecked, the source's
            ' own file name is kept. Otherwise the new name is macro-expanded and stripped of
            ' characters that a file name cannot hold.
            If mCurrent.Thread("chkMoveCopyRename").DataValue("Checked") = "True" Then
                FileName = ParseMacro(mCurrent.Thread("txtMoveCopyRename").DataValue("Text"))

                FileName = FileSystemClass.DeleteCanNotUseFileName(FileName)
            End If
            ' The folder and the file name are cleaned by separate helpers before they are joined.
            ToPath = Path.Combine(FileSystemClass.DeleteCanNotUseFilePath(FolderPath), FileName)

            OverlapType = mCurrent.Thread("cboMoveCopyOverlap").DataValue("SelectedValue")
            ' An option value that matches no case falls through to a plain move or copy.
            Select Case OverlapType
                Case "AddSeqNo"
                    ' The name returned by CreateFileName replaces ToPath, so the later move or
                    ' copy writes to that name.
                    ToPath = FileSystemClass.CreateFileName(ToPath)
                Case "OverWrite"
                    '上書きは既存ファイルの削除処理を実行しておく
                    If File.Exists(ToPath) Then
                        ' The existing file is removed first, so the move or copy that follows
                        ' does not collide with it.
                        FileSystemClass.DeleteFile(ToPath, 5)
                    End If
                Case "None"
                    ' With None, an existing target ends the process with a normal message and no
                    ' ProcResult entry.
                    If File.Exists(ToPath) Then
                        mMsg.MessageOut("文書" & mTypeJP & "[" & ProcName & "] " & mTypeJP & "先に同名のファイルが存在するため" & mTypeJP & "は行いません。Path=""" & ToPath & """", "正常", "")
                        Exit Sub
                    End If
                Case "XdwInsertFront", "XdwInsertBottom"
                    '束ね処理の場合。2017.12.27
                    LinkXdw = True
            End Select
            '束ねの場合、移動先ファイルが存在しない場合は通常のコピー
            If LinkXdw Then
                ' Binding needs an existing target. The extension check is case-insensitive on the
                ' last four characters, so "A.XDW" passes while "a.pdf" raises an AppException
                ' that the catch below rethrows unchanged.
                If File.Exists(ToPath) Then
                    If Right(ToPath, 4).ToLower() <> ".xdw" Then
                        Dim mAppe As New AppException("拡張子が.xdw以外のファイルにXDW文書の束ね処理はできません。")
                        mAppe.TitleMessage = "エラー"
                        mAppe.DetailMessage = mTypeJP & "元=""" & FromPath & """ " & mTypeJP & "先=""" & ToPath & """"
                        Throw mAppe
                    End If
                    ' For a move, the source is deleted only after the insert has been saved, so a
                    ' failed insert leaves the source in place.
                    xdwInsertDocument(FromPath, ToPath, OverlapType)
                    If mType = eType.Move Then
                        FileSystemClass.DeleteFile(FromPath, 5)
                    End If
                Else
                    '移動先が存在しない場合、通常のmove/copy
                    If mType = eType.Move Then
                        FileSystemClass.MoveFile(FromPath, ToPath, 5)
                    Else
                        FileSystemClass.CopyFile(FromPath, ToPath, 5)
                    End If
                End If
            Else
                '通常のmove/copy
                If mType = eType.Move Then
                    FileSystemClass.MoveFile(FromPath, ToPath, 5)
                Else
                    FileSystemClass.CopyFile(FromPath, ToPath, 5)
                End If
            End If
            mMsg.MessageOut("文書" & mTypeJP & "[" & ProcName & "] " & mTypeJP & "元=""" & FromPath & """ " & mTypeJP & "先=""" & ToPath & """", "正常", "")
            ' Each destination is recorded under both the singular and the plural key, for example
            ' MoveFile and MoveFiles.
            If mType = eType.Move Then
                mData.AddStringByName(ProcName, ToPath, AppDataManagerClass.enumObjectTypeByName.MoveFile)
                mData.AddStringByName(ProcName, ToPath, AppDataManagerClass.enumObjectTypeByName.MoveFiles)
            Else
                mData.AddStringByName(ProcName, ToPath, AppDataManagerClass.enumObjectTypeByName.CopyFile)
                mData.AddStringByName(ProcName, ToPath, AppDataManagerClass.enumObjectTypeByName.CopyFiles)
            End If
            mData.AddBooleanByName(ProcName, True, AppDataManagerClass.enumObjectTypeByName.ProcResult)
        Catch dwe As DocuWorksException
            mData.AddBooleanByName(ProcName, False, AppDataManagerClass.enumObjectTypeByName.ProcResult)
            Dim mAppe As New AppException(dwe.ErrorMessageSituation)
            mAppe.TitleMessage = "エラー"
            mAppe.DwApi = dwe.ErrorMessage
            mAppe.DetailMessage = mTypeJP & "元=""" & FromPath & """ " & mTypeJP & "先=""" & ToPath & """"
            Throw mAppe
        Catch app As AppException
            mData.AddBooleanByName(ProcName, False, AppDataManagerClass.enumObjectTypeByName.ProcResult)
            Throw app
        Catch ex As Exception
            mData.AddBooleanByName(ProcName, False, AppDataManagerClass.enumObjectTypeByName.ProcResult)
            Dim mAppe As New AppException(ex.Message)
            mAppe.TitleMessage = mCurrent.Parent.DataValue("Text") & "でエラー"
            mAppe.DetailMessage = mTypeJP & "元=""" & FromPath & """ " & mTypeJP & "先=""" & ToPath & """"
            Throw mAppe
        End Try
    End Sub
    ''' <summary>
    ''' XDW文書を束ねるためのメソッド
    ''' </summary>
    ''' <param name="fromPath">挿入する文書のパス</param>
    ''' <param name="toPath">挿入される文書のパス</param>
    ''' <remarks>2017.12.27 </remarks>
    Private Sub xdwInsertDocument(fromPath As String, toPath As String, overlapType As String)

        Dim dw As New BelvoRo.DocuWorks()
        '挿入位置
        Dim insertPageNumber As UInt32 = 1
        Dim password As String = "key"
        '挿入先の文書
        Dim toDocument = dw.OpenDocument(toPath, Nothing, Nothing, password)
        ' Close runs in Finally, so the target document is released even when the insert or the
        ' save throws; the exception still reaches the handlers in Exec.
        Try
            '末尾に挿入の場合
            If overlapType = "XdwInsertBottom" Then
                ' Pages + 1 appends after the last page; for example, a 3-page target receives the
                ' inserted pages starting at page 4.
                insertPageNumber = toDocument.Info.Pages + 1
            End If
            '文書を挿入。実際は束ねを行って個ファーを置換。
            toDocument.Pages.Insert(insertPageNumber, fromPath)
            toDocument.Save()
        Finally
            toDocument.Close()
        End Try
        toDocument = Nothing
        mMsg.MessageOut("ファイル" & mTypeJP & "(" & mTypeJP & "先のファイル """ & toPath & """ に束ねました。", "正常", "")

    End Sub
    Private Sub CheckError()
        ' Checks the raw setting text before macro expansion. Text that is only whitespace counts
        ' as empty, and a new name is required only when renaming is checked. Exec's general
        ' handler wraps these plain exceptions.
        If Trim(mCurrent.Thread("txtMoveCopyFolderTo").DataValue("Text")) = "" Then Throw New Exception("移動先フォルダが入力されていません。")
        If mCurrent.Thread("chkMoveCopyRename").DataValue("Checked") = "True" AndAlso Trim(mCurrent.Thread("txtMoveCopyRename").DataValue("Text")) = "" Then Throw New Exception("ファイル名が入力されていません。")
    End Sub

End Class
