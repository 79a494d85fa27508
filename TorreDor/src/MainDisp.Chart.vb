Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The chart menu and the toolbar's chart button open the Graph window beside the main
    ''' window, or bring it to the front when it is already open.
    ''' </summary>
    Private Sub Graph_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Graph_ToolStripMenuItem.Click, ToolStriptrace.Click
        Graph.Show()
        Graph.Activate()
    End Sub

    ''' <summary>
    ''' While traceon has it enabled, each tick runs Graph's logging body, which writes a row
    ''' every logtime seconds from the TimeCount that traceon set.
    ''' </summary>
    Private Sub Logging_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Logging_Timer.Tick
        Graph.Timer1_Tick(sender, e)
    End Sub
End Class
