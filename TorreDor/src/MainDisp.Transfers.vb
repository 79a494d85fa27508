' Builds the settings report and handles the online, offline, download, upload and file-load menu
' actions for the main form, and starts or stops trace logging. Bit &H8 of MonStat is the online
' flag these methods test: going online is allowed only while it is clear, and going offline or
' uploading only while it is set. Actions do not talk to the device directly but set bits in
' MonStat, MonStat2, OckStat and ComStat and put the requested operation into CommState. Every
' offline path calls traceoff, which must stay paired with traceon because both share
' Logging_Timer and column 5 of Graph.DataGridView1.
Imports System.Text
Partial Public Class MainDisp
  Inherits System.Windows.Forms.Form

#Region "Function"
  'Report Function
  Friend Sub ReportMake(Optional ByVal RptNo As Integer = 0)

      ' Loop index over BtnVisible; Short limits the report to 32767 rows.
      Dim x As Short
      Try
          ' With four or more forms open, the form at index 3 is closed before the new report form
          ' is created.
          Dim numberOfOpenForms As Int16 = My.Application.OpenForms.Count()
          If numberOfOpenForms >= 4 Then
              My.Application.OpenForms.Item(3).Close()
          End If
          ' DS is a local working copy that gets disposed at the end; the rows the ReportDisp
          ' actually shows are the ones added to CDS.DataSet1 through AddDataTable2Row and
          ' AddDataTable1Row.
          Dim DS As New DataSet1
          Dim CDS As New ReportDisp

          CDS.Owner = Me
          Dim dr2 As DataSet1.DataTable2Row
          ' dr2 only gathers the header texts from resources so they can be passed together to
          ' AddDataTable2Row below.
          dr2 = DS.DataTable2.NewRow
          dr2.BeginEdit()
          dr2.Address = My.Resources.msgbox018
          dr2.Tel = My.Resources.msgbox019
          dr2.Header = My.Resources.msgbox020
          dr2.SoName = My.Resources.msgbox013
          'リスト
          dr2.Title = My.Resources.msgbox014
          CDS.Text = dr2.Title
          'SubReport用

          '項目名 設定値 単位
          dr2.Koumoku = My.Resources.msgbox015
          dr2.SetData = My.Resources.msgbox016
          dr2.TaniT = My.Resources.msgbox017


          Dim Kuni As Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
          ' ToLongDateString follows the current culture, so the printed date format changes with
          ' the PC's regional settings.
          dr2.Day = Date.Today.ToLongDateString
          With CDS.DataSet1.DataTable2
              ' The report gets exactly one header row, added before any parameter rows.
              .AddDataTable2Row(dr2.Address, dr2.Tel, dr2.Header,
                                dr2.Title, dr2.Koumoku, dr2.SetData, dr2.TaniT,
                                dr2.Day, dr2.SoName)
          End With
          dr2.EndEdit()
          DS.DataTable2.Rows.Add(dr2)
          ' Index 0 is never reported. Rows 1 to 4 appear only when DataRD(101) is not 2, and
          ' rows 5 to 31 only when it is 2. All later rows follow BtnVisible. Any RptNo other
          ' than 0 (All data) reports every row from 1.
          For x = 1 To UBound(BtnVisible)
              '=====================================================================================================
              'content of report change
              'HolderType = 0(without holder)
              If RptNo = 0 AndAlso x > 0 And x < 5 Then
                  ' Holder type 2 drops rows 1 to 4 entirely.
                  If DataRD(101) = 2 Then
                      Continue For
                  Else
                      ' Rows 1 to 4 follow BtnVisible only when bit 0 of OPUSENew is set and
                      ' DataRD(81) or DataRD(82) equals 1; otherwise only row 1 is kept. Example:
                      ' OPUSENew = 3, DataRD(81) = 0, DataRD(82) = 1 keeps rows whose BtnVisible
                      ' is True, while OPUSENew = 2 keeps row 1 alone.
                      If (OPUSENew And 1) <> 0 Then
                          If DataRD(81) = 1 Or DataRD(82) = 1 Then
                              If BtnVisible(x) = False Then
                                  Continue For
                              End If
                          Else
                              If x <> 1 Then
                                  Continue For
                              End If
                          End If
                      Else
                          If x <> 1 Then
                              Continue For
                          End If
                      End If
                  End If
                  'HolderType = 1 (with holder)
              ElseIf RptNo = 0 AndAlso x > 4 And x < 32 Then
                  ' Rows 5 to 31 are kept for holder type 2 whatever BtnVisible says.
                  If DataRD(101) <> 2 Then
                      Continue For
                  End If
              ElseIf RptNo = 0 Then
                  If BtnVisible(x) = False Then
                      Continue For
                  End If
              End If

              '============================================================================

              Dim dr As DataSet1.DataTable1Row
              dr = DS.DataTable1.NewRow
              dr.BeginEdit()
              ' Each row reads the button, text box and label at the same index x, so BCSBut,
              ' BCSText and BCSLbl need at least UBound(BtnVisible) + 1 entries; an index past
              ' their end jumps to the empty Catch and no report is shown.
              dr.ParaName = BCSBut(x).Text
              dr.ParaSet = BCSText(x).Text
              dr.Tani = BCSLbl(x).Text
              With CDS.DataSet1.DataTable1
                  .AddDataTable1Row(dr.ParaName,
                                    dr.ParaSet, dr.Tani)
              End With
              dr.EndEdit()
              DS.DataTable1.Rows.Add(dr)
          Next
          ' Show is modeless, so the report stays open beside the main form and counts toward the
          ' open-form check at the top.
          CDS.Show()
          DS.Dispose()



      Catch ex As Exception
      End Try


  End Sub

  ''' <summary>
  ''' Only requests the connection: it clears the error and download flags and sets CommState to
  ''' DOONLINE, leaving the button states unchanged.
  ''' </summary>
  Private Sub onlinebut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles onlinebut.Click
      If (MonStat And &H8S) = 0 Then '=====Start============17-04-24========
          onlinebutclick_flg = True
          doonline_flg = True
          onlining_error = False
          ' download_menu_flg False marks a plain connect, whereas the offline branch of download
          ' reaches the same DOONLINE state with it set True.
          download_menu_flg = False
          uplbl.Text = ""
          uplbl.BackColor = Color.White
          ' The operation settings sub-form is closed before going online.
          If SubDisp_Opset.Visible = True Then
              SubDisp_Opset.Close()
          End If
          CommState = CState.DOONLINE '======End============17-04-24========


      End If
  End Sub
  ''' <summary>
  ''' Runs only while online (MonStat bit &amp;H8 set); a second click after the bit is cleared does
  ''' nothing.
  ''' </summary>
  Private Sub offlinebut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles offlinebut.Click
      If (MonStat And &H8S) <> 0 Then
          ToolStripStatusonline.Text = My.Resources.msg048
          onlinebut.Enabled = True
          offlinebut.Enabled = False
          uplbl.Text = ""
          uplbl.BackColor = Color.White
          ToolStripStatusonline.BackColor = Color.Transparent

          ' Online and offline buttons swap their look and enabled state so only the online button
          ' can be used next.
          rectanglebut(onlinebut, "Button_BCx_gray1")
          rectanglebut(offlinebut, "Button_BCx1")

          doonline_flg = False
          onlining_error = False
          '17-03-13 -----------------------------------------------------------------------------
          ToolStripStateMsg.BackColor = Color.Transparent
          ToolStripStateMsg.Text = ""
          '2017.07.28 -----------------------------------------------------------------------------
          traceoff()
          '2017.07.28-----------------------------------------------------------------------------

          MonStat = MonStat And &HFFF7S
          ' MonStat bit &H8 has just been cleared with &HFFF7, ending the online state; the main
          ' timer is stopped together with it.
          tmMain.Stop()
          rectanglebut(runbut, "Button_BCx_gray1")
          repeatnochange0 = False

          runtxb.BackColor = Color.White


          rectanglebut(atbut, "Button_BCx_gray_s")
          rectanglebut(holdbut, "Button_BCx_gray_s")
          rectanglebut(autobut, "Button_BCx_gray_s")
          rectanglebut(outoffbut, "Button_BCx_gray1")
          MonStat2 = MonStat2 Or &H400
          ' Every parameter button from 0 to AdrNo - 1 is re-enabled, and BCSBut(117) is enabled
          ' on its own line, so it is enabled even when AdrNo is 117 or less.
          For i As Integer = 0 To AdrNo - 1
              BCSBut(i).Enabled = True
          Next
          '2017.11.10 ----START------'
          '応動調整操作残像対処
          BCSBut(117).Enabled = True
          '2017.11.10 ----END------'
          offline_flg = True
          'オフライン時にポートを切る 2016.10.02
          If Comchk.ComHandleChk() Then
              ' The port is closed only when Comchk.ComHandleChk returns True, and bit 0 of
              ' ComStat is then cleared with &HFFFE.
              BCSPort.PortClose()
              ComStat = ComStat And &HFFFES
          End If
          ' offline_flg is True only across the port check and close.
          offline_flg = False
          ' Unlike offline_func and ComOffline, this handler also sets CommState to DOCONF.
          CommState = CState.DOCONF
      End If


  End Sub
  ''' <summary>
  ''' Repeats offlinebut_Click step for step, but without offline_flg around the port close and
  ''' without changing CommState; a change to one of these offline paths should be checked against
  ''' the other two.
  ''' </summary>
  Public Sub offline_func() '2017.12.14
      If (MonStat And &H8S) <> 0 Then
          ToolStripStatusonline.Text = My.Resources.msg048
          onlinebut.Enabled = True
          offlinebut.Enabled = False
          uplbl.Text = ""
          uplbl.BackColor = Color.White
          ToolStripStatusonline.BackColor = Color.Transparent

          rectanglebut(onlinebut, "Button_BCx_gray1")
          rectanglebut(offlinebut, "Button_BCx1")

          doonline_flg = False
          onlining_error = False
          '17-03-13 -----------------------------------------------------------------------------
          ToolStripStateMsg.BackColor = Color.Transparent
          ToolStripStateMsg.Text = ""
          '2017.07.28 -----------------------------------------------------------------------------
          traceoff()
          '2017.07.28-----------------------------------------------------------------------------

          MonStat = MonStat And &HFFF7S
          tmMain.Stop()
          rectanglebut(runbut, "Button_BCx_gray1")
          repeatnochange0 = False

          runtxb.BackColor = Color.White


          rectanglebut(atbut, "Button_BCx_gray_s")
          rectanglebut(holdbut, "Button_BCx_gray_s")
          rectanglebut(autobut, "Button_BCx_gray_s")
          rectanglebut(outoffbut, "Button_BCx_gray1")

          MonStat2 = MonStat2 Or &H400
          For i As Integer = 0 To AdrNo - 1
              BCSBut(i).Enabled = True
          Next
          '2017.11.10 ----START------'
          '応動調整操作残像対処
          BCSBut(117).Enabled = True
          '2017.11.10 ----END------'

          'オフライン時にポートを切る 2016.10.02
          If Comchk.ComHandleChk() Then
              BCSPort.PortClose()
              ComStat = ComStat And &HFFFES
          End If

      End If
  End Sub
  'Trace機能を開始する
  '2018.03.27
  Public Sub traceon()
      ' Shows the running state on the status bar and the graph form before any file work.
      Me.ToolStripStatusLabel2.Text = My.Resources.msg053
      Graph.runstoplbl.Text = My.Resources.msg053
      Graph.runstoplbl.BackColor = System.Drawing.Color.LightBlue
      rectanglebut(Graph.Button5, "Button_BCx1")
      Graph.Graph_update()

      Dim strFILE As String = Nothing
      Dim x As Short

      ' One log file per day under Logging in the application folder, named Year_Month_Day.csv
      ' with no zero padding for month or day.
      strFILE = My.Application.Info.DirectoryPath + "\Logging\" + (Date.Now.Year & "_" & Date.Now.Month & "_" & Date.Now.Day) + ".csv"

      txtlog = Nothing
      ' The loop runs 101 times, so txtlog becomes a row of 101 empty fields separated by commas.
      For x = 0 To 100 ' 2018.07.10 Add_Point_Number
          txtlog = txtlog + "," + ""
      Next

      ' The blank row is appended only when today's file already exists. A failed write shows
      ' chart_msgbox2 and the loop tries again, so it leaves only after a successful write or when
      ' the file is missing.
      While 1
          If System.IO.File.Exists(strFILE) = True Then
              Try
                  'ログファイル書き込み
                  Dim sw As New System.IO.StreamWriter(strFILE, True, System.Text.Encoding.GetEncoding("Shift-JIS"))
                  sw.WriteLine(txtlog)
                  'ログファイルを閉じる
                  sw.Dispose()
                  Exit While
              Catch ex As Exception
                  MsgBox(My.Resources.chart_msgbox2)
              End Try
          Else
              Exit While
          End If
      End While
      txtlog = Nothing
      ' Builds a time stamp with a leading apostrophe and two-digit fields, e.g. 9:05:03 becomes
      ' '09:05:03. This row stays in txtlog; traceon writes only the blank row above.
      txtlog = Microsoft.VisualBasic.Right("'" & Microsoft.VisualBasic.Right("00" & Date.Now.Hour, 2), 3) & ":" & Microsoft.VisualBasic.Right("00" & Date.Now.Minute, 2) & ":" & Microsoft.VisualBasic.Right("00" & Date.Now.Second, 2)
      Graph.makedata()
      ' Appends Graph_number + 1 values from Logging_data after Graph.makedata has run.
      For i As Integer = 0 To Graph_number ' 2018.07.10 Add_Point_Number
          txtlog = txtlog + "," + Logging_data(i)
      Next
      Graph.WriteDT()
      ' When bit 0 of UctPStat is set, Graph_data is copied into column 5 of grid rows 0 to
      ' Graph_display and the graph is reread and repainted; traceoff blanks the same column under
      ' the same bit.
      If (UctPStat And &H1) <> 0 Then
          For j As Integer = 0 To Graph_display
              Graph.DataGridView1.Item(5, j).Value = Graph_data(j) '2017.08.07 logging data save
          Next
      End If
      If (UctPStat And &H1) <> 0 Then
          Graph.ReadDT()
          Graph.paintimage()
      End If

      ' The logging count is reset and the current second stored before the logging timer starts.
      Logging_Count = 0
      TimeCount = Now.Second
      Logging_Timer.Enabled = True

  End Sub
  'Trace機能を停止する
  '2018.03.27
  Public Sub traceoff()
      ' Shows the stopped state on the status bar and the graph form.
      Me.ToolStripStatusLabel2.Text = My.Resources.msg052
      Graph.runstoplbl.Text = My.Resources.msg052
      Graph.runstoplbl.BackColor = System.Drawing.Color.White
      rectanglebut(Graph.Button5, "Button_BCx_gray1")

      If (UctPStat And &H1) <> 0 Then
          For x As Integer = 0 To Graph_display
              Graph.DataGridView1.Item(5, x).Value = "" '2017.08.07 logging data save
          Next
      End If
      ' Disabling the timer is the step that actually stops logging.
      Logging_Timer.Enabled = False

  End Sub
  'オンライン画面
  Public Sub ComOffline()

      ' Unlike the two other offline paths it does not test MonStat bit &H8 first, so it resets
      ' the screen in any state. It does not re-enable the parameter buttons or change CommState.
      kihenkoukmk_readflg = False
      doonline_flg = False
      ToolStripStatusonline.Text = My.Resources.msg048
      ToolStripStatusonline.BackColor = Color.Transparent
      onlinebut.Enabled = True
      offlinebut.Enabled = False
      onoffenable_flg = False
      uplbl.Text = ""
      uplbl.BackColor = Color.White

      rectanglebut(onlinebut, "Button_BCx_gray1") 'added
      rectanglebut(offlinebut, "Button_BCx1")


      ' Also restores the online button text and clears the communication status field, which the
      ' other offline paths leave alone.
      onlinebut.Text = My.Resources.msg047
      ToolStripStateCom.Text = ""
      ToolStripStateCom.BackColor = Color.White
      '17-03-13 -----------------------------------------------------------------------------
      ToolStripStateMsg.BackColor = Color.Transparent
      ToolStripStateMsg.Text = ""
      '2018.02.09
      offline_flg = True
      ' Here the port is closed before traceoff, whereas the other offline paths stop tracing
      ' first.
      If Comchk.ComHandleChk() Then
          BCSPort.PortClose()
          ComStat = ComStat And &HFFFES
      End If
      offline_flg = False
      '2017.07.28 -----------------------------------------------------------------------------
      traceoff()
      '2017.07.28-----------------------------------------------------------------------------

      MonStat = MonStat And &HFFF7S
      tmMain.Stop()
      rectanglebut(runbut, "Button_BCx_gray1")
      repeatnochange0 = False

      runtxb.BackColor = Color.White


      rectanglebut(atbut, "Button_BCx_gray_s")
      rectanglebut(holdbut, "Button_BCx_gray_s")
      rectanglebut(autobut, "Button_BCx_gray_s")
      rectanglebut(outoffbut, "Button_BCx_gray1")
      MonStat2 = MonStat2 Or &H400

  End Sub

  'ダウンロードする作業
  Private Sub DownloadDToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownloadDToolStripMenuItem.Click, ToolStripdownload.Click
      download()
  End Sub
  Private Sub download()
      Dim result As String
      ' While online, MonStat2 bit &H2 blocks downloading with msgbox030.
      If (MonStat And &H8S) <> 0 Then
          If (MonStat2 And &H2S) Then
              result = MsgBox(My.Resources.msgbox030, MsgBoxStyle.OkOnly, My.Resources.msg000)
              Exit Sub
          End If
      End If
      ' OckStat bit &H40 is set by upload, and upload stops on bit &H80, which download sets, so
      ' one transfer blocks the other without a message.
      If (OckStat And &H40S) Then
          Exit Sub
      End If
      result = MsgBox(My.Resources.msgbox031, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.msg000) 'ユーザー定数を制御装置へ設定しますか？
      Select Case result
          Case vbYes
              ' Offline, a second confirmation replaces result. Online, STATUS bit &H200 stops the
              ' download with one of three messages chosen by STATUS bit &H400 and by OCK.PID.
              If (MonStat And &H8S) = 0 Then

                  result = MsgBox(My.Resources.msgbox032, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.msg000)
              Else
                  If (STATUS And &H200S) Then
                      If (STATUS And &H400S) Then
                          MsgBox(My.Resources.msgbox114, MsgBoxStyle.OkOnly, My.Resources.msg000)
                      Else
                          If (OCK.PID = Ecst._ATStat) Then
                              MsgBox(My.Resources.msgbox007, MsgBoxStyle.OkOnly, My.Resources.msg000)
                          Else
                              MsgBox(My.Resources.msgbox113, MsgBoxStyle.OkOnly, My.Resources.msg000)
                          End If
                      End If
                      Exit Sub
                  End If
              End If
          Case Else
              Exit Sub
      End Select
      ' result now holds the second answer when offline, or the first Yes when online.
      Select Case result
          Case vbYes
              ' MonStat2 bit 0 is set before the STATUS check below, so it stays set even when
              ' that check ends the download.
              MonStat2 = MonStat2 Or &H1S
              If (MonStat And &H8S) Then
                  If (STATUS And &H200S) Then
                      If (STATUS And &H400S) Then
                          MsgBox(My.Resources.msgbox114, MsgBoxStyle.OkOnly, My.Resources.msg000)
                      Else
                          If (OCK.PID = Ecst._ATStat) Then
                              MsgBox(My.Resources.msgbox007, MsgBoxStyle.OkOnly, My.Resources.msg000)
                          Else
                              MsgBox(My.Resources.msgbox113, MsgBoxStyle.OkOnly, My.Resources.msg000)
                          End If
                      End If
                      Exit Sub
                  End If

                  ' Online: the full write is requested through CommState DOALLSET with KmkSet
                  ' reset to 0, and OckStat bit &H80 blocks uploads.
                  MonStat = MonStat Or &H20S
                  KmkSet = 0
                  CommState = CState.DOALLSET
                  OckStat = OckStat Or &H80S
                  '---2016.04.08
                  '背景色変更
                  download_flag = True
                  download_menu_flg = False
              Else
                  ' Offline: both online and offline buttons are locked and DOONLINE is requested
                  ' with download_menu_flg True, so the download follows once the connection is
                  ' made.
                  onlinebut.Enabled = False
                  offlinebut.Enabled = False
                  onoffenable_flg = True
                  download_flag = True
                  download_menu_flg = True
                  If SubDisp_Opset.Visible = True Then
                      SubDisp_Opset.Close()
                  End If
                  CommState = CState.DOONLINE
              End If



      End Select

  End Sub
  'アップロードする作業
  Private Sub UploadUToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UploadUToolStripMenuItem.Click, ToolStripupload.Click
      upload()
  End Sub
  Private Sub upload()
      ' Uploading needs the online state; offline only msgbox033 is shown.
      If (MonStat And &H8S) = 0 Then
          MsgBox(My.Resources.msgbox033, MsgBoxStyle.OkOnly, My.Resources.msg000)
      Else
          Dim result As String
          ' MonStat2 bit &H2 or a failed connection attempt blocks the upload with msgbox035.
          If ((MonStat2 And &H2S) Or onlining_error = True) Then
              result = MsgBox(My.Resources.msgbox035, MsgBoxStyle.OkOnly, My.Resources.msg000)
              Exit Sub
          End If
          If (OckStat And &H80S) Then
              Exit Sub
          End If
          ' Before the user is asked, "0001" is written to item Com_Kmk(138) through
          ' Comchk.SendDT; a reply that Comchk.ComErrMk maps to Ecst._KeyStat stops the upload
          ' with msgbox036.
          OCK.Sdt.strKoumoku = Com_Kmk(138)
          OCK.strRecv = Comchk.SendDT(OCK.Sdt.strAdr, OCK.Sdt.strSub, OCK.Sdt.strCommand.Write, OCK.Sdt.strKoumoku, "0001", 3, OCK.Sdt.strDatanum, OCK.Sdt.strBytenum)
          OCK.GetOK = Comchk.ComErrMk(OCK.strRecv)
          If OCK.GetOK = Ecst._KeyStat Then
              result = MsgBox(My.Resources.msgbox036, MsgBoxStyle.OkOnly, My.Resources.msg000)
              Exit Sub
          End If
          result = MsgBox(My.Resources.msgbox034, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.msg000)

          Select Case result
              Case vbYes
                  ' On Yes the read is requested through CommState DOREAD with KmkSet reset to 0,
                  ' and OckStat bit &H40 blocks downloads.
                  MonStat = MonStat Or &H10S
                  graphupdate_flg = True
                  KmkSet = 0
                  CommState = CState.DOREAD
                  OckStat = OckStat Or &H40S
          End Select
      End If
  End Sub
  Private Sub BtnComState_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      ' No Handles clause is attached; it only sets MonStat bit &H40.
      MonStat = MonStat Or &H40S
  End Sub
  Private Sub FileSaveSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileSaveSToolStripMenuItem.Click, ToolStripfilesave.Click
      filesave()
  End Sub
  Private Sub FileLoadLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileLoadLToolStripMenuItem.Click, ToolStripfileload.Click
      fileload()
  End Sub
  Private Sub fileload()
      Dim replyN As String
      Dim iCnt As Integer
      Dim Opf As New OpenFileDialog()
      Dim strpath As String
      Dim sText As String
      iCnt = 1
      ' Loading a file is refused while online, and the file name label is cleared.
      If (MonStat And &H8S) Then
          MsgBox(My.Resources.msgbox055, MsgBoxStyle.OkOnly, My.Resources.msg000)
          Textbox_File(0).Text = ""
      Else
      replyN = MsgBox(My.Resources.msgbox054, MsgBoxStyle.YesNo + vbCritical + vbQuestion, My.Resources.msg000)
      Select Case replyN
          Case vbYes
              With Opf
                  Try
                      '2017.09.21 add-----------------------------------------------
                      Opf.InitialDirectory = My.Application.Info.DirectoryPath + "\Setdata"

                      Opf.Filter = "*.b2td(b2td file)|*.b2td"
                      Opf.DefaultExt = ".b2td"
                      Opf.FileName = ""
                      Dim dr As DialogResult = .ShowDialog()
                      ' A cancelled or failed load leaves the data, the file name and the flags as they were.
                      If (dr <> DialogResult.OK) OrElse ReadFile(.FileName) = False Then
                          Exit Sub
                          End If
                          ' iCnt grows until the rightmost iCnt characters contain a backslash,
                          ' and Right(strpath, iCnt - 1) is then the bare file name. Example: for
                          ' C:\d\a.b2td the loop stops at iCnt = 7 ("\a.b2td") and the label shows
                          ' a.b2td.
                          strpath = .FileName

                          Do While Microsoft.VisualBasic.Right(strpath, iCnt) <> strpath
                              sText = Microsoft.VisualBasic.Right(strpath, iCnt)
                              If InStr(sText, "\", CompareMethod.Text) Then

                                  Exit Do
                              End If
                              iCnt = iCnt + 1
                          Loop
                          '2017.09.21-----------------------------------------------
                          Textbox_File(0).Text = Format(Microsoft.VisualBasic.Right(strpath, iCnt - 1))
                          'label表示させる
                      Catch ex As Exception
                          ' An exception here sets CommState to DOSHOW and then carries on to the
                          ' flag updates below, unlike a cancelled dialog or a failed ReadFile,
                          ' which leave through Exit Sub.
                          CommState = CState.DOSHOW
                      End Try
                  End With
                  '2017.03.29-------------------------------------------------
                  'ファイル選択後、阻止画面表示させる
                  graphupdate_flg = True
                  MonStat = MonStat Or &H400S
              MonStat = MonStat Or &H800S
              MonStat2 = MonStat2 Or &H2000S
      End Select
      End If

  End Sub

#End Region

End Class
