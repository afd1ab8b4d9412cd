''' <summary>
''' 帳票フォーマットの構文の字句解析を行うクラス
''' </summary>
''' <remarks>
''' Splits a macro text into the tokens ParseOfeDocArrangementClass reads:
''' {%NAME(a,b)}, {%IF(left op right,then,else)}, {%LOOP ident count(body)} and [L_IDX(ident)].
''' IF, LOOP and the names registered in ReservedWordList are keywords only right after "{%", and
''' L_IDX only right after "[". Everything else is text. The escapes ||, |, |t |r |n and |rn give
''' |, comma, tab, CR, LF and CRLF inside arguments.
''' </remarks>
Public Class StringTokenizerOfeDocArrangementClass

    Public Enum TokenDef
        eEOF
        eTEXT
        eVBOPAR     '{%
        eVBR3KAKK   ')}
        eKOPAR      '[
        eKET        ')]
        eLOPAR      '(
        eROPAR      '空白
        eRP         ',
        eEQ         '=
        eLT         '<
        eLE         '<= =<
        eGE         '>= =>
        eNE         '!=
        eGT         '>
        eIF
        eLOOP
        eLOOPINDEX
        eMACRO
        eVBAR2      '||
        eVBCOMMA    '|,
        eTAB        '|t
        eCRETURN    '|r
        eLINEFEED   '|n
        eCRLF       '|rn
    End Enum

    Public Class Token
        Public str As String
        Public def As TokenDef
        Public lineNo As Integer
    End Class

    ' Fixed spellings, longer ones first where one starts another.
    Private Shared ReadOnly mSymbols As String() = {"{%", ")}", ")]", "[", "(", " ", ",", "<=", "=<", ">=", "=>", "!=", "=", "<", ">", "||", "|,", "|t", "|rn", "|r", "|n"}
    Private Shared ReadOnly mSymbolDefs As TokenDef() = {TokenDef.eVBOPAR, TokenDef.eVBR3KAKK, TokenDef.eKET, TokenDef.eKOPAR, TokenDef.eLOPAR,
        TokenDef.eROPAR, TokenDef.eRP, TokenDef.eLE, TokenDef.eLE, TokenDef.eGE, TokenDef.eGE, TokenDef.eNE, TokenDef.eEQ, TokenDef.eLT, TokenDef.eGT,
        TokenDef.eVBAR2, TokenDef.eVBCOMMA, TokenDef.eTAB, TokenDef.eCRLF, TokenDef.eCRETURN, TokenDef.eLINEFEED}

    Private mText As String = ""
    Private mIndex As Integer
    Private mLineNo As Integer = 1
    Private mTokens As New List(Of Token)
    Private mCurrent As Token

    Public Property ReservedWordList As New List(Of Dictionary(Of String, Boolean))

    ''' <summary>Tokens stacked here are read again before the text goes on.</summary>
    Public Property PushBack As New Stack

    Public WriteOnly Property Text As String
        Set(value As String)
            mText = If(value, "")
        End Set
    End Property

    ''' <summary>The position in the text where the next token starts.</summary>
    Public Property Index As Integer
        Get
            Return mIndex
        End Get
        Set(value As Integer)
            mIndex = value
        End Set
    End Property

    ''' <summary>The number of tokens read so far.</summary>
    Public Property TokenIndex As Integer

    Public ReadOnly Property Current As Token
        Get
            Return mCurrent
        End Get
    End Property

    Public Sub Clear()
        mText = ""
        mIndex = 0
        mLineNo = 1
        mTokens.Clear()
        PushBack.Clear()
        TokenIndex = 0
        mCurrent = Nothing
    End Sub

    ''' <summary>Forgets the tokens read from <paramref name="vIndex"/> on, to read them again.</summary>
    Public Sub ClearToken(vIndex As Integer)
        If vIndex < mTokens.Count Then
            mTokens.RemoveRange(vIndex, mTokens.Count - vIndex)
        End If
        If mTokens.Count > 0 Then
            mLineNo = mTokens(mTokens.Count - 1).lineNo
        End If
    End Sub

    Public Function MoveNext() As Boolean
        If PushBack.Count > 0 Then
            mCurrent = CType(PushBack.Pop(), Token)
        Else
            mCurrent = ReadToken()
        End If
        mTokens.Add(mCurrent)
        TokenIndex = mTokens.Count
        Return mCurrent.def <> TokenDef.eEOF
    End Function

    Private Function ReadToken() As Token
        If mIndex >= mText.Length Then
            Return NewToken("", TokenDef.eEOF)
        End If

        Dim wBefore As TokenDef = TokenDef.eEOF
        If mTokens.Count > 0 Then wBefore = mTokens(mTokens.Count - 1).def
        If wBefore = TokenDef.eVBOPAR OrElse wBefore = TokenDef.eKOPAR Then
            Dim wWord As String = System.Text.RegularExpressions.Regex.Match(mText.Substring(mIndex), "^[A-Za-z0-9_]+").Value
            Dim wDef As TokenDef = TokenDef.eTEXT
            If wBefore = TokenDef.eKOPAR Then
                If wWord = "L_IDX" Then wDef = TokenDef.eLOOPINDEX
            ElseIf wWord = "IF" Then
                wDef = TokenDef.eIF
            ElseIf wWord = "LOOP" Then
                wDef = TokenDef.eLOOP
            ElseIf IsReservedWord(wWord) Then
                wDef = TokenDef.eMACRO
            End If
            If wDef <> TokenDef.eTEXT Then
                mIndex += wWord.Length
                Return NewToken(wWord, wDef)
            End If
        End If

        ' A comparison operator takes the spaces around it, which the parser trims.
        Dim wOperator As String = System.Text.RegularExpressions.Regex.Match(mText.Substring(mIndex), "^ *(<=|=<|>=|=>|!=|=|<|>) *").Value
        If wOperator <> "" Then
            mIndex += wOperator.Length
            Return NewToken(wOperator, mSymbolDefs(Array.IndexOf(mSymbols, wOperator.Trim())))
        End If

        Dim wSymbol As Integer = FindSymbol(mIndex)
        If wSymbol >= 0 Then
            mIndex += mSymbols(wSymbol).Length
            Return NewToken(mSymbols(wSymbol), mSymbolDefs(wSymbol))
        End If

        Dim wStart As Integer = mIndex
        Dim wLineNo As Integer = mLineNo
        Do
            If mText(mIndex) = vbLf Then mLineNo += 1
            mIndex += 1
        Loop While mIndex < mText.Length AndAlso FindSymbol(mIndex) < 0
        Return New Token With {.str = mText.Substring(wStart, mIndex - wStart), .def = TokenDef.eTEXT, .lineNo = wLineNo}
    End Function

    Private Function FindSymbol(vIndex As Integer) As Integer
        For i As Integer = 0 To mSymbols.Length - 1
            If String.CompareOrdinal(mText, vIndex, mSymbols(i), 0, mSymbols(i).Length) = 0 Then
                Return i
            End If
        Next
        Return -1
    End Function

    Private Function IsReservedWord(vWord As String) As Boolean
        For Each wList As Dictionary(Of String, Boolean) In ReservedWordList
            If wList.ContainsKey(vWord) AndAlso wList(vWord) Then Return True
        Next
        Return False
    End Function

    Private Function NewToken(vStr As String, vDef As TokenDef) As Token
        Return New Token With {.str = vStr, .def = vDef, .lineNo = mLineNo}
    End Function

End Class
