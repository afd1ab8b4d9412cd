''' <summary>
''' Contract for escaping string input as numeric, string, LIKE or date-time SQL values.
''' </summary>
Public Interface SqlModuleInterface
    Function EscapeNumeric(aValue As String) As String
    Function EscapeString(aValue As String) As String
    Function EscapeLike(aValue As String, Optional ByVal aLikeFormat As String = "") As String
    Function EscapeDateTime(aValue As String) As String
End Interface
