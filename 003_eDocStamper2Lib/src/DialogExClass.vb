''' <summary>
''' A font dialog shown over ParentForm.
''' </summary>
Public Class FontDialogEx
    Inherits FontDialog

    Public Property ParentForm() As Form

    Public Shadows Function ShowDialog() As DialogResult
        Return MyBase.ShowDialog(ParentForm)
    End Function
End Class

''' <summary>
''' A colour dialog shown over ParentForm.
''' </summary>
Public Class ColorDialogEx
    Inherits ColorDialog

    Public Property ParentForm() As Form

    Public Shadows Function ShowDialog() As DialogResult
        Return MyBase.ShowDialog(ParentForm)
    End Function
End Class
