Partial Public Class MainDisp

    ' The toolbar buttons run the same routines as their File menu items.
    Private Sub ToolStripupload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripupload.Click
        upload()
    End Sub

    Private Sub ToolStripdownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripdownload.Click
        download()
    End Sub

    Private Sub ToolStripfileload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripfileload.Click
        fileload()
    End Sub

    Private Sub ToolStripfilesave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripfilesave.Click
        filesave()
    End Sub

End Class
