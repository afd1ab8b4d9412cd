' Evaluates named user-format macro functions, such as TRIM, MID or DATE, over argument lists and
' returns each result as a string. The constructor registers the shared reserved-word table with
' the tokenizer it is given. Macro then picks the private function whose Case label matches the
' name. Each function checks its argument count and types, throws AppException on misuse, and
' otherwise returns text, often empty for side-effect functions. The message box and clipboard
' functions return an empty string when the service-mode flag is set. Clipboard access hands its
' text through a private field to a short-lived STA worker thread.
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.IO

Public Class AppBaseMacroClass
	'ユーザ書式マクロトークン解析クラス
	Protected mStringTokenizer As StringTokenizerOfeDocArrangementClass
    ''' <summary>
    ''' Message sink shared by the logging and file functions; each success is reported through
    ''' MessageOut with a status label.
    ''' </summary>
    Protected mMsg As MessageControlClass
    ''' <summary>
    ''' When True, the message box and both clipboard functions return an empty string at once,
    ''' before any argument check, so malformed calls to them do not throw in service mode.
    ''' </summary>
    Protected mServiceMode As Boolean
	''' <summary>
	''' Hand-off buffer for the clipboard worker threads: it is written before the thread starts and
	''' read after Join, so the value the worker set is in place when the caller reads it.
	''' </summary>
	Private mClipboardText As String
	''' <summary>
	''' Shared, so one dictionary instance serves every object of this class. Its keys match the
	''' Case labels in Macro one for one; a new macro name needs an entry in both places.
	''' </summary>
	Private Shared mReservedWord As New Dictionary(Of String, Boolean) From {
				{"TRIM", True},
				{"LEN", True},
				{"LEFT", True},
				{"MID", True},
				{"RIGHT", True},
				{"TO_UPPER", True},
				{"TO_LOWER", True},
				{"REPLACE", True},
				{"REGEX_REPLACE", True},
				{"REGEX_CAPTURE", True},
				{"FORMAT", True},
				{"STRING", True},
				{"DATE", True},
				{"MSGBOX", True},
                {"RAISE_ERROR", True},
                {"WRITE_LOG", True},
                {"WRITE_ERROR_LOG", True}
				}

	Public ReadOnly Property StringTokenizer() As StringTokenizerOfeDocArrangementClass
		Get
			Return mStringTokenizer
		End Get
    End Property

    Public ReadOnly Property Msg() As MessageControlClass
        Get
            Return mMsg
        End Get
    End Property

    ''' <summary>
    ''' True when the owner runs without an interactive desktop; see the guard in the message box
    ''' and clipboard functions.
    ''' </summary>
    Public ReadOnly Property ServiceMode() As Boolean
        Get
            Return mServiceMode
        End Get
    End Property

    '------------------------------------------------------------------------------
    'モジュール名：New
    'モジュール概要：コンストラクタ
    '------------------------------------------------------------------------------
    Public Sub New(ByVal vStringTokens As StringTokenizerOfeDocArrangementClass, vMsg As MessageControlClass, ByVal vServiceMode As Boolean)
        'ユーザ書式マクロトークン解析クラスセット
        mStringTokenizer = vStringTokens
        mServiceMode = vServiceMode
        mMsg = vMsg

        ' The tokenizer must not be Nothing, or this line throws. Each construction passes the
        ' same shared dictionary to Add again.
        mStringTokenizer.ReservedWordList.Add(mReservedWord)
    End Sub

	'------------------------------------------------------------------------------
	'モジュール名：Macro
	'モジュール概要：区切り文字列の処理を行う
	'パラメータ：vMacroName(In)，処理名
	'パラメータ：vArray(In)，追加処理に対応する引数リスト
	'------------------------------------------------------------------------------
	Public Function Macro(ByRef vMacroName As String, ByRef vArray As ArrayList) As String
		Dim vBuf As String
    Select Case vMacroName
            Case "TRIM"
                vBuf = _Trim(vArray)
            Case "LEN"
                vBuf = _Len(vArray)
            Case "LEFT"
                vBuf = _Left(vArray)
            Case "MID"
                vBuf = _Mid(vArray)
            Case "RIGHT"
                vBuf = _Right(vArray)
            Case "TO_UPPER"
                vBuf = _ToUpper(vArray)
            Case "TO_LOWER"
                vBuf = _ToLower(vArray)
            Case "REPLACE"
                vBuf = _Replace(vArray)
            Case "REGEX_REPLACE"
                vBuf = RegexReplace(vArray)
            Case "REGEX_CAPTURE"
                vBuf = RegexCapture(vArray)
            Case "FORMAT"
                vBuf = _Format(vArray)
            Case "STRING"
                vBuf = _String(vArray)
            Case "DATE"
                vBuf = _Date(vArray)
            Case "MSGBOX"
                vBuf = _MsgBox(vArray)
            Case "RAISE_ERROR"
                vBuf = RaiseError(vArray)
            Case "WRITE_LOG"
                vBuf = WriteLog(vArray)
            Case "WRITE_ERROR_LOG"
                vBuf = WriteErrorLog(vArray)
            ' An unrecognized name is not an error: it yields an empty string, so a misspelled
            ' macro quietly produces no text.
            Case Else
                vBuf = ""
        End Select
        Macro = vBuf

    End Function

    '*******************************************************************************
    '以下に追加処理ファンクションを記述する。
    '*******************************************************************************

    '------------------------------------------------------------------------------
    'モジュール名：_Trim
    'モジュール概要：前後の空白(半角全角)を除去する
    '------------------------------------------------------------------------------
    Private Function _Trim(ByVal vArray As ArrayList) As String
        If vArray.Count <> 1 Then
            Throw New AppException("TRIMマクロの引数は1つ指定してください。")
        End If

        ' Two passes. The first strips a leading run of half-width spaces and ideographic spaces,
        ' the second a trailing run. Tabs and line breaks are kept, unlike String.Trim, so a value
        ' of ideographic space, space, "ab", space gives "ab".
        Return Regex.Replace(Regex.Replace(vArray.Item(0).ToString(), "^(?: |　)+", ""), "(?: |　)+$", "")
    End Function
    '------------------------------------------------------------------------------
    'モジュール名：_LEN
    'モジュール概要：文字数を返す
    '------------------------------------------------------------------------------
    Private Function _Len(ByVal vArray As ArrayList) As String
        If vArray.Count <> 1 Then
            Throw New AppException("LENマクロの引数は1つ指定してください。")
        End If

        ' Counts UTF-16 code units, so a full-width character counts 1 (see LenB for byte length)
        ' and a surrogate pair counts 2. The Integer is converted to String on return.
        Return vArray.Item(0).ToString.Length
    End Function

    '------------------------------------------------------------------------------
    'モジュール名：_Left
    'モジュール概要：文字列の左から何文字か抽出する
    '------------------------------------------------------------------------------
    Private Function _Left(ByVal vArray As ArrayList) As String
        If vArray.Count <> 2 Then
            Throw New AppException("LEFTマクロの引数は2つ指定してください。")
        End If
        If IsNumeric(vArray.Item(1).ToString) = False Then
            Throw New AppException("LEFTマクロの2番目の引数は数字を指定してください。")
        End If
        ' Uses the Visual Basic Left function. The Object in Item(1) is converted to Integer, and
        ' a count beyond the text length returns the whole text, so "abc" with 5 gives "abc".
        Return Left(vArray.Item(0).ToString, vArray.Item(1))
    End Function
    '------------------------------------------------------------------------------
    'モジュール名：_Mid
    'モジュール概要：文字列の指定位置から何文字か抽出する
    '------------------------------------------------------------------------------
    Private Function _Mid(ByVal vArray As ArrayList) As String
        ' Start positions are 1-based, like the Visual Basic Mid function; the third argument, the
        ' length, is optional.
        If vArray.Count < 2 Then
            Throw New AppException("MIDマクロの引数は2つ以上指定してください。")
        End If
        If IsNumeric(vArray.Item(1).ToString) = False Then
            Throw New AppException("MIDマクロの2番目の引数は数字を指定してください。")
        End If

        Dim vResult As String
        Dim vString As String = vArray.Item(0).ToString()
        Dim vStart As Integer = Integer.Parse(vArray.Item(1).ToString())

        ' A start past the end gives an empty string. "abc" with start 4 gives "", and with start
        ' 3 gives "c".
        If vString.Length < vStart Then
            vResult = ""
        Else
            If vArray.Count < 3 Then
                ' Without a length, everything from the start to the end is taken.
                vResult = vString.Substring(vStart - 1)
            Else
                If IsNumeric(vArray.Item(2).ToString) = False Then
                    Throw New AppException("MIDマクロの3番目の引数は数字を指定してください。")
                End If
                Dim vLength As Integer = Integer.Parse(vArray.Item(2).ToString())
                ' A length running past the end is clipped. "abcdef", 3, 10 gives "cdef", while
                ' "abcdef", 2, 3 fits and gives "bcd".
                If vString.Length < vStart - 1 + vLength Then
                    vResult = vString.Substring(vStart - 1)
                Else
                    vResult = vString.Substring(vStart - 1, vLength)
                End If
            End If
        End If
        Return vResult
    End Function

    '------------------------------------------------------------------------------
    'モジュール名：_Right
    'モジュール概要：文字列の右から何文字か抽出する
    '------------------------------------------------------------------------------
    Private Function _Right(ByVal vArray As ArrayList) As String
        If vArray.Count <> 2 Then
            Throw New AppException("RIGHTマクロの引数は2つ指定してください。")
        End If
        If IsNumeric(vArray.Item(1).ToString) = False Then
            Throw New AppException("RIGHTマクロの2番目の引数は数字を指定してください。")
        End If

        Return Right(vArray.Item(0).ToString, vArray.Item(1))
    End Function


    '------------------------------------------------------------------------------
    'モジュール名：_ToUpper
    'モジュール概要：文字列を大文字化する
    '------------------------------------------------------------------------------
    Private Function _ToUpper(ByVal vArray As ArrayList) As String
        If vArray.Count <> 1 Then
            Throw New AppException("TO_UPPERマクロの引数は1つ指定してください。")
        End If

        Return vArray.Item(0).ToString().ToUpper()
    End Function

    '------------------------------------------------------------------------------
    'モジュール名：_ToLower
    'モジュール概要：文字列を小文字にする
    '------------------------------------------------------------------------------
    Private Function _ToLower(ByVal vArray As ArrayList) As String
        If vArray.Count <> 1 Then
            Throw New AppException("TO_LOWERマクロの引数は1つ指定してください。")
        End If

        Return vArray.Item(0).ToString().ToLower()
    End Function

    '*******************************************************************************
    'マルチバイト系関数
    '*******************************************************************************
    'LEN関数(半角1,全角2のバイト数で文字列の長さを返す)
    Private Function LenB(ByVal vArray As ArrayList) As String
        If vArray.Count <> 1 Then
            Throw New AppException("LENマクロの引数は1つ指定してください。")
        End If

        Return System.Text.Encoding.GetEncoding("shift_jis").GetByteCount(vArray.Item(0).ToString)
    End Function

    'LEFT関数(半角1,全角2のバイト数で左から文字列を切り出す)
    Private Function LeftB(ByVal vArray As ArrayList) As String
        If vArray.Count <> 2 Then
            Throw New AppException("LEFTBマクロの引数は2つ指定してください。")
        End If
        If IsNumeric(vArray.Item(1).ToString) = False Then
            Throw New AppException("LEFTBマクロの2番目の引数は数字を指定してください。")
        End If
        ' With exactly two arguments the list is grown to three and rewritten as (text, 1, n).
        ' This changes the caller's list, since it is the same object.
        If vArray.Count < 3 Then
            vArray.Add(vArray.Item(1))
        Else
            vArray(2) = vArray.Item(1)
        End If
        ' Start byte 1 makes the byte-wise middle extraction begin at the first byte, giving a
        ' left cut of n bytes.
        vArray(1) = 1
        Return MidB(vArray)
    End Function

    'MID関数(半角1,全角2のバイト数で文字列の途中から切り出す)
    Private Function MidB(ByVal vArray As ArrayList) As String
        If vArray.Count < 2 Then
            Throw New AppException("MIDマクロの引数は2つ以上指定してください。")
        End If
        If IsNumeric(vArray.Item(1).ToString) = False Then
            Throw New AppException("MIDマクロの2番目の引数は数字を指定してください。")
        End If

        Dim vResult As String
        Dim vString As String = vArray.Item(0).ToString()
        Dim vStart As Integer = Integer.Parse(vArray.Item(1).ToString())
        Dim vLength As Integer
        If vArray.Count < 3 Then
            ' With no length given, the whole byte length of the text is used, so extraction runs
            ' to the end.
            vLength = LenB(vArray.GetRange(0, 1))
        Else
            If IsNumeric(vArray.Item(2).ToString) = False Then
                Throw New AppException("MIDマクロの3番目の引数は数字を指定してください。")
            End If
            vLength = Integer.Parse(vArray.Item(2).ToString())
        End If

        Dim vEncoding As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")
        Dim vByteArray() As Byte = vEncoding.GetBytes(vString)
        Dim vStart1 As Integer = 0
        Dim vBytas As Integer = 0
        ' Walks character by character, adding each one's byte count, until the bytes passed reach
        ' vStart - 1. vStart1 ends as the character index and vBytas as the matching byte offset.
        ' If a double-byte character straddles the start byte, the walk steps past it. For two
        ' full-width characters and start 2, vBytas becomes 2 and vStart1 becomes 1, so extraction
        ' begins at the second character.
        For i As Integer = 0 To vString.Length - 1
            If vBytas >= vStart - 1 Then
                Exit For
            End If
            Dim vChar As String = vString.Substring(i, 1)
            Dim vB As Integer = vEncoding.GetByteCount(vChar)
            vBytas = vBytas + vB
            vStart1 += 1
        Next
        ' The loop ran out of characters before reaching the start byte, so the start lies beyond
        ' the text.
        If vBytas < vStart - 1 Then
            vResult = ""
        Else

            Dim vLength1 As Integer = vLength
            ' Clips the byte length to the bytes remaining after the start offset. A zero or
            ' negative result means there is nothing to take.
            If vBytas + vLength1 > vByteArray.Length Then
                vLength1 = vByteArray.Length - vBytas
            End If
            If vLength1 <= 0 Then
                vResult = ""
            Else
                ' Decodes the byte slice only to learn how many characters it covers, then takes
                ' that many characters from the string itself. When the slice ends inside a
                ' double-byte character, the decoded count can include that partial character.
                Dim vMidStr As String = vString.Substring(vStart1, vEncoding.GetString(vByteArray, vBytas, vLength1).Length)
                ' Drops trailing characters until the byte count fits the limit. For three
                ' full-width characters, start 1 and length 3, the two characters first taken
                ' weigh 4 bytes, so one is dropped and a single character results.
                While (vEncoding.GetByteCount(vMidStr) > vLength1)
                    vMidStr = vMidStr.Substring(0, vMidStr.Length - 1)
                End While

                vResult = vMidStr
            End If
        End If
        Return vResult
    End Function

    'RIGHT関数(半角1,全角2のバイト数で右から文字列を切り出す)
    Private Function RightB(ByVal vArray As ArrayList) As String
        If vArray.Count <> 2 Then
            Throw New AppException("RIGHTBマクロの引数は2つ指定してください。")
        End If
        If IsNumeric(vArray.Item(1).ToString) = False Then
            Throw New AppException("RIGHTBマクロの2番目の引数は数字を指定してください。")
        End If
        If vArray.Count < 3 Then
            vArray.Add(vArray.Item(1))
        Else
            vArray(2) = vArray.Item(1)
        End If
        ' Start byte = total bytes - n + 1. For "a" plus one full-width character (3 bytes) and n
        ' = 2, the start is 2 and the result is the full-width character. An n larger than the
        ' text makes the start zero or negative, and the byte-wise middle extraction then returns
        ' the whole text.
        vArray(1) = LenB(vArray.GetRange(0, 1)) - Integer.Parse(vArray.Item(2)) + 1
        Return MidB(vArray)
    End Function



    '------------------------------------------------------------------------------
    'モジュール名：_Replace
    'モジュール概要：文字列の置き換え
    '------------------------------------------------------------------------------
    Private Function _Replace(ByVal vArray As ArrayList) As String
        If vArray.Count <> 3 Then
            Throw New AppException("REPLACEマクロの引数は3つ指定してください。")
        End If
        ' Ordinal replacement of every occurrence. An empty search text makes String.Replace throw
        ' ArgumentException.
        Return vArray.Item(0).ToString.Replace(vArray.Item(1).ToString, vArray.Item(2).ToString)
    End Function

    '------------------------------------------------------------------------------
    'モジュール名：RegexReplace
    'モジュール概要：正規表現での文字列置換
    '------------------------------------------------------------------------------
    Private Function RegexReplace(ByVal vArray As ArrayList) As String
        If vArray.Count <> 3 Then
            Throw New AppException("REGEX_REPLACEマクロの引数は3つ指定してください。")
        End If
        ' Arguments are input, pattern, replacement. The replacement may use group references such
        ' as $1, and an invalid pattern throws ArgumentException.
        Return Regex.Replace(vArray.Item(0).ToString, vArray.Item(1).ToString, vArray.Item(2).ToString)
    End Function
    '------------------------------------------------------------------------------
    'モジュール名：RegexCapture
    'モジュール概要：正規表現での文字列析出
    '------------------------------------------------------------------------------
    Private Function RegexCapture(ByVal vArray As ArrayList) As String
        If vArray.Count < 2 Then
            Throw New AppException("REGEX_CAPTUREマクロの引数は2つ以上指定してください。")
        End If

        Dim vResult As String
        Dim vOptions As RegexOptions = 0

        'オプション指定処理
        If vArray.Count = 3 Then
            If vArray.Item(2).ToString.IndexOf("i") >= 0 Then
                vOptions = vOptions Or RegexOptions.IgnoreCase
            End If
            If vArray.Item(2).ToString.IndexOf("m") >= 0 Then
                vOptions = vOptions Or RegexOptions.Multiline
            End If
        End If

        'マッチング処理
        Dim vMatch As Match = Regex.Match(vArray.Item(1).ToString(), vArray.Item(0).ToString(), vOptions)
        ' Only capture group 1 is returned, so a pattern with no group gives "" even when it
        ' matches. Pattern "(\d+)-" on "ab12-x" gives "12".
        If vMatch.Success And vMatch.Groups.Count > 1 Then
            vResult = vMatch.Groups.Item(1).Value
        Else
            vResult = ""
        End If

        Return vResult
    End Function
    '------------------------------------------------------------------------------
    'モジュール名：_Format
    'モジュール概要：数値や日付の整形
    '------------------------------------------------------------------------------
    Private Function _Format(ByVal vArray As ArrayList) As String
        If vArray.Count <> 2 Then
            Throw New AppException("FORMATマクロの引数は2つ指定してください。")
        End If

        Dim vResult As String
        Dim vLong As Long
        Dim vDouble As Double
        Dim vDate As DateTime
        ' Tries the most specific reading first: Long, then Double, then DateTime, then plain
        ' text. "12" with "000" gives "012", and "1.5" with "0.00" gives "1.50". Parsing uses the
        ' current culture.
        If Long.TryParse(vArray.Item(0), vLong) Then
            vResult = Format(vLong, vArray.Item(1).ToString)
        ElseIf Double.TryParse(vArray.Item(0), vDouble) Then
            vResult = Format(vDouble, vArray.Item(1).ToString)
        ElseIf DateTime.TryParse(vArray.Item(0), vDate) Then
            ' Dates are formatted by the shared Japanese-aware formatter rather than Format.
            vResult = CommonLibClass.FormatDateTimeJp(vDate, vArray.Item(1).ToString)
        Else
            vResult = Format(vArray.Item(0).ToString, vArray.Item(1).ToString)
        End If
        Return vResult
    End Function

    Private Function _Format2(ByVal vArray As ArrayList) As String
        If vArray.Count < 1 Then
            Throw New AppException("FORMATマクロの引数は1つ以上指定してください。")
        End If

        Dim vResult As String
        If vArray.Count < 2 Then
            vResult = vArray.Item(0).ToString()
        Else
            ' The first argument is a composite format template and the rest fill its
            ' placeholders. "{0}-{1}" with "a" and "b" gives "a-b". A placeholder with no matching
            ' argument throws FormatException.
            vResult = String.Format(vArray.Item(0).ToString(), vArray.GetRange(1, vArray.Count - 1).ToArray())
        End If
        Return vResult
    End Function

    '文字列の繰り返し
    Private Function _String(ByVal vArray As ArrayList) As String
        If vArray.Count <> 2 Then
            Throw New AppException("STRINGマクロの引数は2つ指定してください。")
        End If
        Dim vResult As String
        Dim vCount1 As Integer
        If Integer.TryParse(vArray.Item(1).ToString, vCount1) = False Then
            Throw New AppException("STRINGマクロの引数の繰り返し回数は整数で指定してください。")
        End If
        Dim vStr As String = vArray.Item(0).ToString
        Dim vCount As Integer = vArray.Item(1)
        ' A negative count gives an empty string. Text of any other length than one character is
        ' appended count times, so "ab" with 3 gives "ababab", with 0 gives "", and "" gives "".
        If vCount < 0 Then
            vResult = ""
        ElseIf vStr.Length <> 1 Then
            Dim vSb As StringBuilder = New StringBuilder()
            For i As Integer = 1 To vCount
                vSb.Append(vStr)
            Next
            Return vSb.ToString
        Else
            ' A single character is repeated with the String(Char, Integer) constructor, so "x"
            ' with 3 gives "xxx".
            Return New String(vStr, CInt(vArray.Item(1)))
        End If
        ' Reached only from the negative-count branch; the other branches return directly.
        Return vResult
    End Function

    '------------------------------------------------------------------------------
    'モジュール名：_Date
    'モジュール概要：文字列に現在の日付を返す
    '------------------------------------------------------------------------------
    Private Function _Date(ByVal vArray As ArrayList) As String
        If vArray.Count < 1 Then
            Throw New AppException("DATEマクロの引数は1つ以上指定してください。")
        End If
        ' Uses the local clock. The first argument is the format, an optional second one is an
        ' offset such as "-1d", and any further arguments are ignored.
        Dim vNow As DateTime = System.DateTime.Now

        If vArray.Count > 1 Then
            vNow = AddDateOption(vNow, vArray.Item(1).ToString)
        End If
        Return CommonLibClass.FormatDateTimeJp(vNow, vArray.Item(0).ToString)
    End Function

    ''' <summary>Applies an offset option such as "+3d" of DATE and START_DATE to a date.</summary>
    Protected Function AddDateOption(ByVal vNow As DateTime, ByVal vOption As String) As DateTime
        ' The offset must be the whole option: a sign, digits and one unit letter,
        ' such as "+3d" or "-2w". Anything else, such as a missing sign or a trailing space,
        ' is silently ignored and the date is returned unchanged.
        Dim vMatch As Match = Regex.Match(vOption, "^([+-])(\d+)([qyMdwhms])$")
        If vMatch.Success Then
            Dim vSign As Integer = 1
            ' More digits than Integer can hold make Integer.Parse throw OverflowException.
            Dim vCnt As Integer = Integer.Parse(vMatch.Groups(2).Value)
            Dim vCode As String = vMatch.Groups(3).Value
            If vMatch.Groups(1).Value = "-" Then
                vSign = -1
            End If
            ' Units are case-sensitive: "M" means months and "m" means minutes. "q" counts
            ' quarters, so "+2q" adds 6 months. AddMonths and AddYears clamp to the last valid
            ' day, so adding one month to the 31st lands on the last day of a shorter month.
            Select Case (vCode)
                Case "q"
                    vNow = vNow.AddMonths(vCnt * 3 * vSign)
                Case "y"
                    vNow = vNow.AddYears(vCnt * vSign)
                Case "M"
                    vNow = vNow.AddMonths(vCnt * vSign)
                Case "d"
                    vNow = vNow.AddDays(vCnt * vSign)
                Case "w"
                    vNow = vNow.AddDays(vCnt * 7 * vSign)
                Case "h"
                    vNow = vNow.AddHours(vCnt * vSign)
                Case "m"
                    vNow = vNow.AddMinutes(vCnt * vSign)
                Case "s"
                    vNow = vNow.AddSeconds(vCnt * vSign)
            End Select

        End If
        Return vNow
    End Function

    Private Function Round(ByVal vArray As ArrayList) As String
        If vArray.Count <> 2 Then
            Throw New AppException("ROUNDマクロの引数は2つ指定してください。")
        End If
        Dim vValue1 As Double
        Dim vValue2 As Integer
        If Double.TryParse(vArray.Item(0).ToString, vValue1) = False Then
            Throw New AppException("ROUNDマクロの第1引数は数値を指定してください。")
        End If
        If Integer.TryParse(vArray.Item(1).ToString, vValue2) = False Then
            Throw New AppException("ROUNDマクロの第2引数は数値を指定してください。")
        End If

        ' Math.Round without a midpoint mode rounds halves to even, so 2.5 with 0 gives 2 and 3.5
        ' gives 4. A digit count outside 0 to 15 throws ArgumentOutOfRangeException.
        Return Math.Round(vValue1, vValue2).ToString
    End Function

    Private Function RoundDown(ByVal vArray As ArrayList) As String
        If vArray.Count <> 2 Then
            Throw New AppException("ROUND_DOWNマクロの引数は2つ指定してください。")
        End If
        Dim vValue1 As Double
        Dim vValue2 As Integer
        If Double.TryParse(vArray.Item(0).ToString, vValue1) = False Then
            Throw New AppException("ROUND_DOWNマクロの第1引数は数値を指定してください。")
        End If
        If Integer.TryParse(vArray.Item(1).ToString, vValue2) = False Then
            Throw New AppException("ROUND_DOWNマクロの第2引数は数値を指定してください。")
        End If
        Dim vPower As Integer = CInt(Math.Pow(10, vValue2))
        ' Scales by 10^digits, floors, and scales back. 1.239 with 2 gives 123.9, then 123, then
        ' 1.23. Floor moves negatives away from zero, so -1.231 gives -1.24.
        Return (Math.Floor(vValue1 * vPower) / vPower).ToString
    End Function

    Private Function RoundUp(ByVal vArray As ArrayList) As String
        If vArray.Count <> 2 Then
            Throw New AppException("ROUND_UPマクロの引数は2つ指定してください。")
        End If
        Dim vValue1 As Double
        Dim vValue2 As Integer
        If Double.TryParse(vArray.Item(0).ToString, vValue1) = False Then
            Throw New AppException("ROUND_UPマクロの第1引数は数値を指定してください。")
        End If
        If Integer.TryParse(vArray.Item(1).ToString, vValue2) = False Then
            Throw New AppException("ROUND_UPマクロの第2引数は数値を指定してください。")
        End If
        Dim vPower As Integer = CInt(Math.Pow(10, vValue2))
        ' The same scaling with Ceiling. 1.231 with 2 gives 123.1, then 124, then 1.24, and
        ' negatives move toward zero.
        Return (Math.Ceiling(vValue1 * vPower) / vPower).ToString
    End Function

    Private Function _Mod(ByVal vArray As ArrayList) As String
        If vArray.Count <> 2 Then
            Throw New AppException("MODマクロの引数は2つ指定してください。")
        End If
        Dim vValue1 As Double
        Dim vValue2 As Double
        If Double.TryParse(vArray.Item(0).ToString, vValue1) = False Then
            Throw New AppException("MODマクロの第1引数は数値を指定してください。")
        End If
        If Double.TryParse(vArray.Item(1).ToString, vValue2) = False Then
            Throw New AppException("MODマクロの第2引数は数値を指定してください。")
        End If
        ' Visual Basic Mod on Double keeps the sign of the dividend and works on fractions. -7 Mod
        ' 3 gives -1, 7.5 Mod 2 gives 1.5, and a zero divisor gives NaN.
        Return (vValue1 Mod vValue2).ToString
    End Function

    Private Function _Null(ByVal vArray As ArrayList) As String
        ' Ignores its arguments and yields no text.
        Return ""
    End Function

    Private Function _MsgBox(ByVal vArray As ArrayList) As String
        If mServiceMode Then
            Return ""
        End If

        If vArray.Count <> 1 Then
            Throw New AppException("MSGBOXマクロの引数は1つ指定してください。")
        End If

        ' Modal, so macro evaluation waits until the user closes the box.
        MsgBox(vArray.Item(0).ToString, MsgBoxStyle.Information)

        Return ""
    End Function

    Private Function ChangeLastWriteTime(ByVal vArray As ArrayList) As String
        If vArray.Count <> 2 Then
            Throw New AppException("CHANGE_LAST_WRITE_TIMEマクロの引数は2つ指定してください。")
        End If
        ' IsDate checks the text before it is converted implicitly to a date in the calls below. A
        ' path that is neither a file nor a folder is left alone and still returns "".
        If IsDate(vArray.Item(1).ToString) = False Then
            Throw New AppException("CHANGE_LAST_WRITE_TIMEマクロの2番目のマクロは日付日時形式(yyyy/MM/dd HH:mm:ss)で指定してください。")
        End If
        If IO.File.Exists(vArray.Item(0).ToString) Then
            IO.File.SetLastWriteTime(vArray.Item(0).ToString, vArray.Item(1).ToString)
        End If
        If IO.Directory.Exists(vArray.Item(0).ToString) Then
            IO.Directory.SetLastWriteTime(vArray.Item(0).ToString, vArray.Item(1).ToString)
        End If
        Return ""
    End Function

    Private Function GetLastWriteTime(ByVal vArray As ArrayList) As String
        If vArray.Count <> 1 Then
            Throw New AppException("GET_LAST_WRITE_TIMEマクロの引数は1つ指定してください。")
        End If
        If IO.File.Exists(vArray.Item(0).ToString) Then
            ' Files are checked before folders. A missing path gives "" rather than an error.
            Return Format(IO.File.GetLastWriteTime(vArray.Item(0).ToString), "yyyy/MM/dd HH:mm:ss")
        ElseIf IO.Directory.Exists(vArray.Item(0).ToString) Then
            Return Format(IO.Directory.GetLastWriteTime(vArray.Item(0).ToString), "yyyy/MM/dd HH:mm:ss")
        Else
            Return ""
        End If
    End Function

    Private Function DeleteFile(ByVal vArray As ArrayList) As String
        If vArray.Count <> 1 Then
            Throw New AppException("DELETE_FILEマクロの引数は1つ指定してください。")
        End If
        Dim vPath As String = vArray.Item(0).ToString
        If IO.File.Exists(vPath) Then
            FileSystemClass.DeleteFile(vPath, 5)
            mMsg.MessageOut("DELETE_FILEマクロ : " & vPath & "を削除しました。", "正常", "")
            ' Returns the deleted path, or "" when no file existed, so a caller can test for
            ' non-empty to know whether anything was removed.
            Return vPath
        End If
        Return ""
    End Function

    Private Function DeleteFolder(ByVal vArray As ArrayList) As String
        If vArray.Count <> 1 Then
            Throw New AppException("DELETE_FOLDERマクロの引数は1つ指定してください。")
        End If
        Dim vPath As String = vArray.Item(0).ToString
        If IO.Directory.Exists(vPath) Then
            FileSystemClass.DeleteFolder(vPath, 5)
            mMsg.MessageOut("DELETE_FOLDERマクロ : " & vPath & "を削除しました。", "正常", "")
            ' As with file deletion, the path is returned only when a folder was actually removed.
            Return vPath
        End If
        Return ""
    End Function

    Private Function CreateFolder(ByVal vArray As ArrayList) As String
        If vArray.Count <> 1 Then
            Throw New AppException("CREATE_FOLDERマクロの引数は1つ指定してください。")
        End If
        ' CreateDirectory also creates missing parent folders and does not fail if the folder
        ' already exists. The log line is written in both cases.
        IO.Directory.CreateDirectory(vArray.Item(0).ToString)
        mMsg.MessageOut("CREATE_FOLDERマクロ : " & vArray.Item(0).ToString & "を作成しました。", "正常", "")
        Return ""
    End Function

    Private Function ExistsFile(ByVal vArray As ArrayList) As String
        If vArray.Count <> 1 Then
            Throw New AppException("EXISTS_FILEマクロの引数は1つ指定してください。")
        End If
        If IO.File.Exists(vArray.Item(0).ToString) Then
            ' Results are the literal strings "True" and "False", for comparison in later macro
            ' text.
            Return "True"
        End If
        Return "False"
    End Function
    Private Function ExistsFolder(ByVal vArray As ArrayList) As String
        If vArray.Count <> 1 Then
            Throw New AppException("EXISTS_FOLDERマクロの引数は1つ指定してください。")
        End If

        If IO.Directory.Exists(vArray.Item(0).ToString) Then
            Return "True"
        End If
        Return "False"
    End Function
    '------------------------------------------------------------------------------
    'モジュール名：CopyFile
    'モジュール概要：ファイルをコピーする
    '------------------------------------------------------------------------------
    Private Function CopyFile(ByVal vArray As ArrayList) As String
		If vArray.Count <> 2 Then
            Throw New AppException("COPY_FILEマクロの引数は2つ指定してください。")
        End If
		
		'コピー実行
        FileSystemClass.CopyFile(vArray.Item(0).ToString, vArray.Item(1).ToString, 5)
        mMsg.MessageOut("COPY_FILEマクロ : " & vArray.Item(0).ToString & "から" & vArray.Item(1).ToString & "へコピーしました。", "正常", "")
        Return ""
    End Function

    Private Function MultiCopyFile(ByVal vArray As ArrayList) As String
        If vArray.Count <> 3 Then
            Throw New AppException("MULTI_COPY_FILEマクロの引数は3つ指定してください。")
        End If
        If IsNumeric(vArray.Item(2).ToString) = False Then
            Throw New AppException("MULTI_COPY_FILEマクロの3番目の引数は数字を指定してください。")
        End If

        Dim vSrcPath As String = vArray.Item(0).ToString
        Dim vDestPath As String = vArray.Item(1).ToString
        Dim vPageCount As Integer = Integer.Parse(vArray.Item(2).ToString)
        ' Copies the same source once per page, replacing every "[No]" in the destination with the
        ' unpadded 1-based page number. "out_[No].pdf" with 3 gives out_1.pdf, out_2.pdf and
        ' out_3.pdf. A count of zero or less copies nothing.
        For vPage As Integer = 1 To vPageCount
            FileSystemClass.CopyFile(vSrcPath, vDestPath.Replace("[No]", vPage.ToString), 5)
            mMsg.MessageOut("MULTI_COPY_FILEマクロ : " & vSrcPath & "から" & vDestPath.Replace("[No]", vPage.ToString) & "へコピーしました。", "正常", "")
        Next
        Return ""
    End Function


    '------------------------------------------------------------------------------
    'モジュール名：MoveFile
    'モジュール概要：ファイルを移動する
    '------------------------------------------------------------------------------
    Private Function MoveFile(ByVal vArray As ArrayList) As String
		If vArray.Count <> 2 Then
            Throw New AppException("MOVE_FILEマクロの引数は2つ指定してください。")
        End If
		
		'移動実行
        FileSystemClass.MoveFile(vArray.Item(0).ToString, vArray.Item(1).ToString, 5)
        mMsg.MessageOut("MOVE_FILEマクロ : " & vArray.Item(0).ToString & "から" & vArray.Item(1).ToString & "へ移動しました。", "正常", "")
        Return ""
    End Function

    Private Function IsFolderEmpty(ByVal vArray As ArrayList) As String
        If vArray.Count <> 1 Then
            Throw New AppException("IS_FOLDER_EMPTYマクロの引数は1つ指定してください。")
        End If

        Dim vPath As String = vArray.Item(0).ToString
        If IO.Directory.Exists(vPath) = False Then
            Return "False"
        End If
        Try
            ' Entries include both files and subfolders, so a folder holding only an empty
            ' subfolder is not empty.
            Dim vFiles() As String = IO.Directory.GetFileSystemEntries(vPath)
            If vFiles.Length = 0 Then
                Return "True"
            End If
        Catch
        End Try
        Return "False"
    End Function


    Private Function GetSequenceFileName(ByVal vArray As ArrayList) As String
        If vArray.Count <> 1 Then
            Throw New AppException("GET_SEQUENCE_FILENAMEマクロの引数は1つ指定してください。")
        End If
        Dim vPath As String = vArray.Item(0).ToString
        ' A name that is still free is returned unchanged.
        If File.Exists(vPath) = False Then
            Return vPath
        End If
        Dim vFolder As String = Path.GetDirectoryName(vPath) & "\" & Path.GetFileNameWithoutExtension(vPath)
        Dim vExt As String = Path.GetExtension(vPath)
        ' Tries name_0001.ext up to name_9999.ext and returns the first that does not exist as a
        ' file, so an existing "out\a.pdf" gives "out\a_0001.pdf". "" means every number is taken.
        For i As Integer = 1 To 9999
            Dim vFile As String = vFolder & "_" & i.ToString("D4") & vExt
            If File.Exists(vFile) = False Then
                Return vFile
            End If
        Next
        Return ""
    End Function

    Private Function SetClipboardText(ByVal vArray As ArrayList) As String
        If mServiceMode Then
            Return ""
        End If

        If vArray.Count <> 1 Then
            Throw New AppException("SET_CLIPBOARD_TEXTマクロの引数は1つ指定してください。")
        End If

        mClipboardText = vArray.Item(0).ToString

        ' Clipboard access needs a single-threaded apartment, so the work runs on a new STA
        ' thread. Join blocks until the text is set. AddressOf resolves to the parameterless
        ' overload below, which matches ThreadStart.
        Dim vThread As System.Threading.Thread = New System.Threading.Thread(AddressOf Me.SetClipboardText)
        vThread.SetApartmentState(System.Threading.ApartmentState.STA)
        vThread.Start()
        vThread.Join()
        Return ""
    End Function

    Private Sub SetClipboardText()
        ' Empty text is skipped, which also avoids Clipboard.SetText rejecting an empty string, so
        ' setting "" leaves the clipboard unchanged.
        If mClipboardText = "" Then
            Exit Sub
        End If

        System.Windows.Forms.Clipboard.SetText(mClipboardText)
    End Sub

    Private Function GetClipboardText(ByVal vArray As ArrayList) As String
        If mServiceMode Then
            Return ""
        End If

        ' Exactly one argument, and it must be empty; any non-empty value throws.
        If vArray.Count <> 1 Then
            Throw New AppException("GET_CLIPBOARD_TEXTマクロの引数は指定しないでください。")
        End If
        If vArray.Item(0).ToString() <> "" Then
            Throw New AppException("GET_CLIPBOARD_TEXTマクロの引数は指定しないでください。")
        End If

        Dim vThread As System.Threading.Thread = New System.Threading.Thread(AddressOf Me.GetClipboardText)
        vThread.SetApartmentState(System.Threading.ApartmentState.STA)
        vThread.Start()
        vThread.Join()
        ' The worker has finished after Join, so the field now holds the clipboard text, or ""
        ' when the clipboard has none.
        Return mClipboardText
    End Function

    Private Sub GetClipboardText()
        mClipboardText = System.Windows.Forms.Clipboard.GetText()
    End Sub
	
    Private Function RaiseError(ByVal vArray As ArrayList) As String
        If vArray.Count <> 1 Then
            Throw New AppException("RAISE_ERRORマクロの引数は1つ指定してください。")
        End If

        ' Always throws, so the Function never returns a value. Its argument is appended to a
        ' fixed prefix in the message.
        Throw New AppException("RAISE_ERRORマクロによるエラー " & vArray.Item(0).ToString)

    End Function

    Private Function WriteLog(ByVal vArray As ArrayList) As String
        If vArray.Count <> 1 Then
            Throw New AppException("WRITE_LOGマクロの引数は1つ指定してください。")
        End If
        ' Written with the normal status label. The error variant below differs only in its prefix
        ' and in using the error status.
        mMsg.MessageOut("WRITE_LOGマクロ : " & vArray.Item(0).ToString, "正常", "")
        Return ""
    End Function

    Private Function WriteErrorLog(ByVal vArray As ArrayList) As String
        If vArray.Count <> 1 Then
            Throw New AppException("WRITE_ERROR_LOGマクロの引数は1つ指定してください。")
        End If
        mMsg.MessageOut("WRITE_ERROR_LOGマクロ : " & vArray.Item(0).ToString, "エラー", "")
        Return ""
    End Function

    Private Function Sleep(ByVal vArray As ArrayList) As String
        If vArray.Count <> 1 Then
            Throw New AppException("SLEEPマクロの引数は1つ指定してください。")
        End If
        Dim vResult As Integer
        If Integer.TryParse(vArray.Item(0).ToString, vResult) = False Then
            Throw New AppException("SLEEPマクロの引数は数値を指定してください。")
        End If
        ' The count is handed unchanged to the shared sleep helper, which decides its unit.
        CommonLibClass.Sleep(vResult)
        Return ""
    End Function
End Class
