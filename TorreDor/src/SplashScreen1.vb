Public Class SplashScreen1

    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'リソースファイルから文字列を読込(バージョン情報と同じ文字列)
        softlbl.Text = My.Resources.msg056
        verlbl.Text = My.Resources.msg057
        cprlbl.Text = My.Resources.msg058

    End Sub

    ''' <summary>
    ''' Sub Main enables opentimer, shows this form and pumps messages until opening_flag is set.
    ''' The first tick sets it and closes the splash, so start-up goes on once.
    ''' </summary>
    Private Sub opentimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opentimer.Tick

        opentimer.Enabled = False
        opening_flag = True
        Me.Close()

    End Sub
End Class
