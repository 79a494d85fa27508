''' <summary>
''' A dialog that edits the serial-link settings. On load it reads each stored value from the
''' application's VB settings store and selects the matching dropdown entry, using a fixed default
''' entry when the stored text matches nothing. On OK it converts the displayed text back into codes
''' and values in the shared Var_declare.PortPr record, forcing a default where an entry is empty or
''' out of range, and then calls Header.Comchk.savecomset1. BtnOKFlg passes the way the dialog was
''' left to the FormClosing handler, which either ends the program, keeps the dialog open, or hands
''' control back to the main window. The protocol choice decides the address range: the first
''' protocol allows 0–95 and the others allow 1–95.
''' </summary>
Public Class SubDisp_Com
    ''' <summary>
    ''' Set True only by the OK branch of MyBtn_Click, just before Close, and False by Cancel. It
    ''' starts False, so a close through the title bar also counts as "not OK" in FormClosing.
    ''' </summary>
    Dim BtnOKFlg As Boolean

    '---------------------------------------------------------------------
    '   フォームロード
    '---------------------------------------------------------------------
    Private Sub SubDisp_Com_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        Dim st As String

        'フォームタイトル表示
        Me.Text = My.Resources.msg034
        comlbl.Text = My.Resources.CommTxt000
        speedlbl.Text = My.Resources.CommTxt001
        databitlbl.Text = My.Resources.CommTxt009
        paritylbl.Text = My.Resources.CommTxt006
        stoplbl.Text = My.Resources.CommTxt003
        timeoutlbl.Text = My.Resources.CommTxt007
        standbylbl.Text = My.Resources.CommTxt008
        retrylbl.Text = My.Resources.CommTxt010
        BtnCancel.Text = My.Resources.msg035
        numlbl.Text = My.Resources.CommTxt004
        protocollbl.Text = My.Resources.CommTxt005

        'CMB内容取得 
        st = GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Protocol", CStr(1))
        ' The stored protocol codes 0, 2 and 3 select list positions 0, 1 and 2. MyBtn_Click
        ' writes the codes back from the item text, so the item order must stay in step with both
        ' mappings. Any other stored value, including the default "1", selects position 0.
        If (st = CStr(0)) Then
            Me.cmbpro.SelectedIndex = 0
        ElseIf (st = CStr(2)) Then
            Me.cmbpro.SelectedIndex = 1
        ElseIf (st = CStr(3)) Then
            Me.cmbpro.SelectedIndex = 2
        Else
            cmbpro.SelectedIndex = 0
        End If

        ' Setting cmbpro.SelectedIndex above can already have filled cmbnum through
        ' cmbpro_SelectedIndexChanged. Clearing first stops the address list from holding every
        ' number twice.
        cmbnum.Items.Clear()
        Select Case cmbpro.SelectedIndex
            Case 0
                ' Position 0 accepts address 0, so its list runs 0–95. The same two ranges are
                ' built in cmbpro_SelectedIndexChanged, and both places must change together.
                For i = 0 To 95
                    cmbnum.Items.Add(i.ToString)
                Next
                ' Val turns a non-numeric stored address into 0, which is a valid address for this
                ' protocol.
                cmbnum.Text = Val(GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Instrument number", "0"))
            Case Else
                For i = 1 To 95
                    cmbnum.Items.Add(i.ToString)
                Next
                ' The other protocols have no address 0. A stored 0, or text that Val reads as 0,
                ' is shown as 1 instead. For example, a stored "0" with Modbus selected displays
                ' "1".
                If (Val(GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Instrument number", "1")) = 0) Then
                    cmbnum.Text = CStr(1)
                Else
                    cmbnum.Text = Val(GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Instrument number", "1"))
                End If
        End Select

        st = GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Port", "COM1")
        ' Only COM1 to COM8 are recognised, at positions 0–7. Any other stored port name falls
        ' back to COM1 at position 0, and OK then saves it as COM1.
        If (st = "COM1") Then
            CmbPort.SelectedIndex = 0
        ElseIf (st = "COM2") Then
            CmbPort.SelectedIndex = 1
        ElseIf (st = "COM3") Then
            CmbPort.SelectedIndex = 2
        ElseIf (st = "COM4") Then
            CmbPort.SelectedIndex = 3
        ElseIf (st = "COM5") Then
            CmbPort.SelectedIndex = 4
        ElseIf (st = "COM6") Then
            CmbPort.SelectedIndex = 5
        ElseIf (st = "COM7") Then
            CmbPort.SelectedIndex = 6
        ElseIf (st = "COM8") Then
            CmbPort.SelectedIndex = 7
        Else
            CmbPort.SelectedIndex = 0
        End If

        st = GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Speed", "9600")
        ' Unknown baud rates fall back to position 0. MyBtn_Click also treats position 0 as 9600
        ' when the text is empty.
        If (st = "9600") Then
            CmbSpeed.SelectedIndex = 0
        ElseIf (st = "19200") Then
            CmbSpeed.SelectedIndex = 1
        ElseIf (st = "38400") Then
            CmbSpeed.SelectedIndex = 2
        Else
            CmbSpeed.SelectedIndex = 0
        End If

        st = GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Databit", "7")
        ' Only 7 and 8 are mapped; any other stored data-bit count shows position 0, the 7-bit
        ' entry.
        If (st = "7") Then
            CmbDatabit.SelectedIndex = 0
        ElseIf (st = "8") Then
            CmbDatabit.SelectedIndex = 1
        Else
            CmbDatabit.SelectedIndex = 0
        End If

        st = GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Parity", CStr(2))
        ' The list order is the reverse of the stored code: code 2 is at position 0, code 1 at
        ' position 1 and code 0 at position 2. On OK, the text "EVEN" becomes 2, "ODD" becomes 1
        ' and "NONE" becomes 0.
        If (st = CStr(0)) Then
            CmbParity.SelectedIndex = 2
        ElseIf (st = CStr(1)) Then
            CmbParity.SelectedIndex = 1
        ElseIf (st = CStr(2)) Then
            CmbParity.SelectedIndex = 0
        Else
            CmbParity.SelectedIndex = 0
        End If

        st = GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Stopbit", "1")
        ' Stop bits 1 and 2 sit at positions 0 and 1; anything else shows position 0.
        If (st = "1") Then
            CmbStopbit.SelectedIndex = 0
        ElseIf (st = "2") Then
            CmbStopbit.SelectedIndex = 1
        Else
            CmbStopbit.SelectedIndex = 0
        End If

        st = GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Timeout", "800")
        ' Fourteen timeout values map to positions 0–13. Both an unknown value and the default
        ' "800" select position 7, which is the same fallback MyBtn_Click uses.
        If (st = "100") Then
            CmbTimeout.SelectedIndex = 0
        ElseIf (st = "200") Then
            CmbTimeout.SelectedIndex = 1
        ElseIf (st = "300") Then
            CmbTimeout.SelectedIndex = 2
        ElseIf (st = "400") Then
            CmbTimeout.SelectedIndex = 3
        ElseIf (st = "500") Then
            CmbTimeout.SelectedIndex = 4
        ElseIf (st = "600") Then
            CmbTimeout.SelectedIndex = 5
        ElseIf (st = "700") Then
            CmbTimeout.SelectedIndex = 6
        ElseIf (st = "800") Then
            CmbTimeout.SelectedIndex = 7
        ElseIf (st = "900") Then
            CmbTimeout.SelectedIndex = 8
        ElseIf (st = "1000") Then
            CmbTimeout.SelectedIndex = 9
        ElseIf (st = "1500") Then
            CmbTimeout.SelectedIndex = 10
        ElseIf (st = "2000") Then
            CmbTimeout.SelectedIndex = 11
        ElseIf (st = "3000") Then
            CmbTimeout.SelectedIndex = 12
        ElseIf (st = "4000") Then
            CmbTimeout.SelectedIndex = 13
        Else
            CmbTimeout.SelectedIndex = 7
        End If

        st = GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Send", "0")
        ' Thirteen send-wait values, from 0 to 300, map to positions 0–12. Unknown values select
        ' position 0.
        If (st = "0") Then
            CmbSend.SelectedIndex = 0
        ElseIf (st = "10") Then
            CmbSend.SelectedIndex = 1
        ElseIf (st = "20") Then
            CmbSend.SelectedIndex = 2
        ElseIf (st = "30") Then
            CmbSend.SelectedIndex = 3
        ElseIf (st = "40") Then
            CmbSend.SelectedIndex = 4
        ElseIf (st = "50") Then
            CmbSend.SelectedIndex = 5
        ElseIf (st = "60") Then
            CmbSend.SelectedIndex = 6
        ElseIf (st = "70") Then
            CmbSend.SelectedIndex = 7
        ElseIf (st = "80") Then
            CmbSend.SelectedIndex = 8
        ElseIf (st = "90") Then
            CmbSend.SelectedIndex = 9
        ElseIf (st = "100") Then
            CmbSend.SelectedIndex = 10
        ElseIf (st = "200") Then
            CmbSend.SelectedIndex = 11
        ElseIf (st = "300") Then
            CmbSend.SelectedIndex = 12
        Else
            CmbSend.SelectedIndex = 0
        End If

        'リトライ
        i = Val(GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Retry", "3"))
        ' The retry list is offset by one from the stored count: stored "3" gives i = 2 and
        ' selects position 2. MyBtn_Click adds the one back when saving.
        i -= 1
        If (i < 0) Then
            i = 0
        End If
        ' Counts of 0 or below, and non-numeric text that Val reads as 0, land on position 0.
        ' Anything above 10 lands on position 10; for example, a stored "15" gives i = 14, which
        ' falls to Case Else.
        Select Case i
            Case 0
                CmbRetry.SelectedIndex = 0
            Case 1
                CmbRetry.SelectedIndex = 1
            Case 2
                CmbRetry.SelectedIndex = 2
            Case 3
                CmbRetry.SelectedIndex = 3
            Case 4
                CmbRetry.SelectedIndex = 4
            Case 5
                CmbRetry.SelectedIndex = 5
            Case 6
                CmbRetry.SelectedIndex = 6
            Case 7
                CmbRetry.SelectedIndex = 7
            Case 8
                CmbRetry.SelectedIndex = 8
            Case 9
                CmbRetry.SelectedIndex = 9
            Case Else
                CmbRetry.SelectedIndex = 10
        End Select

    End Sub

    '---------------------------------------------------------------------
    '   ボタンクリック処理
    '---------------------------------------------------------------------
    Private Sub MyBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnOk.Click, BtnCancel.Click
        Dim dt As Double
        Dim st As String
        Dim tmp As String

        ' Only OK writes to PortPr. Cancel leaves the shared record as it was and just closes the
        ' form.
        If sender Is Me.BtnOk Then
            st = cmbpro.Text
            ' The protocol code is chosen from the displayed item text, not the position. Text
            ' that matches none of the three names is stored as 0.
            If (st = "Talvilio") Then
                Var_declare.PortPr.Protocol = 0
            ElseIf (st = "Modbus_ASCII") Then
                Var_declare.PortPr.Protocol = 2
            ElseIf (st = "Modbus_RTU") Then
                Var_declare.PortPr.Protocol = 3
            Else
                Var_declare.PortPr.Protocol = 0
            End If

            ' An empty port is replaced by COM1 both on screen and in PortPr.
            If (CmbPort.Text = "") Then
                CmbPort.Text = "COM1"
                Var_declare.PortPr.Port = "COM1"
            Else
                Var_declare.PortPr.Port = CmbPort.Text
            End If

            If (cmbnum.Text = "") Then
                ' An empty address gets the lowest value the current protocol allows: 0 for
                ' Talvilio, 1 for the others.
                Select Case cmbpro.Text
                    Case "Talvilio"
                        cmbnum.Text = CStr(0)
                        Var_declare.PortPr.SendAdr = CStr(0)
                    Case Else
                        cmbnum.Text = CStr(1)
                        Var_declare.PortPr.SendAdr = CStr(1)
                End Select
            Else
                Var_declare.PortPr.SendAdr = cmbnum.Text
            End If

            ' Speed is copied as text, because CmbSpeed_KeyPress blocks typing and the list holds
            ' only valid rates.
            If (CmbSpeed.Text = "") Then
                CmbSpeed.SelectedIndex = 0
                Var_declare.PortPr.Speed = "9600"
            Else
                Var_declare.PortPr.Speed = CmbSpeed.Text
            End If

            ' Val reads the typed text, so anything outside 7–8, including empty text, is reset to
            ' 7 on screen and in PortPr.
            dt = Val(CmbDatabit.Text)
            If ((dt >= 7) AndAlso (dt <= 8)) Then
                Var_declare.PortPr.Databit = CmbDatabit.Text
            Else
                CmbDatabit.Text = CStr(7)
                Var_declare.PortPr.Databit = CStr(7)
            End If

            ' Empty parity text is stored as code 2 and shown as "EVEN", matching the load
            ' default.
            If (CmbParity.Text = "") Then
                CmbParity.Text = "EVEN"
                Var_declare.PortPr.Parity = CStr(2)
            Else
                'パリティは口内部コードへ変換して記録する
                tmp = CmbParity.Text
                ' Text that matches none of the three names leaves PortPr.Parity unchanged from
                ' its previous value.
                If (tmp = "EVEN") Then
                    Var_declare.PortPr.Parity = CStr(2)
                ElseIf (tmp = "ODD") Then
                    Var_declare.PortPr.Parity = CStr(1)
                ElseIf (tmp = "NONE") Then
                    Var_declare.PortPr.Parity = CStr(0)
                End If
            End If

            ' Stop bits outside 1–2 by Val, including empty text, are reset to 1.
            dt = Val(CmbStopbit.Text)
            If ((dt >= 1) AndAlso (dt <= 2)) Then
                Var_declare.PortPr.Stopbit = CmbStopbit.Text
            Else
                CmbStopbit.Text = CStr(1)
                Var_declare.PortPr.Stopbit = CStr(1)
            End If

            ' CShort runs only on the exact list strings, so typed text outside the list never
            ' reaches the conversion. Such text resets the combo to position 7 and stores 800
            ' instead.
            Select Case CmbTimeout.Text
                Case "100"
                    Var_declare.PortPr.TimeOut = CShort(CmbTimeout.Text)
                Case "200"
                    Var_declare.PortPr.TimeOut = CShort(CmbTimeout.Text)
                Case "300"
                    Var_declare.PortPr.TimeOut = CShort(CmbTimeout.Text)
                Case "400"
                    Var_declare.PortPr.TimeOut = CShort(CmbTimeout.Text)
                Case "500"
                    Var_declare.PortPr.TimeOut = CShort(CmbTimeout.Text)
                Case "600"
                    Var_declare.PortPr.TimeOut = CShort(CmbTimeout.Text)
                Case "700"
                    Var_declare.PortPr.TimeOut = CShort(CmbTimeout.Text)
                Case "800"
                    Var_declare.PortPr.TimeOut = CShort(CmbTimeout.Text)
                Case "900"
                    Var_declare.PortPr.TimeOut = CShort(CmbTimeout.Text)
                Case "1000"
                    Var_declare.PortPr.TimeOut = CShort(CmbTimeout.Text)
                Case "1500"
                    Var_declare.PortPr.TimeOut = CShort(CmbTimeout.Text)
                Case "2000"
                    Var_declare.PortPr.TimeOut = CShort(CmbTimeout.Text)
                Case "3000"
                    Var_declare.PortPr.TimeOut = CShort(CmbTimeout.Text)
                Case "4000"
                    Var_declare.PortPr.TimeOut = CShort(CmbTimeout.Text)
                Case Else
                    CmbTimeout.SelectedIndex = 7
                    Var_declare.PortPr.TimeOut = 800
            End Select


            ' As with the timeout, only the listed strings are converted. Any other text resets
            ' the combo to position 0 and stores 0.
            Select Case CmbSend.Text
                Case "0"
                    Var_declare.PortPr.Sendwait = CShort(CmbSend.Text)
                Case "10"
                    Var_declare.PortPr.Sendwait = CShort(CmbSend.Text)
                Case "20"
                    Var_declare.PortPr.Sendwait = CShort(CmbSend.Text)
                Case "30"
                    Var_declare.PortPr.Sendwait = CShort(CmbSend.Text)
                Case "40"
                    Var_declare.PortPr.Sendwait = CShort(CmbSend.Text)
                Case "50"
                    Var_declare.PortPr.Sendwait = CShort(CmbSend.Text)
                Case "60"
                    Var_declare.PortPr.Sendwait = CShort(CmbSend.Text)
                Case "70"
                    Var_declare.PortPr.Sendwait = CShort(CmbSend.Text)
                Case "80"
                    Var_declare.PortPr.Sendwait = CShort(CmbSend.Text)
                Case "90"
                    Var_declare.PortPr.Sendwait = CShort(CmbSend.Text)
                Case "100"
                    Var_declare.PortPr.Sendwait = CShort(CmbSend.Text)
                Case "200"
                    Var_declare.PortPr.Sendwait = CShort(CmbSend.Text)
                Case "300"
                    Var_declare.PortPr.Sendwait = CShort(CmbSend.Text)
                Case Else
                    CmbSend.SelectedIndex = 0
                    Var_declare.PortPr.Sendwait = 0
            End Select

            ' The range check uses the typed text, but the stored count comes from the selected
            ' position plus one. With the entry at position 2 selected, "3" is saved, which
            ' reverses the minus one applied in SubDisp_Com_Load.
            dt = Val(CmbRetry.Text)
            If ((dt >= 0) AndAlso (dt <= 10)) Then
                Var_declare.PortPr.Retry = Format(CmbRetry.SelectedIndex + 1, "")
            Else
                ' Out-of-range text selects position 2 and stores 3, the same as the load default.
                CmbRetry.SelectedIndex = 2
                Var_declare.PortPr.Retry = CStr(3)
            End If

            ' This must be set before Close so that FormClosing sees an OK exit and skips its quit
            ' prompt and its recovery path.
            BtnOKFlg = True

            ' Called only after every PortPr field above has been filled from the controls.
            Call Header.Comchk.savecomset1()

            ' comsetend is a shared flag. It is also set True by the recovery path in
            ' SubDisp_Com_FormClosing.
            comsetend = True
            Me.Close()

        Else 'If sender Is Me.BtnOk Then
            ' The flag is cleared so that the closing handler treats this exit like a window
            ' close.
            BtnOKFlg = False
            Me.Close()

        End If

    End Sub

    '---------------------------------------------------------------------
    '   フォームクロージングイベント
    '---------------------------------------------------------------------
    Private Sub SubDisp_Com_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Msg As String

        'キャンセルボタン未使用時にてのみ有効（OKボタン時は一旦クロージングして再度オープンするため）
        If (MainDisp.Visible = False) Then
            ' While the main window is hidden, an exit without OK asks whether to quit.
            If (BtnOKFlg = False) Then
                Call Beep()
                Msg = MsgBox(My.Resources.msgbox003, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.msgbox004)
                ' Yes stops the whole application through End. No cancels the close, so the dialog
                ' stays open for another try.
                If Msg = vbYes Then
                    End
                Else
                    e.Cancel = True
                End If
            End If
        Else
            ' Closing without OK while the main window is disabled re-enables it and sets
            ' CommState to DOINIT, so communication starts its initialisation again. Shown
            ' modally (DOPORT, from the menu), the main window reads as disabled under Mono too;
            ' Cancel there only returns to DOSHOW.
            If (MainDisp.Enabled = False) AndAlso Not Me.Modal Then
                If (BtnOKFlg = False) Then
                    Call MsgBox(My.Resources.msgbox024 & vbCrLf & My.Resources.msgbox025, MsgBoxStyle.Critical, My.Resources.msg000)
                    MainDisp.Enabled = True
                    shokichi_flg = True
                    comsetend = True
                    gooutcheckcom_flg = True
                    CommState = CState.DOINIT
                End If
            End If
        End If

    End Sub

    '---------------------------------------------------------------------
    '   機器セレクトボタン押下時
    '---------------------------------------------------------------------
    Private Sub cmbpro_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbpro.SelectedIndexChanged
        Dim i, j As Integer

        ' This runs when the protocol changes. It rebuilds the address list for the new range,
        ' using the same two ranges as SubDisp_Com_Load.
        Select Case cmbpro.SelectedIndex
            Case 0
                cmbnum.Items.Clear()
                For i = 0 To 95
                    cmbnum.Items.Add(i.ToString)
                Next
            Case Else
                cmbnum.Items.Clear()
                For j = 1 To 95
                    cmbnum.Items.Add(j.ToString)
                Next
                ' When the user switches to a protocol without address 0, a current address of 0
                ' (or empty text, which Val reads as 0) becomes 1. Switching back to position 0
                ' keeps the address that is shown.
                If (Val(cmbnum.Text) = 0) Then
                    cmbnum.Text = CStr(1)
                End If
        End Select
    End Sub

    '================================================================================
    '   各フォームキープレス処理
    '================================================================================
    '--------------------------------------------________________----------------------
    '   機器セレクト
    '   無効にする（操作不可）
    '--------------------------------------------________________----------------------
    Private Sub cmbpro_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cmbpro.KeyPress
        ' Every typed character is discarded, so the protocol can only be picked from the list.
        ' This keeps the text matching one of the names MyBtn_Click recognises.
        e.Handled = True
    End Sub

    '--------------------------------------------________________----------------------
    '   Portセレクト
    '   無効にする（操作不可）
    '--------------------------------------------________________----------------------
    Private Sub CmbPort_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CmbPort.KeyPress
        ' Typing is blocked, so the port always comes from the list or from the COM1 fallback.
        e.Handled = True
    End Sub

    '--------------------------------------------────────----------------------
    '   機器選択（番号)コンボボックス（0～95 00～5Fの入力は指定する)
    '   数値以外の入力は無効
    '--------------------------------------------────────----------------------
    Private Sub cmbnum_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cmbnum.KeyPress
        ' Only the digits 0–9 and Backspace get through. The value is capped at 95 by
        ' cmbnum_KeyUp, and an empty value is handled on OK.
        If ((e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> ControlChars.Back) Then
            e.Handled = True
        End If
    End Sub


    '--------------------------------------------────────----------------------
    '   スピードコンボボックス
    '   無効にする（操作不可）
    '--------------------------------------------________________----------------------
    Private Sub CmbSpeed_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSpeed.KeyPress
        ' Typing is blocked, so the speed text is always a list entry or empty.
        e.Handled = True
    End Sub

    '--------------------------------------------────────----------------------
    '   データビットコンボボックス
    '   数値以外の入力は無効
    '--------------------------------------------────────----------------------
    Private Sub CmbDatabit_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CmbDatabit.KeyPress
        ' Digits and Backspace only. MyBtn_Click still resets any value outside 7–8.
        If ((e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> ControlChars.Back) Then
            e.Handled = True
        End If
    End Sub

    '--------------------------------------------________________----------------------
    '   パリティコンボボックス
    '   無効にする（操作不可）
    '--------------------------------------------________________----------------------
    Private Sub CmbParity_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CmbParity.KeyPress
        ' Typing is blocked, so the parity text is normally one of the names MyBtn_Click converts.
        e.Handled = True
    End Sub


    '--------------------------------------------────────----------------------
    '   ストップビットコンボボックス
    '   数値以外の入力は無効
    '--------------------------------------------────────----------------------
    Private Sub CmbStopbit_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CmbStopbit.KeyPress
        ' Only the keys "1", "2" and Backspace are accepted. Text such as "12" can still be typed,
        ' and MyBtn_Click resets it to 1.
        If ((e.KeyChar < "1" Or e.KeyChar > "2") And e.KeyChar <> ControlChars.Back) Then
            e.Handled = True
        End If
    End Sub

    '--------------------------------------------────────----------------------
    '   タイムアウトコンボボックス
    '   数値以外の入力は無効
    '--------------------------------------------────────----------------------
    Private Sub CmbTimeout_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CmbTimeout.KeyPress
        ' Digits and Backspace only. A number that is not in the list is replaced by 800 on OK.
        If ((e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> ControlChars.Back) Then
            e.Handled = True
        End If
    End Sub

    '--------------------------------------------────────----------------------
    '   送信前待ちコンボボックス
    '   数値以外の入力は無効
    '--------------------------------------------────────----------------------
    Private Sub CmbSend_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSend.KeyPress
        ' Digits and Backspace only. A number that is not in the list is replaced by 0 on OK.
        If ((e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> ControlChars.Back) Then
            e.Handled = True
        End If
    End Sub

    '--------------------------------------------────────----------------------
    '   リトライコンボボックス
    '   数値以外の入力は無効
    '--------------------------------------------────────----------------------
    Private Sub CmbRetry_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CmbRetry.KeyPress
        ' Digits and Backspace only. Out-of-range text is replaced by 3 on OK.
        If ((e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> ControlChars.Back) Then
            e.Handled = True
        End If
    End Sub


    '--------------------------------------------────────────────────────--------------------
    '   機器選択（番号)コンボボックス（00～5F 95設定以降は入力できない##)
    '--------------------------------------------────────────────────────--------------------
    Private Sub cmbnum_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cmbnum.KeyUp
        ' This runs after each key is released, so the cap applies while the user types. For
        ' example, typing "9" then "6" gives "96", which becomes "95". There is no lower bound
        ' here; the protocol handler and MyBtn_Click deal with 0 and empty text.
        If (cmbnum.Text <> "") Then
            If (Val(cmbnum.Text) > 95) Then
                cmbnum.Text = CStr(95)
            End If
        End If
    End Sub
End Class
