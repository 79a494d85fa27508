' Wait form with a progress bar that holds bit 14 of the shared RunStat flags while open and, when
' closing, sets bits 8 and 13 according to how far the bar got.
Imports System.IO.Ports

Public Class Subdisp_Wait

    Private Sub Subdisp_Wait_Load(sender As Object, e As EventArgs) Handles Me.Load

        Me.Text = My.Resources.msg000

        Label1.Text = My.Resources.msg051

        RunStat = RunStat Or 2 ^ 14

        WaitBar.Value = 0

        RunStat = RunStat And Not (2 ^ 13 + 2 ^ 8)

    End Sub

    Private Sub Subdisp_Wait_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If WaitBar.Value < (WaitBar.Maximum - 5) Then
            ' 48 tests MonStat bits 4 and 5; with Maximum 100, a Value of 94 or less counts as
            ' short.
            If (MonStat And 48) <> 0 Then
                RunStat = RunStat Or 2 ^ 8 ' Data uploaad stop 
            End If
        End If

        If WaitBar.Maximum > 140 AndAlso WaitBar.Value < 140 Then
            RunStat = RunStat Or 2 ^ 13 ' Data uploaad part
        Else
            RunStat = RunStat And Not 2 ^ 13
        End If

        RunStat = RunStat And Not 2 ^ 14

    End Sub

End Class
