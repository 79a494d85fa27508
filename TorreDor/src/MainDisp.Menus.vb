Partial Public Class MainDisp

    '---------------------------------------------------------------------
    '   ファイルメニュー
    '---------------------------------------------------------------------
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        ' The report of the rows the window shows.
        ReportMake()
    End Sub

    Private Sub AllDataAToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllDataAToolStripMenuItem.Click
        ' The same report with every item row, whatever the mode and options hide.
        ReportMake(1)
    End Sub

    Private Sub ExportEToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportEToolStripMenuItem.Click
        Dim Dialog As New SaveFileDialog

        ' Sub Main makes the csvdata folder beside Setdata for these files.
        Dialog.InitialDirectory = My.Application.Info.DirectoryPath & "\csvdata\"
        Dialog.Filter = "*.csv(CSV file)|*.csv"
        Dialog.DefaultExt = "csv"
        If Dialog.ShowDialog() = DialogResult.OK Then
            ExportCsv(Dialog.FileName)
        End If
        Dialog.Dispose()
    End Sub

    ''' <summary>
    ''' Writes every item row as shown, one line each: item name, value, unit (Shift-JIS, as the
    ''' logging files), each in quotes with any quote inside doubled, as values may hold commas.
    ''' </summary>
    Friend Sub ExportCsv(ByVal Filename As String)
        Dim sw As New System.IO.StreamWriter(Filename, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
        Dim q = Function(s As String) """" & s.Replace("""", """""") & """"
        For x As Integer = 0 To AdrNo
            sw.WriteLine(q(BCSBut(x).Text) & "," & q(BCSText(x).Text) & "," & q(BCSLbl(x).Text))
        Next
        sw.Dispose()
    End Sub

    '---------------------------------------------------------------------
    '   設定メニュー
    '---------------------------------------------------------------------
    Private Sub comToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comToolStripMenuItem.Click
        ' DOPORT shows SubDisp_Com; OK reopens the port with the new settings and goes on to
        ' DOPRS, Cancel back to DOSHOW. DOPRS asks to read only on the offline path, so the
        ' monitoring stops first.
        offline_func()
        CommState = CState.DOPORT
    End Sub

    Private Sub TypeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TypeToolStripMenuItem.Click
        SubDisp_Opset.Close()   '一回閉じて値を更新する
        SubDisp_Opset.Show()
    End Sub

    '---------------------------------------------------------------------
    '   情報メニュー
    '---------------------------------------------------------------------
    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        ' The manufacturer's page, as the link in the version window opens it.
        Sub_about.LinkLabel2_LinkClicked(sender, Nothing)
    End Sub

    Private Sub VerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerToolStripMenuItem.Click
        Sub_about.Close()   '一回閉じて値を更新する
        Sub_about.Show()
    End Sub

End Class
