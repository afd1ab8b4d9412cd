' Walks the annotation search result stored under a chosen reference name, one item at a time,
' forward or in reverse. Each annotation is stored under that same name and the current node's
' child processes run for it. An annotation already stored under the name is set aside first. It
' is written back after a normal or until-condition exit, so an enclosing step sees its own value
' again. LoopCount exposes the current 1-based position to the child processes, which receive this
' object as their parent.
Imports BelvoRo

Public Class AppLoopXdwAnnotationClass

    Inherits AppBaseFunctionClass

    ''' <summary>
    ''' Position of the item being processed. It is set at the start of each pass, before the until
    ''' check and the child run.
    ''' </summary>
    Private mLoopCount As Integer

#Region "プロパティー"
    Public ReadOnly Property LoopCount() As Integer
        Get
            Return mLoopCount
        End Get
    End Property
#End Region

#Region "初期化処理"
    Public Sub New(ByVal vAppExec As AppExecClass, ByVal vBatchKey As String, ByVal vCurrent As TreeDBClass,
          ByVal vData As AppDataManagerClass, ByVal vFileList As AppFileListClass, ByVal vMsg As MessageControlClass,
          ByVal vProcLevel As Integer, ByVal vParent As Object)

        MyBase.New(vAppExec, vBatchKey, vCurrent, vData, vFileList, vMsg, vProcLevel, vParent)

    End Sub

#End Region

#Region "実行処理"
    Public Overrides Sub Exec()
        Dim li As Long = 1

        ' loopのダイアログに指定されている変数名から参照文字列を得る。
        Dim sAnnotationReference As String = mCurrent.Thread("LoopXdwAnnotationType").Thread("cboLoopXdwAnnotationAnnotationReference").DataValue("SelectedValue")
        Dim sProcName As String = mCurrent.Parent.DataValue("Text")

        ' 繰り返しのエラー処理に設定されている値を得る。
        Dim bErrCatch As Boolean
        If mCurrent.Thread("LoopXdwAnnotationType").Thread("chkLoopXdwAnnotationErrCatch").DataValue("Checked") = "True" Then
            bErrCatch = True
        Else
            bErrCatch = False
        End If

        Dim start, last As Integer
        Dim step1 As Integer = 1
        If mCurrent.Thread("LoopXdwAnnotationType").Thread("cboLoopXdwAnnotationDirection").DataValue("SelectedValue") = "Reverse" Then
            step1 = -1
        End If

        ' アノテーションが既に有る時、待避する。
        Dim annotaion0 As DocuWorksAnnotation = Nothing
        If mData.ExistsTypeByName(sAnnotationReference, AppDataManagerClass.enumObjectTypeByName.DwAnnotation) Then
            annotaion0 = mData.GetDwAnotationByName(sAnnotationReference)
        End If

        Dim col As DocuWorksAnnotationSearchResultCollection = mData.GetDwAnotationSearchResultCollectionByName(sAnnotationReference)

        ' Forward: start climbs from 1 while last stays at Count. Reverse: last falls from Count
        ' while start stays 1. With Count 3 reversed, li goes 3, 2, 1 and last reaches 0, which
        ' ends the loop. With Count 0, no pass runs in either direction.
        If step1 = 1 Then
            start = li
            last = col.Count
        Else
            li = col.Count
            start = 1
            last = li
        End If

        Dim [until] As String = Me.mCurrent.Thread("LoopXdwAnnotationType").Thread("txtLoopXdwAnnotationUntil").DataValue("Text")
        Do While start <= last
            Try
                mLoopCount = li

                If [until] <> "" Then
                    ' The until text is expanded again on every pass, so it can depend on values
                    ' set during the previous pass. Only "true", in any letter case, stops the
                    ' loop.
                    If ParseMacro([until]).ToLower = "true" Then
                        mMsg.MessageOut("XDW文書のアノテーションの繰り返しの中断条件を満たしたため中断しました。")
                        Exit Do
                    End If
                End If

                If mAppExec.Cancel = True Then
                    mMsg.MessageOut("処理をキャンセルしました。", "SBar")
                    mMsg.MessageOut("ユーザーによりキャンセルされました。", "エラー")
                    ' Exit Sub returns here without reaching the restore step at the end of the
                    ' method, unlike the Exit Do above.
                    Exit Sub
                End If

                ' データベースを更新する。
                Dim wAnnotation As DocuWorksAnnotation = col.Item(li)
                ' Items are taken by the 1-based index li. Storing each item under the reference
                ' name is how the child processes reach the current annotation.
                mData.AddDocuWorksAnnotation(sAnnotationReference, wAnnotation)

                ' 下位プロセスを実行する。
                mAppExec.ExcProc(mCurrent, mProcLevel + 1, Me)

            Catch ex As Exception
                LoopErrProc("LoopXdwAnnotationType", "txtLoopXdwAnnotationErrorProc", "XDW文書のアノテーションの繰り返しのエラー処理でエラー", bErrCatch, ex)
            Finally
                ' This runs in Finally, so the index moves on even when the pass threw and
                ' LoopErrProc returned.
                li = li + step1
                If step1 = 1 Then
                    start = li
                Else
                    last = li
                End If
            End Try
        Loop

        ' アノテーション データを復帰する。
        If Not annotaion0 Is Nothing Then
            mData.AddDocuWorksAnnotation(sAnnotationReference, annotaion0)
        End If
    End Sub
#End Region

End Class
