' Reads an INI text file into an in-memory map from section name to key/value map, lets callers
' query and edit that map, and writes it back out. Load and Save each remember the last file name
' and encoding they were given, so a later call without arguments reuses them; the constructor
' just calls Load. Multi-line values hold real CRLF breaks in memory and the two-character text
' backslash-n on disk, and Load and Save convert in opposite directions.
Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Library
''' <summary>
''' INIファイル操作クラス。
''' </summary>
Public Class IniFile
    ''' <summary>
    ''' 文字エンコーディング。
    ''' </summary>
    Private _encording As Encoding = New UTF8Encoding()
    ''' <summary>
    ''' ファイル名。
    ''' </summary>
    Private _fileName As String = Nothing
    ''' <summary>
    ''' オープンしたファイルの内容を格納する。
    ''' </summary>
    Private data As Dictionary(Of String, Dictionary(Of String, String)) = New Dictionary(Of String, Dictionary(Of String, String))()
    ''' <summary>
    ''' セクション行をマッチさせるための正規表現。
    ''' </summary>
    Private reSection As Regex = New Regex("^\s*\[\s*([^\[\]=]*?)\s*\]\s*$")
    ''' <summary>
    ''' キー・値の行にマッチさせるための正規表現。
    ''' </summary>
    Private reKeyValue As Regex = New Regex("^\s*(.*?)\s*=\s*(.*)\s*$")

    ''' <summary>
    ''' コンストラクタ。
    ''' </summary>
    ''' <param name="fileName">ファイル名。</param>
    ''' <param name="encording">ファイルの文字コード。</param>
    Public Sub New(Optional ByVal fileName As String = Nothing, Optional ByVal encording As Encoding = Nothing)
        Load(fileName, encording)
    End Sub

    ''' <summary>
    ''' ファイルからデータを読み込む。
    ''' </summary>
    ''' <param name="fileName">ファイル名。</param>
    ''' <param name="encording">ファイルの文字コード。</param>
    Public Sub Load(Optional ByVal fileName As String = Nothing, Optional ByVal encording As Encoding = Nothing)

        ' A Nothing argument keeps the stored name, so Load() with no arguments re-reads the same
        ' file.
        If fileName IsNot Nothing Then
            _fileName = fileName
        End If
        If encording IsNot Nothing Then
            _encording = encording
        End If
        ' When the file is missing, data is not cleared, so the empty or earlier-loaded contents
        ' stay and no error is raised.
        If _fileName IsNot Nothing AndAlso File.Exists(_fileName) Then
            Using reader As StreamReader = New StreamReader(_fileName, _encording)
                data.Clear()
                ' Key lines that come before any section header are stored under the empty section
                ' name.
                Dim currentSection As String = ""
                While Not reader.EndOfStream
                    Dim line As String = reader.ReadLine()
                    Dim m As Match = reSection.Match(line)
                    ' A header such as "[ main ]" gives the section name "main"; a section that
                    ' appears again later is merged into its existing map.
                    If m.Success Then
                        currentSection = m.Groups(1).Value
                    Else
                        ' Lines that are neither a header nor contain an equals sign are ignored;
                        ' the key ends at the first equals sign and is trimmed, and a repeated key
                        ' overwrites the earlier value.
                        m = reKeyValue.Match(line)
                        If m.Success Then
                            If Not data.ContainsKey(currentSection) Then
                                data(currentSection) = New Dictionary(Of String, String)()
                            End If
                            ' Chr(255) shields backslash-backslash-n so that only a single
                            ' backslash-n becomes CRLF: a\nb\\nc on disk becomes "a", CRLF, "b\nc"
                            ' in memory.
                            data(currentSection)(m.Groups(1).Value) = _
                                   m.Groups(2).Value.Replace("\\n", Chr(255)).Replace("\n", vbCrLf).Replace(Chr(255), "\n")
                        End If
                    End If
                End While
            End Using
        End If
    End Sub

    ''' <summary>
    ''' ファイルへデータを書き込む。
    ''' </summary>
    ''' <param name="fileName">ファイル名。</param>
    ''' <param name="encording">ファイルの文字コード。</param>
    Public Sub Save(Optional ByVal fileName As String = Nothing, Optional ByVal encording As Encoding = Nothing)
        If fileName IsNot Nothing Then
            _fileName = fileName
        End If
        If encording IsNot Nothing Then
            _encording = encording
        End If
        If _fileName IsNot Nothing Then
            Using writer As StreamWriter = New StreamWriter(_fileName, False, _encording)
                For Each section As KeyValuePair(Of String, Dictionary(Of String, String)) In data
                    ' Every section is written, even an empty one; the empty-named section is
                    ' written as [] and Load reads that back as the empty name.
                    writer.WriteLine("[{0}]", section.Key)
                    For Each kv As KeyValuePair(Of String, String) In section.Value
                        ' Reverses Load in the opposite order: backslash-n text first becomes
                        ' backslash-backslash-n, then CRLF becomes backslash-n, so values
                        ' round-trip.
                        writer.WriteLine("{0}={1}", kv.Key, kv.Value.Replace("\n", "\\n").Replace(vbCrLf, "\n"))
                    Next
                    writer.WriteLine()
                Next
            End Using
        End If
    End Sub

    ''' <summary>
    ''' 指定された名前のセクションが存在するかを返す。
    ''' </summary>
    '''
    ''' <param name="section">セクション名</param>
    ''' <returns>存在すれば true</returns>
    Public Function ContainsKey(ByVal section As String) As Boolean
        Return data.ContainsKey(section)
    End Function

    ''' <summary>
    ''' 指定された名前のセクションを削除する。
    ''' </summary>
    '''
    ''' <param name="key">セクション名</param>
    ''' <returns>削除に成功すれば true</returns>
    Public Function Remove(ByVal key As String) As Boolean
        If data.ContainsKey(key) Then
            Return data.Remove(key)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 全てのセクション名のコレクションを取得する。
    ''' </summary>
    Public ReadOnly Property Keys() As Dictionary(Of String, Dictionary(Of String, String)).KeyCollection
        Get
            Return data.Keys
        End Get
    End Property

    ''' <summary>
    ''' 指定された名前のセクションのキーと値を取得する。存在しない場合、引数で指定された名前で作成する。
    ''' </summary>
    ''' <param name="section">セクション名</param>
    ''' <returns>キーを格納した Dictionary</returns>
    Default Public Property Item(ByVal section As String) As Dictionary(Of String, String)
        Set
            data(section) = Value
        End Set
        Get
            ' Reading a missing section adds an empty one, which a later Save writes out; test
            ' with ContainsKey first to avoid that.
            If Not data.ContainsKey(section) Then
                data(section) = New Dictionary(Of String, String)()
            End If
            Return data(section)
        End Get
    End Property

    Public Iterator Function GetEnumerator() As IEnumerator(Of KeyValuePair(Of String, Dictionary(Of String, String)))
        For Each keyvalue As KeyValuePair(Of String, Dictionary(Of String, String)) In data
            Yield keyvalue
        Next
    End Function

End Class
End Namespace
