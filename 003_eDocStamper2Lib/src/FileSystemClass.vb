Imports System.IO

''' <summary>
''' ファイルとフォルダーの操作。操作はほかのプロセスが使用中などで失敗しても、指定回数まで待ってやり直す。
''' </summary>
Public Class FileSystemClass
    Private Const RETRY_WAIT As Integer = 500

    ' vAction を最大 vRetry 回まで試す。最後の失敗は例外のまま返す。
    Private Shared Sub Retry(ByVal vAction As Action, ByVal vRetry As Integer)
        ' Only IOException and UnauthorizedAccessException are retried, and only while attempts
        ' remain; any other exception, or the failure of the last attempt, is thrown to the
        ' caller. With vRetry = 3 the action runs at most three times with two waits between; with
        ' vRetry of 0 or less it never runs and no error is raised.
        For i As Integer = 1 To vRetry
            Try
                vAction()
                Exit Sub
            Catch ex As IOException When i < vRetry
            Catch ex As UnauthorizedAccessException When i < vRetry
            End Try
            ' Reached only after a caught failure, since success leaves through Exit Sub, so there
            ' is no wait after the last attempt.
            CommonLibClass.Sleep(RETRY_WAIT)
        Next
    End Sub

    Public Shared Sub DeleteFile(ByVal vPath As String, ByVal vRetry As Integer)
        Retry(Sub() File.Delete(vPath), vRetry)
    End Sub

    Public Shared Sub DeleteFolder(ByVal vPath As String, ByVal vRetry As Integer)
        ' Deletes recursively, so a retry after a partial failure works on whatever remains of the
        ' tree.
        Retry(Sub() Directory.Delete(vPath, True), vRetry)
    End Sub

    Public Shared Sub CopyFile(ByVal vFrom As String, ByVal vTo As String, ByVal vRetry As Integer)
        ' File.Copy does not overwrite, so an existing vTo fails each attempt and is thrown once
        ' attempts run out.
        Retry(Sub() File.Copy(vFrom, vTo), vRetry)
    End Sub

    Public Shared Sub MoveFile(ByVal vFrom As String, ByVal vTo As String, ByVal vRetry As Integer)
        Retry(Sub() File.Move(vFrom, vTo), vRetry)
    End Sub

    ''' <summary>
    ''' vPath が空いていればそのまま、あれば 名前_0001.拡張子 から順に空いている名前を返す。
    ''' </summary>
    Public Shared Function CreateFileName(ByVal vPath As String) As String
        If Not File.Exists(vPath) Then Return vPath
        Dim sBase As String = Path.Combine(Path.GetDirectoryName(vPath), Path.GetFileNameWithoutExtension(vPath))
        Dim sExtension As String = Path.GetExtension(vPath)
        Dim i As Integer = 1
        ' With report.pdf and report_0001.pdf present, this tries _0001 and then _0002 and returns
        ' report_0002.pdf; past 9999 the number just gets longer.
        Do While File.Exists(sBase & "_" & i.ToString("D4") & sExtension)
            i += 1
        Loop
        Return sBase & "_" & i.ToString("D4") & sExtension
    End Function

    ''' <summary>
    ''' ファイル名に使えない文字 \ / : * ? " &lt; &gt; | を取り除く。
    ''' </summary>
    Public Shared Function DeleteCanNotUseFileName(ByVal vName As String) As String
        Return RemoveChars(vName, "\/:*?""<>|")
    End Function

    ''' <summary>
    ''' パスに使えない文字 * ? " &lt; &gt; | を取り除く (区切りとドライブの : は残す)。
    ''' </summary>
    Public Shared Function DeleteCanNotUseFilePath(ByVal vPath As String) As String
        Return RemoveChars(vPath, "*?""<>|")
    End Function

    Private Shared Function RemoveChars(ByVal vText As String, ByVal vChars As String) As String
        For Each c As Char In vChars
            ' Removes every occurrence of each listed character, so input made only of them comes
            ' back empty.
            vText = vText.Replace(c, "")
        Next
        Return vText
    End Function
End Class
