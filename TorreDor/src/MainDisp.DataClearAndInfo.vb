' Handles the main form's menu and button events for restoring device parameters to their defaults
' and for showing communication, sensor and error information. The parameter reset asks for three
' confirmations and checks the serial link. It then reads a value that can refuse the reset and
' writes item 140 and then item 138 through Comchk. In between it switches BCSPort and PortPr to
' 9600 baud, even parity, 7 data bits and 1 stop bit, and afterwards it rereads all data blocks
' and rebuilds the display and graph scaling. MonStat, ComStat, DataRD, PortPr and the Logging_*
' arrays are form-wide state shared with the rest of MainDisp, while the info buttons only toggle
' comgrb and a button image through com_property_flag.
Imports System.IO.Ports

Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every exit after the connection check sets onoffenable_flg back to False, re-enables
    ''' onlinebut and leaves offlinebut disabled, undoing the lockout set once the link is
    ''' confirmed; any new exit path needs the same three steps.
    ''' </summary>
    Private Sub DataClearRToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataClearRToolStripMenuItem.Click


        Dim msgboxsel As String

        ' With bit &H8 of MonStat set, only this OK/Cancel prompt runs; the reset sequence below
        ' is reached only when that bit is clear.
        If (MonStat And &H8) <> 0 Then
            msgboxsel = MsgBox(My.Resources.msgbox049, MsgBoxStyle.OkCancel, My.Resources.msg000) '履歴データを消去しますか？
        Else
            ' All three nested Yes/No prompts must be answered Yes; No at the first two exits at
            ' once, and No at the third falls through its empty Case Else to End Sub.
            msgboxsel = MsgBox(My.Resources.msgbox050, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.msg000) 'パラメータを初期化しますか？
            Select Case msgboxsel
                Case vbYes
                    msgboxsel = MsgBox(My.Resources.msgbox071, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.msg000)     '弊社が出荷する前の設定値に戻しますか
                    Select Case msgboxsel
                        Case vbYes
                            msgboxsel = MsgBox(My.Resources.msgbox032, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.msg000)     '初期化を実行させました。それでも続けますか？
                            Select Case msgboxsel
                                Case vbYes

                                    ' Both the handle check and SetComChk1 must pass; either
                                    ' failure shows the offline prompt, calls ComOffline whatever
                                    ' the answer, and leaves before anything is sent to the
                                    ' device.
                                    If Comchk.ComHandleChk Then
                                        ' Bit &H4000 of ComStat records whether the handle check
                                        ' passed, and bit &H80 of MonStat whether the port
                                        ' settings check passed.
                                        ComStat = ComStat Or &H4000
                                        Comchk.Protocol_Update1()
                                        Comchk.LoadComSet()
                                        If Comchk.SetComChk1 = True Then
                                            MonStat = MonStat Or &H80
                                        Else
                                            MonStat = MonStat And (Not &H80)
                                            msgboxsel = MsgBox(My.Resources.msgbox029, MsgBoxStyle.Question + MsgBoxStyle.Critical, My.Resources.msg000)     '機器と接続されていない可能性があります。オフラインモードに移行しますか？
                                            ComOffline()
                                            Exit Sub
                                        End If

                                    Else
                                        ComStat = ComStat And (Not &H4000)
                                        msgboxsel = MsgBox(My.Resources.msgbox029, MsgBoxStyle.Question + MsgBoxStyle.Critical, My.Resources.msg000)     '機器と接続されていない可能性があります。オフラインモードに移行しますか？
                                        ComOffline()
                                        Exit Sub
                                    End If

                                    ' Online and offline buttons are locked here so the link
                                    ' cannot be toggled while the reset talks to the device.
                                    If SubDisp_Opset.Visible = True Then SubDisp_Opset.Close()
                                    onlinebut.Enabled = False
                                    offlinebut.Enabled = False 'オフラインボタン無効
                                    onoffenable_flg = True 'オンラインオフラインボタン無効 true
                                    OCK.Sdt.strKoumoku = Com_Kmk(81)
                                    ' Reads item Com_Kmk(81) with the address, sub-address, retry
                                    ' and size fields held in OCK.Sdt; ComErrMk turns the raw
                                    ' reply into an Ecst status.
                                    OCK.Sdt.strRecv = Comchk.SendDT(OCK.Sdt.strAdr, OCK.Sdt.strSub, OCK.Sdt.strCommand.Read, OCK.Sdt.strKoumoku, "", OCK.Sdt.Retry, OCK.Sdt.strDatanum, OCK.Sdt.strBytenum)
                                    OCK.GetOK = Comchk.ComErrMk(OCK.Sdt.strRecv)
                                    If OCK.GetOK = Ecst._OK Then
                                        ' The first data field is parsed as hex, so a reply of "A"
                                        ' gives 10; if the read itself fails, this check is
                                        ' skipped and the reset continues.
                                        DataRD(80) = Val("&H" & BCSPort.GetNData(Nothing, 1)) 'パスワードを読む
                                        ' A value above 2 refuses the reset: 3 shows the refusal
                                        ' message with that number and exits, while 0, 1 or 2 lets
                                        ' the sequence go on. For ja-JP the number sits between
                                        ' two message parts, for other cultures it follows
                                        ' msgbox092.
                                        If (DataRD(80) > 2) Then
                                            Select Case Threading.Thread.CurrentThread.CurrentUICulture.IetfLanguageTag
                                                Case "ja-JP"
                                                    msgboxsel = MsgBox(My.Resources.msgbox089 & "" & DataRD(80) & My.Resources.msgbox092, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                                Case Else
                                                    msgboxsel = MsgBox(My.Resources.msgbox092 & "" & DataRD(80), MsgBoxStyle.OkOnly, My.Resources.msg000)
                                            End Select
                                            onoffenable_flg = False
                                            onlinebut.Enabled = True
                                            offlinebut.Enabled = False 'オフラインボタン無効
                                            Exit Sub
                                        End If
                                    End If

                                    ' Stored communication errors are cleared before the write
                                    ' sequence starts.
                                    resetcom_errormemory()

                                    ' Writes "1234" to item 140; only on success do the port
                                    ' switch and the item 138 write follow, otherwise msgbox072 is
                                    ' shown at the end.
                                    If Comchk.OneKmkSet(140, Com_Kmk(140), "1234", False, False, 255, 0, 0) = True Then

                                        ' 31 passes of 100 ms give about 3.1 s of pause while
                                        ' DoEvents keeps the form responsive.
                                        For bb = 0 To 30
                                            Application.DoEvents()
                                            Threading.Thread.Sleep(100)
                                        Next bb
                                        ' The current link settings are kept in PortPr_temp so
                                        ' that a failed item 138 write can put them back.
                                        PortPr_temp.SendAdr = PortPr.SendAdr
                                        PortPr_temp.Protocol = PortPr.Protocol
                                        PortPr_temp.Speed = PortPr.Speed
                                        PortPr_temp.Parity = PortPr.Parity
                                        PortPr_temp.Stopbit = PortPr.Stopbit
                                        PortPr_temp.Databit = PortPr.Databit
                                        ' BCSPort and PortPr are both set to protocol 0, address
                                        ' 0, 9600 baud, even parity, 7 data bits, 1 stop bit;
                                        ' PortPr stores the parity as "2", the numeric value of
                                        ' Parity.Even.
                                        BCSPort.SelectProtocol = 0
                                        BCSPort.BaudRate = "9600"
                                        BCSPort.Parity = Parity.Even
                                        BCSPort.DataBit = "7"
                                        BCSPort.StopBit = "1"
                                        PortPr.SendAdr = 0
                                        PortPr.Protocol = 0
                                        PortPr.Speed = "9600"
                                        PortPr.Parity = "2"
                                        PortPr.Stopbit = "1"
                                        PortPr.Databit = "7"
                                        ' The new settings are saved and applied, then the port is
                                        ' closed and ComStat bit 1 cleared so the link counts as
                                        ' disconnected before item 138 is written.
                                        Comchk.savecomset1()
                                        Comchk.Protocol_Update1()
                                        BCSPort.PortClose() 'シリアルポートクローズ

                                        ComStat = ComStat And (Not 1) 'com接続済みを消す

                                        ' On success the 9600/7E1 settings stay in PortPr and
                                        ' BCSPort; only a failed write restores PortPr_temp.
                                        If Comchk.OneKmkSet(138, Com_Kmk(138), "0001", False, False, 255, 0, 0) = True Then
                                            ' The wait bar maximum of 14 matches the count_block
                                            ' value checked after the read, and the main form is
                                            ' disabled so no input arrives during the block read.
                                            If Subdisp_Wait.Visible = False Then
                                                Subdisp_Wait.WaitBar.Maximum = 14
                                                Subdisp_Wait.Label3.Text = My.Resources.msg049
                                                Subdisp_Wait.Show()
                                                Subdisp_Wait.Refresh()
                                                Me.Enabled = False
                                            End If
                                            Comchk.alldataread_block()

                                            ' Item 141 is read separately when DataRD(134) is
                                            ' empty, above 6 but below 1000, or above 1003: 5 and
                                            ' 1002 skip the read, 500 and 1004 trigger it. OrElse
                                            ' stops at the empty test, so an empty string is never
                                            ' compared as a number.
                                            If DataRD(134) = "" OrElse (DataRD(134) > 6 And DataRD(134) < 1000) OrElse DataRD(134) > 1003 Then
                                                Comchk.OneKmkRD(141)
                                            End If

                                            ' The block buffers are copied into DataRD before the
                                            ' protocol update and the display refresh read from
                                            ' it.
                                            Comchk.copyblocktodataRD()
                                            Comchk.Protocol_Update1()

                                            ' Only when count_block reaches 14 is the display
                                            ' rebuilt, the wait dialog closed and the form
                                            ' re-enabled; the button restore and exit below run
                                            ' either way.
                                            If count_block = 14 Then
                                                graphupdate_flg = True
                                                'ボタンに色をつける
                                                KatameChk()
                                                ParaChk()

                                                MoziShow()
                                                DataShow()
                                                Graph.graph_remove()
                                                'グラフの設定
                                                Logging_range_max(0) = OCK.UDS.DispHeight
                                                Logging_range_min(0) = OCK.UDS.DispLow
                                                Logging_range_max(1) = OCK.UDS.DispHeight
                                                Logging_range_min(1) = OCK.UDS.DispLow

                                                ' Channels 4 and 5 top out at 100 when bit &H40 of
                                                ' OPUSENew is set, else at 20; their minimums are
                                                ' left unchanged.
                                                If (OPUSENew And &H40) <> 0 Then
                                                    Logging_range_max(5) = 100
                                                    Logging_range_max(4) = 100
                                                Else
                                                    Logging_range_max(5) = 20
                                                    Logging_range_max(4) = 20
                                                End If
                                                ' The working scale Logging_SH/Logging_SL of every
                                                ' channel up to Graph_number is reset to the range
                                                ' just set.
                                                For ccc = 0 To Graph_number
                                                    Logging_SH(ccc) = Logging_range_max(ccc)
                                                    Logging_SL(ccc) = Logging_range_min(ccc)
                                                Next ccc
                                                For k = 0 To 5
                                                    ' Six axis labels step down from HightSet to LowSet
                                                    ' in fifths with Point decimals: HightSet 100,
                                                    ' LowSet 0 and Point 1 give 100.0, 80.0, 60.0, 40.0,
                                                    ' 20.0 and 0.0.
                                                    ziku_lbl(k).Text = Format(OCK.SHI.HightSet - (OCK.SHI.HightSet - OCK.SHI.LowSet) / 5 * k, "F" & OCK.UDS.Point)
                                                Next k
                                                Dim Hanitxt As String
                                                Hanitxt = MakeHani(123)             '温度範囲を取得
                                                ' Sensor codes 0 to 14 get the ℃ unit, 15 to 29 and
                                                ' 44 to 51 get °F, 30 to 35 get no unit; any other
                                                ' code keeps the previous unit strings.
                                                Select Case OCK.UDS.sensor
                                                    Case 0 To 14 '測定単位　℃
                                                        Logging_tani_strs(0) = My.Resources.msgtani001  '℃温度単位
                                                        Logging_tani_strs(1) = My.Resources.msgtani001
                                                    Case 15 To 29, 44 To 51 '測定単位　°F
                                                        Logging_tani_strs(0) = My.Resources.msgtani002  '°F温度単位
                                                        Logging_tani_strs(1) = My.Resources.msgtani002
                                                    Case 30 To 35
                                                        Logging_tani_strs(0) = ""  'バメーター
                                                        Logging_tani_strs(1) = ""
                                                End Select
                                                Logging_syousuten(0) = OCK.UDS.Point
                                                Logging_syousuten(1) = OCK.UDS.Point
                                                ' graphupdate_flg was set True above, so only
                                                ' UctPStat decides whether Graph.input_change runs.
                                                If graphupdate_flg = True And UctPStat <> 0 Then Graph.input_change()

                                                ' The channel 1 value from DataRD(122) is clamped
                                                ' into DispLow to DispHeight: with DispHeight 200, a
                                                ' reading of 250 is stored as 200.
                                                If CSng(MakeText(123, DataRD(122), False)) > OCK.UDS.DispHeight Then
                                                    Logging_data(1) = OCK.UDS.DispHeight
                                                ElseIf CSng(MakeText(123, DataRD(122), False)) < OCK.UDS.DispLow Then
                                                    Logging_data(1) = OCK.UDS.DispLow
                                                Else
                                                    Logging_data(1) = CSng(MakeText(123, DataRD(122), False))
                                                End If

                                                ' Channel 0 is clamped the same way, from
                                                ' DataRD(119) formatted through item 120.
                                                If CSng(MakeText(120, DataRD(119), False)) > OCK.UDS.DispHeight Then
                                                    Logging_data(0) = OCK.UDS.DispHeight
                                                ElseIf CSng(MakeText(120, DataRD(119), False)) < OCK.UDS.DispLow Then
                                                    Logging_data(0) = OCK.UDS.DispLow
                                                Else
                                                    Logging_data(0) = CSng(MakeText(120, DataRD(119), False))
                                                End If
                                                ' Channel 2 is stored without clamping.
                                                Logging_data(2) = CSng(MakeText(121, DataRD(120), False))  '偏差
                                                ' Channel 3 gets a value only with OPUSENew bit
                                                ' &H100 and channels 4 and 5 only with bit &H20;
                                                ' otherwise they are set to Nothing.
                                                If (OPUSENew And &H100) <> 0 Then
                                                    Logging_data(3) = CSng(MakeText(122, DataRD(121), False))
                                                Else
                                                    Logging_data(3) = Nothing
                                                End If
                                                If (OPUSENew And &H20) <> 0 Then 'static pressure
                                                    Logging_data(4) = CSng(MakeText(128, DataRD(127), False))
                                                    Logging_data(5) = CSng(MakeText(129, DataRD(128), False))
                                                Else
                                                    Logging_data(4) = Nothing
                                                    Logging_data(5) = Nothing
                                                End If

                                                If graphupdate_flg = True Then
                                                    graphupdate_flg = False
                                                End If

                                                ' A further pause of about 0.6 s (6 × 100 ms) with
                                                ' DoEvents runs before the wait dialog closes.
                                                For deftime = 0 To 5
                                                    Application.DoEvents()
                                                    Threading.Thread.Sleep(100)
                                                Next deftime

                                                Subdisp_Wait.Close()
                                                ' The wait bar maximum goes back to 138 once this
                                                ' 14-block read is done.
                                                Subdisp_Wait.WaitBar.Maximum = 138
                                                Me.Enabled = True
                                                ' count_block is reset for the next read, and
                                                ' CommState switches to DOSHOW so the display takes
                                                ' over.
                                                count_block = 0
                                                CommState = CState.DOSHOW 'すべてのデータが読み込まれたので、データ表示に切り替える
                                                Me.Refresh()

                                            End If

                                            onoffenable_flg = False
                                            onlinebut.Enabled = True
                                            offlinebut.Enabled = False 'オフラインボタン無効
                                            Exit Sub
                                        End If

                                        ' Reached when the item 138 write fails: the error label
                                        ' is shown and SD_tm2s started, then the PortPr_temp
                                        ' values are copied back into PortPr and BCSPort before
                                        ' saving, updating and closing the port.
                                        lblmError.Text = My.Resources.msgbox009
                                        lblmError.Visible = True
                                        SD_tm2s.Start()

                                        PortPr.SendAdr = PortPr_temp.SendAdr
                                        PortPr.Protocol = PortPr_temp.Protocol
                                        PortPr.Speed = PortPr_temp.Speed
                                        PortPr.Parity = PortPr_temp.Parity
                                        PortPr.Stopbit = PortPr_temp.Stopbit
                                        PortPr.Databit = PortPr_temp.Databit

                                        BCSPort.SelectProtocol = PortPr_temp.Protocol
                                        BCSPort.BaudRate = PortPr_temp.Speed
                                        BCSPort.Parity = PortPr_temp.Parity
                                        BCSPort.StopBit = PortPr_temp.Stopbit
                                        BCSPort.DataBit = PortPr_temp.Databit
                                        Comchk.savecomset1() 'registリスト作成用
                                        Comchk.Protocol_Update1()
                                        onoffenable_flg = False
                                        onlinebut.Enabled = True
                                        offlinebut.Enabled = False 'オフラインボタン無効
                                        BCSPort.PortClose() 'シリアルポートクローズ
                                        ComStat = ComStat And (Not 1) 'com接続済みを消す
                                        Exit Sub
                                    End If
                                    ' Reached when the item 140 write fails; the port settings
                                    ' have not been touched yet, so only the buttons are restored.
                                    msgboxsel = MsgBox(My.Resources.msgbox072, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                    onoffenable_flg = False
                                    onlinebut.Enabled = True
                                    offlinebut.Enabled = False 'オフラインボタン無効
                                    Exit Sub
                                Case Else
                            End Select
                        Case vbNo
                            Exit Sub
                        Case Else
                    End Select
                Case vbNo
                    Exit Sub
                Case Else

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Hides comgrb without clearing com_property_flag or restoring the gray button image; the
    ''' aboutcom_but.Click event is handled by aboutcom_but_Click_2.
    ''' </summary>
    Private Sub aboutcom_but_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        comgrb.Visible = False
    End Sub

    ''' <summary>
    ''' Toggles the communication info group box; com_property_flag tracks whether it is open, and
    ''' the button image switches between the BCx1 and gray variants to match.
    ''' </summary>
    Private Sub cominfo_but_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cominfo_but.Click

        If com_property_flag = False Then
            com_property_flag = True
            comgrb.Visible = True
            rectanglebut(cominfo_but, "Button_BCx1")
        Else
            com_property_flag = False
            comgrb.Visible = False
            rectanglebut(cominfo_but, "Button_BCx_gray1")

        End If

    End Sub

    ''' <summary>
    ''' Closing from inside the group box also clears com_property_flag, so the next cominfo_but
    ''' click opens it again instead of closing it.
    ''' </summary>
    Private Sub aboutcom_but_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles aboutcom_but.Click
        comgrb.Visible = False
        com_property_flag = False
        rectanglebut(cominfo_but, "Button_BCx_gray1")
    End Sub

    Private Sub SensorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SensorToolStripMenuItem.Click

        Subdisp_sensor.Close()   '一回閉じて値を更新する
        Subdisp_sensor.Show()

    End Sub


    ''' <summary>
    ''' Shows the font size of BCSBut(0) in a message box.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox(BCSBut(0).Font.Size)
    End Sub

    Private Sub CommunincationErrorInformationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommunincationErrorInformationToolStripMenuItem.Click
        Sub_error.Close()   '一回閉じて値を更新する
        Sub_error.Show()
    End Sub
End Class
