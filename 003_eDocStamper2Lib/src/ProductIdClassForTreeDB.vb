Imports System.Text.RegularExpressions

Public Class ProductIdClassForTreeDB

    Private mApplicationID As String
    Private mPasswordA As String
    Private mPasswordB As String

    ''' <summary>
    ''' The trial lasts 30 days from the recorded start date; the message shows start plus 29 days
    ''' as the last day, while expiry is reported only once the current time passes start plus 30
    ''' days.
    ''' </summary>
    Private Const mcTrialDay As Integer = 30


    Private mConfigInfo As TreeDBClass

    Private mInfoFileName As String

    Public Sub New(ByVal vInfoFileName As String, ByVal vConfigInfo As TreeDBClass, ByVal vApplicationID As String, ByVal vPasswordA As String, ByVal vPasswordB As String)
        mInfoFileName = vInfoFileName
        mConfigInfo = vConfigInfo
        mApplicationID = vApplicationID
        mPasswordA = vPasswordA
        mPasswordB = vPasswordB
    End Sub

    Public Function ValidProductID(ByVal aProductID As String) As Boolean
        ' エラーがある場所は Falseを返す

        Dim sParseProductID As String = Regex.Replace(aProductID, "[^0-9A-Za-z]", "")

        If sParseProductID.Length <> 24 Then
            Return False
        End If

        ' The first two characters must equal the application ID that was given at construction.
        If sParseProductID.Substring(0, 2) <> mApplicationID Then
            Return False
        End If

        ' The working key is produced by decrypting the hex value mPasswordA with mPasswordB.
        Dim sPassword As String = CryptRc4Class.Byte2Str(CryptRc4Class.Crypt(CryptRc4Class.Hex2Byte(mPasswordA), mPasswordB))

        ' Characters 2 to 9 (8 characters) are encrypted with that key and converted with Byte2An;
        ' the result must equal characters 10 to 23 (14 characters).
        If CryptRc4Class.Byte2An(CryptRc4Class.Crypt(sParseProductID.Substring(2, 8), sPassword)) <> sParseProductID.Substring(10, 14) Then
            Return False
        End If

        Return True
    End Function
    'プロダクトID を 広い目にフォーマット
    Public Function FormatProductID(ByVal aProductID As String) As String
        ' 24文字に成形 ハイフンあれば削除する
        Dim sParseProductID As String = Regex.Replace(aProductID, "[^0-9A-Za-z]", "")

        Dim sRet As String = ""
        ' The text is split into groups of five joined by hyphens; 24 characters give 5-5-5-5-4,
        ' and exactly 5 characters get no hyphen.
        While sParseProductID.Length > 5
            sRet = sRet & sParseProductID.Substring(0, 5) & "-"
            sParseProductID = sParseProductID.Substring(5)
        End While
        sRet = sRet & sParseProductID
        Return sRet
    End Function

    Public Function CheckTraial(ByVal aID As String) As String
        ' トライアル期間が過ぎていたら メッセージを作成
        Dim sThread As TreeDBClass = mConfigInfo.CreateThread("ProductInfo")

        ' A missing entry is created with an empty value; an empty value does not parse as a date,
        ' so it is treated as a first trial and returns "".
        If Not sThread.Exists(aID) Then
            sThread.AddData("", aID)
        End If

        Dim sProductDate As DateTime
        ' The stored value is the hex form of the start date, encrypted with mPasswordA; it is
        ' decrypted and parsed here.
        If DateTime.TryParse(CryptRc4Class.Byte2Str(CryptRc4Class.Crypt(CryptRc4Class.Hex2Byte(sThread.DataValue(aID)), mPasswordA)), sProductDate) Then
            If DateAdd(DateInterval.Day, mcTrialDay, sProductDate) < Now() Then
                'トライアル期間が過ぎている
                CheckTraial = "試用期間を過ぎました。試用期間は " & Format(sProductDate.AddDays(mcTrialDay - 1), "yyyy年M月d日") & " までです。"
            Else
                '試用期間中
                CheckTraial = ""
            End If
        Else
            '初めての試用
            CheckTraial = ""
        End If
        sThread = Nothing
        Return CheckTraial
    End Function
    Public Function GetTraialDay(ByVal aID As String) As String
        Try
            Dim sProductDate As DateTime
            ' Any failure while reading or decrypting yields "", the same result as when no start
            ' date is stored.
            If DateTime.TryParse(CryptRc4Class.Byte2Str(CryptRc4Class.Crypt(CryptRc4Class.Hex2Byte(mConfigInfo.CreateThread("ProductInfo").DataValue(aID)), mPasswordA)), sProductDate) Then
                Return Format(sProductDate.AddDays(mcTrialDay - 1), "yyyy/MM/dd")
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ' トライアル期間の開始を記録する
    Public Sub SetTraialDay(ByVal aID As String)
        Dim sNow As DateTime = Now()
        Dim sThread As TreeDBClass = mConfigInfo.CreateThread("ProductInfo")

        ' The start date is written only when none is stored, so later calls cannot restart the
        ' trial.
        If Not sThread.Exists(aID) OrElse sThread.DataValue(aID) = "" Then
            '初めての試用

            sThread.AddData(CryptRc4Class.Byte2Hex(CryptRc4Class.Crypt(Format(sNow, "yyyy/MM/dd"), mPasswordA)), aID)
            sThread = Nothing
        End If
    End Sub
    Public Function GetProductID(ByVal aProductID As String) As String
        Try
            Return mConfigInfo.CreateThread("ProductInfo").DataValue(aProductID)
        Catch ex As Exception
            Return ""
        End Try
    End Function
    Public Function CheckProductID(ByVal aProductID As String) As Boolean
        Try
            Dim sThread As TreeDBClass = mConfigInfo.CreateThread("ProductInfo")
            ' The stored ID is validated again on every check; a missing or invalid entry, or any
            ' exception, gives False.
            If ValidProductID(sThread.DataValue(aProductID)) Then
                Return True

            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Sub SetProductID(ByVal aProductIdName As String, ByVal aProductID As String)
        Dim sNow As DateTime = Now()
        Dim sThread As TreeDBClass = mConfigInfo.CreateThread("ProductInfo")
        ' aProductIdName is the key and aProductID is the value stored under it.
        sThread.AddData(aProductID, aProductIdName)

    End Sub

    Public Sub SetUserName(ByVal aUserName As String)
        Dim sThread As TreeDBClass = mConfigInfo.CreateThread("ProductInfo")
        sThread.AddData(aUserName, "UserName")
    End Sub


    Public Function GetUserName() As String
        Dim sUserName As String

        ' The section is tested with Exists before it is read, so when the ProductInfo section is
        ' absent the result is "".
        If mConfigInfo.Exists("ProductInfo") Then

            sUserName = mConfigInfo.Thread("ProductInfo").DataValue("UserName")

        Else

            sUserName = ""
        End If
        Return sUserName
    End Function
End Class
