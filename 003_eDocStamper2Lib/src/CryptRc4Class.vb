Imports System.Text

''' <summary>
''' RC4 による暗号化・復号と、バイト列と文字列の変換。文字列は Shift_JIS でバイト列にする。
''' </summary>
Public Class CryptRc4Class
    Private Shared ReadOnly mEncoding As Encoding = Encoding.GetEncoding("shift_jis")
    Private Const AN_CHARS As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"

    ''' <summary>
    ''' RC4。同じ鍵でもう一度かけると元に戻る。
    ''' </summary>
    Public Shared Function Crypt(ByVal vData As Byte(), ByVal vKey As String) As Byte()
        ' The key bytes are used in turn, so a key of N bytes repeats every N steps while the
        ' 256-entry state is mixed.
        Dim sKey As Byte() = mEncoding.GetBytes(vKey)
        Dim s(255) As Integer
        For i As Integer = 0 To 255
            s(i) = i
        Next
        Dim j As Integer = 0
        For i As Integer = 0 To 255
            ' This is key scheduling. For i = 0, j becomes the first key byte, and s(0) swaps with
            ' that entry.
            j = (j + s(i) + sKey(i Mod sKey.Length)) And 255
            Swap(s, i, j)
        Next
        ' The output is as long as the input, so an empty input gives an empty array.
        Dim sResult(vData.Length - 1) As Byte
        Dim x As Integer = 0
        j = 0
        For n As Integer = 0 To vData.Length - 1
            x = (x + 1) And 255
            j = (j + s(x)) And 255
            Swap(s, x, j)
            ' Each byte is XORed with the next keystream byte. The keystream depends only on the
            ' key and the position, so running Crypt again with the same key restores the input.
            sResult(n) = CByte(vData(n) Xor s((s(x) + s(j)) And 255))
        Next
        Return sResult
    End Function

    Public Shared Function Crypt(ByVal vText As String, ByVal vKey As String) As Byte()
        Return Crypt(mEncoding.GetBytes(vText), vKey)
    End Function

    Private Shared Sub Swap(ByVal s As Integer(), ByVal a As Integer, ByVal b As Integer)
        Dim t As Integer = s(a)
        s(a) = s(b)
        s(b) = t
    End Sub

    ''' <summary>
    ''' 16 進文字列 (2 文字で 1 バイト) をバイト列にする。16 進でない文字があれば FormatException。
    ''' </summary>
    Public Shared Function Hex2Byte(ByVal vHex As String) As Byte()
        ' Each pair is read in base 16 in either letter case, so "0aFF" gives {10, 255}, and an
        ' empty string gives an empty array.
        If vHex.Length Mod 2 <> 0 Then Throw New FormatException("16進文字列の長さが奇数です。")
        Dim sResult(vHex.Length \ 2 - 1) As Byte
        For i As Integer = 0 To sResult.Length - 1
            sResult(i) = Convert.ToByte(vHex.Substring(i * 2, 2), 16)
        Next
        Return sResult
    End Function

    Public Shared Function Byte2Hex(ByVal vData As Byte()) As String
        ' BitConverter writes "0A-FF". With the dashes removed, each byte is two upper-case
        ' digits, the form Hex2Byte reads back.
        Return BitConverter.ToString(vData).Replace("-", "")
    End Function

    Public Shared Function Byte2Str(ByVal vData As Byte()) As String
        Return mEncoding.GetString(vData)
    End Function

    ''' <summary>
    ''' 英数字 (0-9A-Z) にする。4 バイトごとに 36 進 7 桁 (8 バイトなら 14 文字)。
    ''' </summary>
    Public Shared Function Byte2An(ByVal vData As Byte()) As String
        Dim sResult As New StringBuilder
        For i As Integer = 0 To vData.Length - 1 Step 4
            Dim sValue As Long = 0
            ' A last group shorter than four bytes still gets seven digits. Four bytes reach at
            ' most 4294967295, which is below 36^7, so seven digits always fit and the Long cannot
            ' overflow.
            For k As Integer = i To Math.Min(i + 3, vData.Length - 1)
                sValue = sValue * 256 + vData(k)
            Next
            Dim sDigits As String = ""
            For k As Integer = 1 To 7
                ' Digits are prepended, so the most significant digit comes first. The bytes
                ' {0,0,0,37} give 37 = 1*36 + 1, which is written "0000011".
                sDigits = AN_CHARS(CInt(sValue Mod 36)) & sDigits
                sValue \= 36
            Next
            sResult.Append(sDigits)
        Next
        Return sResult.ToString
    End Function

    ''' <summary>
    ''' Byte2Hex(Crypt(平文, 鍵)) で保存した文字列を平文に戻す。
    ''' </summary>
    Public Shared Function DecryptString(ByVal vCipher As String, ByVal vKey As String) As String
        Return Byte2Str(Crypt(Hex2Byte(vCipher), vKey))
    End Function
End Class
