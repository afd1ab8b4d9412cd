''' <summary>
''' アプリケーション用の例外クラス
''' </summary>
Public Class AppException

    Inherits System.Exception

    ' タイトルメッセージ
    Private mTitleMessage As String = ""
    ''' <summary>
    ''' Placed first in the text that CreateMessage builds.
    ''' </summary>
    Public Property TitleMessage() As String
        Get
            Return mTitleMessage
        End Get
        Set(ByVal value As String)
            mTitleMessage = value
        End Set
    End Property
    Public Sub New(ByVal message As String)
        MyBase.New(message)
        ' Stackトレースの最上位メソッドがCallerとなる
        Dim st As New System.Diagnostics.StackTrace()
        ' Frame 0 is this constructor, so frame 1 is the method that ran New AppException; the
        ' location reported is where the exception was created, not where it was caught or
        ' rethrown.
        mCallerClassName = st.GetFrame(1).GetMethod().ReflectedType.Name
        mCallerMethodName = st.GetFrame(1).GetMethod().Name
    End Sub

    'DWAPIのエラーメッセージ
    Private mDwApi As String = ""
    Public Property DwApi() As String
        Get
            Return mDwApi
        End Get
        Set(ByVal value As String)
            mDwApi = value
        End Set
    End Property

    ' 詳細メッセージ
    Private mDetailMessage As String = ""
    Public Property DetailMessage() As String
        Get
            Return mDetailMessage
        End Get
        Set(ByVal value As String)
            mDetailMessage = value
        End Set
    End Property

    ' マクロ名
    Private mMacroName As String = ""
    Public Property MacroName() As String
        Get
            Return mMacroName
        End Get
        Set(ByVal value As String)
            mMacroName = value
        End Set
    End Property

    ' プロセス名
    Private mProcName As String = ""
    Public Property ProcName() As String
        Get
            Return mProcName
        End Get
        Set(ByVal value As String)

            ' Only the first non-empty assignment takes effect; later assignments are ignored, and
            ' so are earlier ones of "".
            If mProcName = "" Then
                mProcName = value
            End If

        End Set
    End Property

    ' 例外をスローしたプログラム
    Private mCallerClassName As String = ""
    Private mCallerMethodName As String = ""

    ''' <summary>
    ''' Builds one line from the title, message, macro, detail, process name, DocuWorks API text and
    ''' location. Each part is appended with a space, and the result is trimmed so that empty parts
    ''' leave no extra spaces. Example: title "T", message "M" and everything else empty give "T M
    ''' 発生場所[Class.Method]".
    ''' </summary>
    Public Function CreateMessage() As String

        Dim aMessage As String = ""
        Dim aMessageList(1) As String

        ' タイトル'
        aMessageList(0) = aMessage
        aMessageList(1) = Me.mTitleMessage
        aMessage = Join(aMessageList)
        aMessage = Trim(aMessage)

        ' メッセージ 
        aMessageList(0) = aMessage
        aMessageList(1) = Me.Message
        aMessage = Join(aMessageList)
        aMessage = Trim(aMessage)

        ' マクロ
        aMessageList(0) = aMessage
        aMessageList(1) = Me.mMacroName
        If Me.mMacroName <> "" Then
            aMessageList(1) = "マクロ[" + Me.mMacroName + "]"
        End If
        aMessage = Join(aMessageList)
        aMessage = Trim(aMessage)

        ' 詳細
        aMessageList(0) = aMessage
        aMessageList(1) = Me.mDetailMessage
        ' The detail part is joined with a tab instead of a space. Trim removes only spaces, so
        ' the regex strips one leading or trailing tab left when either side is empty. Example:
        ' "M" plus an empty detail gives "M" plus a tab, which becomes "M".
        aMessage = Join(aMessageList, vbTab)
        aMessage = System.Text.RegularExpressions.Regex.Replace(aMessage, "^\t|\t$", "") '余分なタブを除去

        ' プロセス名
        aMessageList(0) = aMessage
        aMessageList(1) = Me.mProcName
        If Me.mProcName <> "" Then
            aMessageList(1) = "処理名[" + Me.mProcName + "]"
        End If
        aMessage = Join(aMessageList)
        aMessage = Trim(aMessage)

        ' DocuWorksApiのエラーマッセージ
        aMessageList(0) = aMessage
        aMessageList(1) = Me.mDwApi
        If Me.mDwApi <> "" Then
            aMessageList(1) = "DocuWorksAPIのエラーメッセージ[" + Me.mDwApi + "]"
        End If
        aMessage = Join(aMessageList)
        aMessage = Trim(aMessage)

        ' 発生場所
        aMessageList(0) = aMessage
        ' The location is always appended, even when no other part is set.
        aMessageList(1) = "発生場所[" + mCallerClassName + "." + mCallerMethodName + "]"
        aMessage = Join(aMessageList)
        aMessage = Trim(aMessage)

        Return aMessage

    End Function

End Class
