''' <summary>
''' Wait dialog whose captions all come from resources on load; its cancel button beeps and raises
''' bit 6 (value 64) of the shared MonStat flags, which stays set after the click.
''' </summary>
Public Class SubDisp_WaitDisp

    Private Sub Cmd_Cancel_Click(sender As Object, e As EventArgs) Handles Cmd_Cancel.Click
        Beep()
        MonStat = MonStat Or 2 ^ 6
    End Sub

    Private Sub SubDisp_WaitDisp_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    End Sub

    Private Sub SubDisp_WaitDisp_Load(sender As Object, e As EventArgs) Handles Me.Load

        Me.Text = My.Resources.msg000

        Label1.Text = My.Resources.msg051

        Label2.Text = My.Resources.msgbox057

        Cmd_Cancel.Text = My.Resources.SubOpsetF003

    End Sub

End Class
