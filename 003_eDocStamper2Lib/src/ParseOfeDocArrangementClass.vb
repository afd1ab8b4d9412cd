''' <summary>
''' 帳票フォーマットの構文の字句解析を行い実行するクラス
''' </summary>
Public Class ParseOfeDocArrangementClass

    ''' <summary>
    ''' マクロの実行を行うデリゲート
    ''' </summary>
    ''' <param name="vMacroName"></param>
    ''' <param name="vArray"></param>
    ''' <returns></returns>
    Public Delegate Function Macro(ByVal vMacroName As String, ByVal vArray As ArrayList) As String

    ''' <summary>
    ''' マクロの実行を行うデリゲートフィールド
    ''' </summary>
    ''' <remarks></remarks>
    Private mMacro As Macro

    ''' <summary>
    ''' 構文解析をする文字列の字句解析を行うクラス
    ''' </summary>
    ''' <remarks></remarks>
    Private mStringTokenizer As StringTokenizerOfeDocArrangementClass

    ''' <summary>
    ''' 字句解析をする文字列の字句解析を行うクラス　プロパティ変数
    ''' </summary>
    ''' <value>構文解析をする文字列の字句解析を行うクラス</value>
    ''' <returns>プロパティ変数を返します</returns>
    ''' <remarks></remarks>
    Property StringTokenizer() As StringTokenizerOfeDocArrangementClass
        Set(ByVal vStringTokenizer As StringTokenizerOfeDocArrangementClass)
            mStringTokenizer = vStringTokenizer
        End Set
        Get
            Return mStringTokenizer
        End Get
    End Property

    ''' <summary>
    ''' 字句の前読みトークン
    ''' </summary>
    ''' <remarks></remarks>
    Private mToken As StringTokenizerOfeDocArrangementClass.Token

    ''' <summary>
    ''' 構文解析の現在の状態を管理するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Private mStatus As DataClass

    ''' <summary>
    ''' ループ回数の配列
    ''' </summary>
    ''' <remarks></remarks>
    Private mLoopCount As Hashtable

    ''' <summary>
    ''' IF文の条件が偽だった場合は構文の解析だけ行い実行を行わない。
    ''' その時の構文の数
    ''' </summary>
    ''' <remarks></remarks>
    Private mIfFalse As Stack

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="vStringTokens">字句解析をおこなうStringTokenizerOfeDocArrangementClassオブジェクト</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal vStringTokens As StringTokenizerOfeDocArrangementClass, ByVal vMacro As Macro)
        ' Only the tokenizer and the macro callback are kept from construction; the other state is
        ' built here and rebuilt by Entry through Clear, so each run starts from an empty status
        ' stack, no loop counters and no false-branch marks.
        mStringTokenizer = vStringTokens
        mMacro = vMacro
        mStatus = New DataClass
        mLoopCount = New Hashtable
        mIfFalse = New Stack
    End Sub

    ''' <summary>
    ''' 変数のクリア
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Clear()
        mStatus = New DataClass
        mLoopCount = New Hashtable
        mIfFalse = New Stack
    End Sub

    ''' <summary>
    ''' 処理対象文字列をすべて実行する
    ''' </summary>
    ''' <returns>実行後の文字列</returns>
    ''' <remarks></remarks>
    Public Function Entry() As String
        ' Resetting here means state left behind by an earlier run, including one that ended in an
        ' exception partway through, does not leak into this run.
        Clear()

        ' Primes the lookahead: from here on mToken always holds the current, not yet consumed
        ' token, and every parse method inspects it with Match and advances it with MoveNext or
        ' XMatch.
        mStringTokenizer.MoveNext()
        mToken = mStringTokenizer.Current

        Return Program()
    End Function

    ''' <summary>
    ''' メインプログラム
    ''' </summary>
    ''' <returns>実行後の文字列</returns>
    ''' <remarks></remarks>
    Private Function Program() As String
        ' The whole input is one statement list parsed with the status stack empty, so GetStatus
        ' answers "Literal" and only EOF ends the list.
        Return Statlist("")
    End Function

    ''' <summary>
    ''' Statlistを処理する
    ''' </summary>
    ''' <param name="vRet">Statementを実行して来た文字列</param>
    ''' <returns>実行後の文字列</returns>
    ''' <remarks></remarks>
    Private Function Statlist(vRet As String) As String
        ' At least one Statement always runs, even if the current token already ends the enclosing
        ' construct; in that case Literal consumes nothing and returns "", so an empty argument or
        ' branch yields "" and the caller's XMatch then sees the terminator.
        Dim rRet As String = vRet
        Dim tRet As String

        tRet = Statement()
        rRet = rRet & tRet

        'マクロの条件が「Literal」「Statement」の場合にループする
        While GetConditionByStatus()
            tRet = Statement()
            rRet = rRet & tRet
        End While

        Return rRet
    End Function

    ''' <summary>
    ''' マクロの次に来るべきトークン
    ''' </summary>
    ''' <returns>マクロの次に来るべきトークンの場合はtrue。来るべきでないトークンの場合は<c>false</c>を返す</returns>
    ''' <remarks></remarks>
    Private Function GetConditionByStatus() As Boolean
        Dim rRet As Boolean

        '現在のトークン区分を条件にマクロの用途で判断する
        If Match(StringTokenizerOfeDocArrangementClass.TokenDef.eEOF) Then
            '現在EOFの場合 次はない
            rRet = False
        Else
            ' Each status names the token kind that closes the construct being read: LFactor stops
            ' at any relational operator, RFactor and Arg at eRP, EndArg at eVBR3KAKK, LoopIdent
            ' at eROPAR, LoopCount and LoopIndex at eLOPAR, LoopIdentK at eKET, and MacroArg at
            ' either eRP or eVBR3KAKK; an unknown status stops at once.
            Select Case GetStatus()
                Case "Literal"
                    rRet = True
                Case "LFactor"
                    rRet = Not (Match(StringTokenizerOfeDocArrangementClass.TokenDef.eEQ) Or
                            Match(StringTokenizerOfeDocArrangementClass.TokenDef.eLT) Or
                            Match(StringTokenizerOfeDocArrangementClass.TokenDef.eLE) Or
                            Match(StringTokenizerOfeDocArrangementClass.TokenDef.eGE) Or
                            Match(StringTokenizerOfeDocArrangementClass.TokenDef.eNE) Or
                            Match(StringTokenizerOfeDocArrangementClass.TokenDef.eGT))
                Case "RFactor", "Arg"
                    rRet = Not Match(StringTokenizerOfeDocArrangementClass.TokenDef.eRP)
                Case "EndArg"
                    rRet = Not Match(StringTokenizerOfeDocArrangementClass.TokenDef.eVBR3KAKK)
                Case "LoopIdent"
                    rRet = Not Match(StringTokenizerOfeDocArrangementClass.TokenDef.eROPAR)
                Case "LoopCount"
                    rRet = Not Match(StringTokenizerOfeDocArrangementClass.TokenDef.eLOPAR)
                Case "LoopIndex"
                    rRet = Not Match(StringTokenizerOfeDocArrangementClass.TokenDef.eLOPAR)
                Case "LoopIdentK"
                    rRet = Not Match(StringTokenizerOfeDocArrangementClass.TokenDef.eKET)
                Case "MacroArg"
                    rRet = Not (Match(StringTokenizerOfeDocArrangementClass.TokenDef.eRP) _
                                Or Match(StringTokenizerOfeDocArrangementClass.TokenDef.eVBR3KAKK))
                Case Else
                    rRet = False
            End Select
        End If
        Return rRet
    End Function

    ''' <summary>
    ''' Statementを処理する
    ''' </summary>
    ''' <returns>実行後の文字列</returns>
    ''' <remarks></remarks>
    Private Function Statement() As String
        Dim rRet As String = ""

        ' Statement dispatches on the token after eVBOPAR or eKOPAR; when no keyword follows, only
        ' the opener is consumed and it is emitted as text, and the token after it is left for the
        ' next Statement.
        If Match(StringTokenizerOfeDocArrangementClass.TokenDef.eVBOPAR) Then
            '現在のトークンが{%（マクロの開始） の場合
            MoveNext()
            If Match(StringTokenizerOfeDocArrangementClass.TokenDef.eIF) Then
                '次のトークンが「{%IFの場合」

                MoveNext()
                rRet = IfStatement(rRet)
            ElseIf Match(StringTokenizerOfeDocArrangementClass.TokenDef.eLOOP) Then
                '次のトークンが「{%LOOPの場合」

                MoveNext()
                rRet = LoopStatement(rRet)
            ElseIf Match(StringTokenizerOfeDocArrangementClass.TokenDef.eMACRO) Then
                '次のトークンが「マクロ」の場合

                rRet = MacroStatment(rRet)
            Else
                rRet = "{%"
            End If

        ElseIf Match(StringTokenizerOfeDocArrangementClass.TokenDef.eKOPAR) Then
            '現在のトークンが[（角括弧開始）の場合
            MoveNext()
            If Match(StringTokenizerOfeDocArrangementClass.TokenDef.eLOOPINDEX) Then
                '次のトークンが「[L_IDX」の場合

                MoveNext()
                rRet = LoopIndexStatement(rRet)
            Else
                rRet = "["
            End If

        Else
            'それ以外の場合

            rRet = rRet & Literal()
        End If

        Return rRet
    End Function

    ''' <summary>
    ''' マクロの文法
    ''' </summary>
    ''' <param name="vRet">マクロ以前の文字列</param>
    ''' <returns>実行後の文字列</returns>
    ''' <remarks>
    ''' 仕様<br/>
    ''' {%マクロ名 引数|引数|引数}
    ''' </remarks>
    Private Function MacroStatment(vRet As String) As String
        Dim rRet As String
        Dim sMacroName As String

        Dim sArray As ArrayList
        Dim sArgString As String

        ' The name is read from the eMACRO token before advancing, because after MoveNext mToken
        ' refers to the next token.
        sMacroName = mToken.str

        sArray = New ArrayList

        MoveNext()

        ' Only a name followed by eLOPAR is treated as a call; otherwise the name is put back into
        ' the output with its "{%" prefix and parsing goes on as plain text.
        If Match(StringTokenizerOfeDocArrangementClass.TokenDef.eLOPAR) Then
            ' Arguments get their own status entry, so the MacroArg terminators apply only inside
            ' this call and PopStatus restores the enclosing construct's status.
            PushStatus() 'Statusをプッシュ

            MoveNext()
            SetStatus("MacroArg") '次の文字列はマクロ引数


            ' When eVBR3KAKK follows eLOPAR directly, the argument list becomes a single empty
            ' string and the loop below is skipped, so the callback still receives one element.
            If Match(StringTokenizerOfeDocArrangementClass.TokenDef.eVBR3KAKK) Then
                '次のトークンが]の場合

                sArray.Add("") '引数に空文字を設定する

            End If

            ' Each pass reads one argument up to eRP or eVBR3KAKK and then consumes the eRP. For
            ' tokens a eRP b eRP eVBR3KAKK the list is ("a","b",""), and for eRP b eVBR3KAKK it is
            ' ("","b"). Arguments can contain nested macros, which are expanded before this call
            ' runs.
            While Not Match(StringTokenizerOfeDocArrangementClass.TokenDef.eVBR3KAKK)
                '次のトークンが]ならなにもしないループ
                '引数の数だけループする

                sArgString = Statlist("")

                sArray.Add(sArgString) '引数をセットする

                If Not Match(StringTokenizerOfeDocArrangementClass.TokenDef.eVBR3KAKK) Then
                    XMatch(StringTokenizerOfeDocArrangementClass.TokenDef.eRP)

                    If Match(StringTokenizerOfeDocArrangementClass.TokenDef.eVBR3KAKK) Then
                        sArray.Add("") '引数に空文字を設定する

                    End If
                End If
            End While

            XMatch(StringTokenizerOfeDocArrangementClass.TokenDef.eVBR3KAKK)

            PopStatus() 'Statusをポップ


            ' Inside an untaken IF branch the arguments are still parsed, which keeps the token
            ' position right, but the callback is not invoked and nothing is added to the output.
            If mIfFalse.Count = 0 Then
                rRet = vRet + mMacro.Invoke(sMacroName, sArray)
            Else
                '条件が「偽」の場合
                ' 何もしない
                rRet = vRet
            End If

        Else
            ' Literal then copies the token that followed the name, if the current status allows
            ' it.
            rRet = vRet & "{%" & sMacroName
            rRet = rRet & Literal()
        End If

        Return rRet
    End Function

    ''' <summary>
    ''' LOOP文の法規
    ''' </summary>
    ''' <param name="vRet">LOOP文以前の文字列</param>
    ''' <returns>実行後の文字列</returns>
    ''' <remarks>
    ''' 仕様<br/>
    ''' {%LOOP{ループキーワード}{ループ回数}  {%LOOPの実行文}{%ENDLOOP} {%ENDLOOP}
    ''' </remarks>
    Private Function LoopStatement(vRet As String) As String
        Dim rRet As String
        Dim sLoopIdent As String
        Dim sLoopCount As String
        ' Loop indexes are 1-based; this value is both the counter and the first value that L_IDX
        ' sees.
        Dim sLoopIndex As Integer = 1

        If Match(StringTokenizerOfeDocArrangementClass.TokenDef.eROPAR) Then
            '次のトークンが{の場合

            PushStatus() 'Statusをプッシュ

            MoveNext()
            SetStatus("LoopIdent") '次の文字列はループキーワード
            ' The identifier and the count are read with Statlist, so either one may itself be
            ' produced by macros.
            sLoopIdent = Statlist("")

            XMatch(StringTokenizerOfeDocArrangementClass.TokenDef.eROPAR)
            SetStatus("LoopCount") '次の文字列はループ回数
            sLoopCount = Statlist("")
            ' The count is checked even inside an untaken IF branch, so a non-numeric count throws
            ' there as well.
            If Not IsNumeric(sLoopCount) Then
                Throw New Exception("マクロ実行エラー LOOPマクロの繰り返し回数が数字ではありません。:" & sLoopCount)
            End If

            ' The identifier is registered only when the loop will actually run; a name already in
            ' use by an enclosing loop is replaced, and it is removed when this loop ends.
            If mIfFalse.Count = 0 Then
                '条件が「偽」ではない場合
                If mLoopCount.Contains(sLoopIdent) Then
                    mLoopCount.Remove(sLoopIdent)
                End If
                mLoopCount.Add(sLoopIdent, sLoopIndex)
            End If

            XMatch(StringTokenizerOfeDocArrangementClass.TokenDef.eLOPAR)

            ' The tokenizer position, a copy of its push-back stack and the lookahead token are
            ' saved so that each iteration can rewind to the start of the body and parse it again.
            If mIfFalse.Count = 0 Then
                '条件が「偽」ではない場合

                Dim sTokenIndex As Integer = mStringTokenizer.TokenIndex
                Dim sIndex As Integer = mStringTokenizer.Index
                Dim sPushBack As Stack = mStringTokenizer.PushBack.Clone
                Dim sCurrentToken = mToken

                ' With a count of "3", the body is parsed three times with index 1, 2 and 3. With
                ' "0" the body is never parsed, and the tokenizer is still at its start when this
                ' loop ends.
                While sLoopIndex <= CInt(sLoopCount)
                    'ループ回数分繰り返す

                    mStringTokenizer.TokenIndex = sTokenIndex
                    mStringTokenizer.Index = sIndex
                    ' The push-back stack is cloned again on every pass, because parsing the body
                    ' changes the stack it is given and the saved copy must stay untouched.
                    mStringTokenizer.PushBack = sPushBack.Clone
                    mStringTokenizer.ClearToken(sTokenIndex)
                    mToken = sCurrentToken

                    SetStatus("EndArg") '次の文字列はLoop実行文

                    'LOOP実行文を実行
                    vRet = vRet & Statlist("")

                    sLoopIndex += 1
                    ' After a pass the stored index is already the next value, so a later L_IDX in
                    ' the same body sees 2 on the second pass; it is stored as a string from the
                    ' second pass onward.
                    mLoopCount.Item(sLoopIdent) = CStr(sLoopIndex)
                End While

                mLoopCount.Remove(sLoopIdent)
            Else
                '条件が「偽」の場合

                SetStatus("EndArg") '次の文字列はLoop実行文

                'LOOP実行文を実行
                vRet = vRet & Statlist("")
            End If

            ' A zero count left the body unread, so it is skipped up to its closing token here;
            ' otherwise that token would already be current after the last pass.
            If mIfFalse.Count = 0 AndAlso CInt(sLoopCount) = 0 Then
                SkipStringToNextMacroClose()
            End If

            ' This consumes the closing token of the whole LOOP construct.
            XMatch(StringTokenizerOfeDocArrangementClass.TokenDef.eVBR3KAKK)

            PopStatus() 'Statusをポップ

            rRet = vRet

        Else
            '次のトークンが{ではない場合

            rRet = vRet & "{%LOOP"
        End If

        Return rRet
    End Function

    ''' <summary>
    ''' 現在のトークンからマクロの終わり を検証するまで読み飛ばす
    ''' </summary>
    ''' <remarks> 
    ''' マクロ開始0 <br/>
    ''' {%LOOP0 {%LOOP1 ループ内の文字 {%ENDLOOP1} ループ内の文字 {%ENDLOOP0} マクロの終わり が出現するまで位置を移動する
    ''' </remarks>
    Private Sub SkipStringToNextMacroClose()

        ' Steps off the current token, then scans forward. Each nested eVBOPAR recurses, and the
        ' inner call stops on its own eVBR3KAKK, which the MoveNext at the bottom of this loop
        ' then passes. The outermost call stops on the matching eVBR3KAKK without consuming it,
        ' leaving it for the caller's XMatch.
        If Not Match(StringTokenizerOfeDocArrangementClass.TokenDef.eEOF) Then
            '現在のトークンがEOFではない場合

            MoveNext()
        End If

        While True
            If Match(StringTokenizerOfeDocArrangementClass.TokenDef.eVBOPAR) Then
                '次のトークンが{%の場合

                SkipStringToNextMacroClose()

            ElseIf Match(StringTokenizerOfeDocArrangementClass.TokenDef.eVBR3KAKK) Then
                Exit While

            ElseIf Match(StringTokenizerOfeDocArrangementClass.TokenDef.eEOF) Then
                ' EOF ends the scan at any depth without an error; the caller's XMatch for the
                ' closing token then reports the problem.
                Exit While

            End If
            MoveNext()
        End While

    End Sub

    ''' <summary>
    ''' LoopIndex文の文法
    ''' </summary>
    ''' <param name="vRet">LoopIndex文以前の文字列</param>
    ''' <returns>実行後の文字列</returns>
    ''' <remarks>
    ''' 仕様<br/>
    ''' [L_IDX{ループキーワード}]
    ''' </remarks>
    Private Function LoopIndexStatement(vRet As String) As String
        Dim rRet As String
        Dim sKey As String

        ' The identifier is read under LoopIdentK, so it ends at eKET, and it may itself come from
        ' macros.
        If Match(StringTokenizerOfeDocArrangementClass.TokenDef.eLOPAR) Then
            '次のトークンが{の場合

            MoveNext()

            PushStatus() 'Statusをプッシュ

            SetStatus("LoopIdentK") 'ループIdent判定モードに設定
            sKey = Statlist("")

            ' The lookup is made only outside untaken branches; it outputs the current 1-based
            ' index of the named loop and throws if no running loop has that name.
            If mIfFalse.Count = 0 Then
                '条件が「偽」ではない場合
                If mLoopCount.Contains(sKey) Then
                    '指定されたIdentキーのループカウントがある場合

                    vRet = vRet & CStr(mLoopCount(sKey))

                Else
                    '指定されたIdentキーのループカウントがない場合

                    Throw New Exception("マクロ実行エラー L_IDXで指定されたループキーワード(" & sKey & ")が存在しません。")
                End If
            End If

            XMatch(StringTokenizerOfeDocArrangementClass.TokenDef.eKET)

            PopStatus() 'Statusをポップ

            rRet = vRet

        Else
            ' Without eLOPAR the keyword is emitted as text, followed by whatever Literal takes
            ' from the current token.
            rRet = vRet & "[L_IDX"
            rRet = rRet & Literal()
        End If

        Return rRet
    End Function

    ''' <summary>
    ''' IF文の文法
    ''' </summary>
    ''' <param name="vRet">IF文以前の文字列</param>
    ''' <returns>実行後の文字列</returns>
    ''' <remarks>
    ''' 仕様<br/>
    ''' マクロ開始<br/>
    ''' {%IF{条件式}  {%IFの実行文 }{%ELSE} {%ELSEの実行文}{%ENDIF} マクロ終了
    ''' </remarks>
    Private Function IfStatement(vRet As String) As String
        Dim rRet As String
        Dim sRet As String
        If Match(StringTokenizerOfeDocArrangementClass.TokenDef.eLOPAR) Then
            '次のトークンが{の場合

            PushStatus() 'Statusをプッシュ

            MoveNext()
            ' The form is condition eRP then-part eRP else-part eVBR3KAKK; both eRP separators are
            ' required by XMatch, so an IF without an else part fails with a grammar error.
            If Relation() Then
                '条件式が真の場合

                SetStatus("Arg") '次の文字列はif文の条件が真の場合の実行文
                XMatch(StringTokenizerOfeDocArrangementClass.TokenDef.eRP)

                sRet = Statlist("")

                vRet = vRet & sRet '条件が「false」の場合は実行文を文字列に連結しない。

                SetStatus("EndArg") '次の文字列はEND文
                XMatch(StringTokenizerOfeDocArrangementClass.TokenDef.eRP)

                'If文の条件が偽だった場合は構文の解析だけ行い実行を行わない
                mIfFalse.Push("")
                Statlist("")
                mIfFalse.Pop()
            Else
                '条件式が偽の場合

                SetStatus("Arg") '次の文字列はif文の条件が真の場合の実行文

                XMatch(StringTokenizerOfeDocArrangementClass.TokenDef.eRP)

                'If文の条件が偽だった場合は構文の解析だけ行い実行を行わない
                mIfFalse.Push("")
                Statlist("")
                mIfFalse.Pop()

                SetStatus("EndArg") '次の文字列はEND文
                XMatch(StringTokenizerOfeDocArrangementClass.TokenDef.eRP)

                sRet = Statlist("")

                vRet = vRet & sRet
            End If

            ' This consumes the token that closes the IF; the status pushed above is popped only
            ' after this succeeds.
            XMatch(StringTokenizerOfeDocArrangementClass.TokenDef.eVBR3KAKK)

            PopStatus() 'Statusをポップ

            rRet = vRet

        Else
            '次のトークンが{ではない場合

            rRet = vRet & "{%IF"
            rRet = rRet & Literal()
        End If

        Return rRet
    End Function

    ''' <summary>
    ''' 比較式の文法
    ''' </summary>
    ''' <returns>比較結果</returns>
    ''' <remarks>
    ''' <fromEBNF>
    ''' RELATION := FACTOR # relop # FACTOR
    ''' </fromEBNF>
    ''' </remarks>
    Private Function Relation() As Boolean
        Dim sLeftString As String
        Dim sFugo As String
        Dim sRightString As String

        ' LFactor makes the left operand stop at any relational operator token. For example, the
        ' tokens 10, >= and 9 give Compare("10", ">=", "9").
        SetStatus("LFactor") '次の文字列は比較式の左辺
        sLeftString = Factor()

        ' RelOp consumes exactly one operator token and returns its text, so Compare matches on
        ' the text and not on the token kind.
        sFugo = RelOp()

        ' The right operand runs up to eRP, which IfStatement then consumes as the separator
        ' before the then-part.
        SetStatus("RFactor") '次の文字列は比較式の右辺
        sRightString = Factor()

        Return Compare(sLeftString, sFugo, sRightString)
    End Function

    ''' <summary>
    ''' 比較関数
    ''' </summary>
    ''' <param name="vLeftString">左辺の文字列</param>
    ''' <param name="vFugo">比較式の符号</param>
    ''' <param name="vRightString">右辺の文字列</param>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Private Function Compare(vLeftString As String, vFugo As String, vRightString As String) As Boolean
        Dim rRet As Boolean

        ' Numeric comparison is used only when both sides pass IsNumeric and neither is longer
        ' than 8 characters; the length counts every character, including sign and decimal point.
        ' For example, "10" > "9" is true as numbers, while "10a" > "9" is false as strings,
        ' because "1" sorts before "9". An empty operand is not numeric, so it is compared as a
        ' string.
        If IsNumeric(vLeftString) And IsNumeric(vRightString) Then
            '左辺も右辺も数値の場合 数値の比較をする

            If Len(vLeftString) > 8 Or Len(vRightString) > 8 Then
                '長さが9以上の場合 エラー
                Throw New Exception("マクロの比較式で9桁以上の数字の比較をすることができません。文字として比較したい場合はオペランドに数字以外の文字を含めてください。")
            Else
                ' The operator is trimmed first, and both orders of >= and <= are accepted;
                ' operator text that matches no case makes the condition false rather than raising
                ' an error.
                Select Case Trim(vFugo)
                    Case ">"
                        If CDbl(vLeftString) > CDbl(vRightString) Then
                            rRet = True
                        Else
                            rRet = False
                        End If
                    Case "<"
                        If CDbl(vLeftString) < CDbl(vRightString) Then
                            rRet = True
                        Else
                            rRet = False
                        End If
                    Case ">=", "=>"
                        If CDbl(vLeftString) >= CDbl(vRightString) Then
                            rRet = True
                        Else
                            rRet = False
                        End If
                    Case "<=", "=<"
                        If CDbl(vLeftString) <= CDbl(vRightString) Then
                            rRet = True
                        Else
                            rRet = False
                        End If
                    Case "="
                        If CDbl(vLeftString) = CDbl(vRightString) Then
                            rRet = True
                        Else
                            rRet = False
                        End If
                    Case "!="
                        If CDbl(vLeftString) <> CDbl(vRightString) Then
                            rRet = True
                        Else
                            rRet = False
                        End If
                    Case Else
                        '該当なし
                        rRet = False
                End Select
            End If
        Else
            '左辺右辺が文字列の場合

            Select Case Trim(vFugo)
                Case ">"
                    If vLeftString > vRightString Then
                        rRet = True
                    Else
                        rRet = False
                    End If
                Case "<"
                    If vLeftString < vRightString Then
                        rRet = True
                    Else
                        rRet = False
                    End If
                Case ">=", "=>"
                    If vLeftString >= vRightString Then
                        rRet = True
                    Else
                        rRet = False
                    End If
                Case "<=", "=<"
                    If vLeftString <= vRightString Then
                        rRet = True
                    Else
                        rRet = False
                    End If
                Case "="
                    If vLeftString = vRightString Then
                        rRet = True
                    Else
                        rRet = False
                    End If
                Case "!="
                    If vLeftString <> vRightString Then
                        rRet = True
                    Else
                        rRet = False
                    End If
                Case Else
                    '該当なし
                    rRet = False
            End Select
        End If

        Return rRet
    End Function

    ''' <summary>
    ''' 中辺の文法
    ''' </summary>
    ''' <returns>実行後の文字列</returns>
    ''' <remarks>
    ''' <fromEBNF>
    ''' FACTOR := {_VBCHAR}
    ''' </fromEBNF>
    ''' </remarks>
    Private Function Factor() As String

        ' Operands are ordinary statement lists under the caller's status, so macros inside a
        ' condition are expanded before the comparison.
        Return Statlist("")
    End Function

    ''' <summary>
    ''' <fromEBNF>
    ''' relop = =
    ''' </fromEBNF>
    ''' </summary>
    ''' <returns>演算子の文字列</returns>
    ''' <remarks>  = &lt; &lt;= &gt;= &gt; != =&gt; =&lt; </remarks>
    Private Function RelOp() As String
        Dim rRet As String = ""

        If Match(StringTokenizerOfeDocArrangementClass.TokenDef.eEQ) Then
            rRet = rRet & mToken.str
            MoveNext()
        ElseIf Match(StringTokenizerOfeDocArrangementClass.TokenDef.eLT) Then
            rRet = rRet & mToken.str
            MoveNext()
        ElseIf Match(StringTokenizerOfeDocArrangementClass.TokenDef.eLE) Then
            rRet = rRet & mToken.str
            MoveNext()
        ElseIf Match(StringTokenizerOfeDocArrangementClass.TokenDef.eGE) Then
            rRet = rRet & mToken.str
            MoveNext()
        ElseIf Match(StringTokenizerOfeDocArrangementClass.TokenDef.eNE) Then
            rRet = rRet & mToken.str
            MoveNext()
        ElseIf Match(StringTokenizerOfeDocArrangementClass.TokenDef.eGT) Then
            rRet = rRet & mToken.str
            MoveNext()
        Else
            ' Any token other than the six operator kinds is reported with its text as a grammar
            ' error.
            Throw New Exception("文法エラー:" & mToken.str)
        End If

        Return rRet
    End Function

    ''' <summary>
    ''' 文法
    ''' </summary>
    ''' <returns>実行後の文字列</returns>
    ''' <remarks>
    ''' <fromEBNF>
    ''' VBCHAR
    ''' </fromEBNF>
    ''' </remarks>
    Private Function Literal() As String
        Dim rRet As String = ""

        ' At a closing token this returns "" without consuming it; that is how Statement and
        ' Statlist end without swallowing the terminator the caller expects.
        If GetConditionByStatus() Then
            '現在の文字列が「Literal」「Statement」の場合

            Select Case GetStatus()
                ' Inside arguments, conditions and branches, these token kinds are emitted as
                ' fixed characters instead of their token text; under Literal, LoopIdent and the
                ' other statuses, the token text is copied unchanged.
                Case "LFactor", "RFactor", "Arg", "EndArg", "MacroArg"
                    If mToken.def = StringTokenizerOfeDocArrangementClass.TokenDef.eVBAR2 Then
                        rRet = rRet & "|"
                    ElseIf mToken.def = StringTokenizerOfeDocArrangementClass.TokenDef.eVBCOMMA Then
                        rRet = rRet & ","
                    ElseIf mToken.def = StringTokenizerOfeDocArrangementClass.TokenDef.eTAB Then
                        rRet = rRet & vbTab
                    ElseIf mToken.def = StringTokenizerOfeDocArrangementClass.TokenDef.eCRETURN Then
                        rRet = rRet & vbCr
                    ElseIf mToken.def = StringTokenizerOfeDocArrangementClass.TokenDef.eLINEFEED Then
                        rRet = rRet & vbLf
                    ElseIf mToken.def = StringTokenizerOfeDocArrangementClass.TokenDef.eCRLF Then
                        rRet = rRet & vbCrLf
                    Else
                        rRet = rRet & mToken.str
                    End If
                Case Else
                    rRet = rRet & mToken.str
            End Select
            MoveNext()
        End If
        Return rRet
    End Function

    ''' <summary>
    ''' 現在のトークンを読みトークンを次に移します。
    ''' 現在のトークンと<paramref name="vNumber" />を比較して異なっていた場合例外を投げます
    ''' </summary>
    ''' <param name="vNumber">トークン区分の番号</param>
    ''' <remarks></remarks>
    Private Sub XMatch(vNumber As Integer)
        ' The token is consumed only when its kind matches; a mismatch throws with the expected
        ' kind, the actual kind, the token text and its line number.
        If vNumber = mToken.def Then
            mStringTokenizer.MoveNext()
            mToken = mStringTokenizer.Current
        Else
            Throw New Exception("文法エラー:次のトークン=""" & CType(vNumber, StringTokenizerOfeDocArrangementClass.TokenDef).ToString &
                                " 現在のトークン=""" & mToken.def.ToString & """ 文字列=""" & mToken.str & """ 行数=" & mToken.lineNo)
        End If
    End Sub

#Region "Match系"

    ''' <summary>
    ''' 現在のトークンの種類と比較する
    ''' </summary>
    ''' <param name="vNumber">トークン区分の番号</param>
    ''' <returns>比較したトークンが同一の場合 trueを返す</returns>
    ''' <remarks></remarks>
    Private Function Match(vNumber As Integer) As Boolean
        Dim rRet As Boolean

        ' Match compares only the token kind and never advances, so callers can test several kinds
        ' in a row.
        If vNumber = mToken.def Then
            rRet = True
        Else
            rRet = False
        End If

        Return rRet
    End Function

    ''' <summary>
    ''' 次のトークンを読み現在のトークンに代入
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MoveNext()
        mStringTokenizer.MoveNext()
        mToken = mStringTokenizer.Current
    End Sub

#End Region

#Region "Status系"

    ''' <summary>
    ''' 現在のStatus値を返す
    ''' </summary>
    ''' <returns>現在のStatus値</returns>
    ''' <remarks></remarks>
    Private Function GetStatus() As String
        ' mStatus is used as a stack whose top is the entry numbered Count; when it is empty, the
        ' top-level default "Literal" applies.
        If mStatus.Count = 0 Then
            Return "Literal"

        Else
            Return mStatus.ThreadOfNumber(mStatus.Count).DataValue("St")
        End If
    End Function

    ''' <summary>
    ''' 現在のStatus値の更新
    ''' </summary>
    ''' <param name="vSt">更新値</param>
    ''' <remarks></remarks>
    Private Sub SetStatus(vSt As String)
        ' This writes the St value of the top entry, which GetStatus reads; every caller has
        ' pushed an entry before setting it.
        mStatus.ThreadOfNumber(mStatus.Count).AddData(vSt, "St")
    End Sub

    ''' <summary>
    ''' Statusをプッシュ
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PushStatus()
        ' The new entry has no St value until the caller sets one; each caller does so before the
        ' next stop test.
        mStatus.CreateThread("")

    End Sub

    ''' <summary>
    ''' Statusをポップ
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopStatus()
        'Stack動作
        If mStatus.Count = 0 Then
            '空の場合は何もしない

        Else

            ' Removing the top restores the enclosing construct's status, so the outer Statlist
            ' resumes with its own terminator.
            mStatus.RemoveDataOfNumber(mStatus.Count)
        End If
    End Sub

#End Region

End Class
