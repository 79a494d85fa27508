''' <summary>
''' Shows a fixed-size about dialog with all captions taken from localized resource strings, adding
''' the controller version from the shared DataRD table unless the DataKB flag at the same index is
''' True. Clicking the link opens a web page in the default browser, chosen by the current UI
''' culture.
''' </summary>
Public Class Sub_about


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closebut.Click

        '元の画面に戻る
        Me.Close()

    End Sub

    Friend Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Linklbl.LinkClicked

        'ホームページの表示
        'リンク設定内容を読込
        Dim currentCulture As System.Globalization.CultureInfo = _
            System.Threading.Thread.CurrentThread.CurrentUICulture
        ' Only the exact tag ja-JP selects the Japanese page; any other culture, including a bare
        ' ja, gets the English page.
        Select Case currentCulture.IetfLanguageTag
            Case "ja-JP"    '日本語
                System.Diagnostics.Process.Start("http://www.sample-keiso.example/")

            Case Else       '英語
                System.Diagnostics.Process.Start("http://www.sample-keiso.example/e/index.html")

        End Select

    End Sub

    Private Sub Sub_about_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.MaximizeBox = False
        Me.MinimizeBox = False

        'リソースファイルから文字列を読込(バージョン情報)
        Me.Text = My.Resources.msg059
        Linklbl.Text = My.Resources.msg075
        softlbl.Text = My.Resources.msg056
        verlbl.Text = My.Resources.msg057
        cprlbl.Text = My.Resources.msg058
        hontailbl.Text = My.Resources.msg067
        hontaiverlbl.Text = My.Resources.msg068
        closebut.Text = My.Resources.msg026

        '調節計のVer取得
        If DataKB(134) <> True Then

            ' Builds major.minor from the stored value: its second character is the major digit
            ' and its last two characters the minor part, each zero-padded; e.g. 123 gives 2.23
            ' and 5 gives 0.05.
            hontaiverlbl.Text = My.Resources.msg068 & " " & _
                Microsoft.VisualBasic.Right("0" & Mid(DataRD(134), 2, 1), 1) & "." & Microsoft.VisualBasic.Right("00" & DataRD(134), 2)

        Else
            hontaiverlbl.Text = My.Resources.msg068

        End If

    End Sub
End Class
