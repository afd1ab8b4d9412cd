''' <summary>
''' Hides and shows the pages of a TabControl. Pages are numbered as they stood when this was made,
''' and a page shown again goes back to its old place.
''' </summary>
Public Class TabPageManagerClass
    Private mTabControl As TabControl
    Private mPages As New List(Of TabPage)

    Public Sub New(ByVal vTabControl As TabControl)
        mTabControl = vTabControl
        For Each page As TabPage In vTabControl.TabPages
            mPages.Add(page)
        Next
    End Sub

    Public Sub ChangeTabPageVisible(ByVal vIndex As Integer, ByVal vVisible As Boolean)
        Dim page As TabPage = mPages(vIndex)
        If mTabControl.TabPages.Contains(page) = vVisible Then Return
        If vVisible Then
            Dim position As Integer = 0
            For i As Integer = 0 To vIndex - 1
                If mTabControl.TabPages.Contains(mPages(i)) Then position += 1
            Next
            mTabControl.TabPages.Insert(position, page)
        Else
            mTabControl.TabPages.Remove(page)
        End If
    End Sub
End Class
