Imports System.Globalization
Imports System.IO
''' <summary>
''' A log file. Append writes every line to a file named after the current day, month or year
''' ("Log.txt" becomes "Log_20240105.txt", "Log_202401.txt" or "Log_2024.txt"); Cyclic keeps only
''' the newest MaxLine lines in the one file it is given.
''' </summary>
Public Class LogClass
    Public Enum eLogType
        Append
        Cyclic
    End Enum
    Public Enum eFileCycle
        Day
        Month
        Year
    End Enum

    Private mFilePath As String
    Private mLogType As eLogType
    Private mFileCycle As eFileCycle
    Private mWriter As StreamWriter
    Private mWriterPath As String = ""

    ''' <summary>
    ''' The number of lines a cyclic log keeps.
    ''' </summary>
    Public Property MaxLine As Integer = 500

    Public Sub New(ByVal vFilePath As String, ByVal vLogType As eLogType, ByVal vFileCycle As eFileCycle)
        mFilePath = vFilePath
        mLogType = vLogType
        mFileCycle = vFileCycle
    End Sub

    ''' <summary>
    ''' The file the next line goes to.
    ''' </summary>
    Private Function GetFilePath() As String
        If mLogType = eLogType.Cyclic Then Return mFilePath
        Dim xFormat As String = If(mFileCycle = eFileCycle.Day, "yyyyMMdd", If(mFileCycle = eFileCycle.Month, "yyyyMM", "yyyy"))
        Return Path.Combine(Path.GetDirectoryName(mFilePath), Path.GetFileNameWithoutExtension(mFilePath) & "_" & DateTime.Now.ToString(xFormat, CultureInfo.InvariantCulture) & Path.GetExtension(mFilePath))
    End Function

    ''' <summary>
    ''' Writes the message after the date and time.
    ''' </summary>
    Public Sub Write(ByVal vMessage As String)
        Dim xLine As String = DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture) & " " & vMessage
        Dim xFilePath As String = GetFilePath()
        If mLogType = eLogType.Cyclic Then
            File.AppendAllText(xFilePath, xLine & vbCrLf)
            Dim xLines As String() = File.ReadAllLines(xFilePath)
            If xLines.Length > MaxLine Then
                File.WriteAllLines(xFilePath, xLines.Skip(xLines.Length - MaxLine))
            End If
        Else
            ' The file stays open until the period changes or Close is called.
            If xFilePath <> mWriterPath Then
                Close()
                mWriter = New StreamWriter(xFilePath, True) With {.AutoFlush = True}
                mWriterPath = xFilePath
            End If
            mWriter.WriteLine(xLine)
        End If
    End Sub

    Public Sub Close()
        If mWriter IsNot Nothing Then
            mWriter.Dispose()
            mWriter = Nothing
            mWriterPath = ""
        End If
    End Sub
End Class
