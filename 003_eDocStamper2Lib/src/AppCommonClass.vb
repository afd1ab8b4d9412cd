Imports System.IO

''' <summary>
''' 各プログラムに共通の処理。
''' </summary>
Public Class AppCommonClass

    ''' <summary>
    ''' フォルダー内の vPattern (例 *.xdw) に合うファイルを削除する。
    ''' </summary>
    Public Shared Sub DeleteFileInFolder(ByVal vFolder As String, ByVal vPattern As String)
        For Each sFile As String In Directory.GetFiles(vFolder, vPattern)
            FileSystemClass.DeleteFile(sFile, 5)
        Next
    End Sub
End Class
