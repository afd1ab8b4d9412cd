' Message output contracts with an optional key; the box variant returns a DialogResult.
Imports System.Windows.Forms

Public Interface MessageBehavior
    Sub Output(ByVal vMessage As String, Optional ByVal vKey As String = "")
End Interface

Public Interface MessageBoxBehavior
    Function Output(ByVal vMessage As String, Optional ByVal vKey As String = "") As DialogResult
End Interface
