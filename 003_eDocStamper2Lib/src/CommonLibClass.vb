Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.Threading

''' <summary>
''' 日付・正規表現・待機の共通処理。
''' </summary>
Public Class CommonLibClass

    ''' <summary>
    ''' 現在のスレッドとこの後に作られるスレッドのカルチャの暦を西暦 (GregorianCalendar) にする。
    ''' 和暦の設定でも日付の解析と書式が西暦で行われるようにする。
    ''' </summary>
    Public Shared Sub SetGregorianCalendar()
        ' The culture CurrentCulture returns may be read-only, and setting Calendar on a read-only
        ' DateTimeFormat throws InvalidOperationException, so the calendar is changed on a
        ' writable clone.
        Dim sCulture As CultureInfo = CType(Thread.CurrentThread.CurrentCulture.Clone, CultureInfo)
        sCulture.DateTimeFormat.Calendar = New GregorianCalendar
        Thread.CurrentThread.CurrentCulture = sCulture
        ' This default reaches only threads that have not set a culture of their own.
        CultureInfo.DefaultThreadCurrentCulture = sCulture
    End Sub

    Public Shared Sub Sleep(ByVal vMilliseconds As Integer)
        Thread.Sleep(vMilliseconds)
    End Sub

    ''' <summary>
    ''' vPattern に最初に合う部分の 1 番目のグループ。合わなければ ""。
    ''' </summary>
    Public Shared Function GetStringWithRegEx(ByVal vText As String, ByVal vPattern As String, ByVal vOptions As RegexOptions) As String
        ' With no match, or with a pattern that has no capture group, Groups(1).Value is "". For
        ' "No.123" and "No\.(\d+)" the result is "123".
        Return Regex.Match(vText, vPattern, vOptions).Groups(1).Value
    End Function

    ''' <summary>
    ''' 日本語の書式 (曜日 ddd は 月、tt は 午前) で日付を文字列にする。書式に g があれば和暦 (令和 など)。
    ''' </summary>
    Public Shared Function FormatDateTimeJp(ByVal vDate As DateTime, ByVal vFormat As String) As String
        Dim sCulture As New CultureInfo("ja-JP")
        ' Any g in the format, even inside quoted literal text, switches to the era calendar. A
        ' fresh ja-JP culture is built on each call, so the thread culture that
        ' SetGregorianCalendar sets does not apply here.
        If vFormat.Contains("g") Then sCulture.DateTimeFormat.Calendar = New JapaneseCalendar
        Return vDate.ToString(vFormat, sCulture)
    End Function

    ''' <summary>
    ''' 文字列の値を書式に当てはめる。日付として読めれば日付、数値として読めれば数値として。
    ''' </summary>
    Public Shared Function FormatEx(ByVal vValue As String, ByVal vFormat As String) As String
        ' The date test runs first, so a string that reads as both a date and a number is
        ' formatted as a date.
        If IsDate(vValue) Then Return FormatDateTimeJp(CDate(vValue), vFormat)
        If IsNumeric(vValue) Then Return Format(CDbl(vValue), vFormat)
        Return Format(vValue, vFormat)
    End Function
End Class
