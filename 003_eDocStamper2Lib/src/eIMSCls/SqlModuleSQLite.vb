Imports eDocStamper2Lib

Namespace Global.eIMSCls
    ''' <summary>
    ''' SQLite 用の値の整形。値はパラメーターで渡すので、引用符で囲まず文字列のまま返す。
    ''' </summary>
    Public Class SqlModuleSQLite
        Implements SqlModuleInterface

        Public Function EscapeNumeric(aValue As String) As String Implements SqlModuleInterface.EscapeNumeric
            ' IsNumeric accepts text such as " 12 ". The error message shows the rejected value in
            ' brackets.
            If Not IsNumeric(aValue) Then Throw New ArgumentException("数値ではありません。[" & aValue & "]")
            ' Trimmed, so " 12 " becomes "12". The value is still bound as a text parameter.
            Return aValue.Trim
        End Function

        Public Function EscapeString(aValue As String) As String Implements SqlModuleInterface.EscapeString
            ' Nothing becomes "".
            Return If(aValue, "")
        End Function

        ''' <summary>
        ''' like の特殊文字 % _ \ を \ でエスケープし、aLikeFormat (例 "%{0}%") があれば当てはめる。
        ''' </summary>
        Public Function EscapeLike(aValue As String, Optional ByVal aLikeFormat As String = "") As String Implements SqlModuleInterface.EscapeLike
            ' Backslashes are doubled first, so the backslashes added before % and _ are not
            ' doubled again. For example, "a_b" becomes "a\_b".
            Dim sValue As String = EscapeString(aValue).Replace("\", "\\").Replace("%", "\%").Replace("_", "\_")
            Return If(aLikeFormat = "", sValue, String.Format(aLikeFormat, sValue))
        End Function

        Public Function EscapeDateTime(aValue As String) As String Implements SqlModuleInterface.EscapeDateTime
            ' CDate parses using the current culture, and the output is fixed sortable text.
            Return CDate(aValue).ToString("yyyy-MM-dd HH:mm:ss")
        End Function
    End Class
End Namespace
