' Two click handlers reorder the global data list: the up and down buttons pass livGlobalDataList
' to mTreeCtrl's ListViewItemUp or ListViewItemDown, and any exception is caught and handed to
' ErrorMessage instead of leaving the handler.
Partial Public Class FormConfig
    Inherits System.Windows.Forms.Form

#Region "全局列表"

    ''' <summary> 全局列表上移 </summary>
    Private Sub btnGlobalDataListUp_Click(sender As Object, e As EventArgs) Handles btnGlobalDataListUp.Click
        Try
            mTreeCtrl.ListViewItemUp(livGlobalDataList)
        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    ''' <summary> 全局列表下移 </summary>
    Private Sub btnGlobalDataListDown_Click(sender As Object, e As EventArgs) Handles btnGlobalDataListDown.Click
        Try
            mTreeCtrl.ListViewItemDown(livGlobalDataList)
        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

#End Region

End Class
