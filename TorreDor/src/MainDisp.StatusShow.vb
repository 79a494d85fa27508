' Refreshes the monitor area of the main form from state held on the class: the STATUS and STATUS2
' bit words, the DataRD values, the DataKB blanking flags, Err_STATUS, OPUSENew and
' onlining_error. One pass runs straight down through independent sections, and nothing happens
' unless bit 8 of MonStat is set. Each section maps a few bits or values to a textbox text, a
' label colour, or a button image applied through rectanglebut. Alongside the display it fills
' Logging_data slots 0 to 5 (PV, SV, MV1, MV2, CT1, CT2), with Nothing where no value applies. It
' also writes DataRD(32) back, so one pass can change what the next pass reads.
Imports Microsoft.Reporting.WinForms
Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

    '*****************************************
    'Sub_Name:   StatusShow()
    'Story:      モニターデータ表示更新
    '*****************************************
    Sub StatusShow()
        ' With bit 8 of MonStat clear, the whole refresh is skipped, so every control and every
        ' Logging_data slot keeps what the previous pass left.
        If (MonStat And 8) = 0 Then
            Return
        End If
        ' MV receives the value of the non-display MakeText call converted to Single, so the range
        ' tests against DispHeight and DispLow below are numeric comparisons.
        Dim MV As Single
        ' BlankColor is never assigned, so it stays the default Color.Empty; giving that to a
        ' WinForms BackColor makes the label take its parent's background again.
        Dim BlankColor As Color
        '*******************************
        'PV表示
        If (STATUS2 And 256) <> 0 Then
            ' STATUS2 bit 256 outranks every other PV condition: the box shows "USB" and log slot
            ' 0 is cleared. The same bit also blanks SV, MV1, MV2, CT1 and CT2 further down.
            pvtxb.Text = "USB" : uplbl.BackColor = BlankColor : uplbl.Text = "" : Logging_data(0) = Nothing
        ElseIf DataKB(119) Then
            ' The DataKB flag with the same index as the DataRD value blanks that reading. This
            ' pattern repeats in every value section, with MakeText's first argument one higher
            ' than the DataRD index.
            pvtxb.Text = " " : uplbl.BackColor = BlankColor : uplbl.Text = "" : Logging_data(0) = Nothing
        Else
            ' MV is computed before the onlining_error check, so the range tests below always
            ' compare the current reading even when the box ends up blank.
            MV = MakeText(120, DataRD(119), False)
            If onlining_error = True Then
                Logging_data(0) = Nothing : pvtxb.Text = ""
            ElseIf (STATUS2 And 512) <> 0 Then
                ' With STATUS2 bit 512 set, the text depends on the state value in DataRD(98).
                ' Values 0 and 1 show only error codes or a fixed text, and 2 to 3 run the range
                ' checks. Any other value leaves pvtxb and Logging_data(0) untouched from the last
                ' pass.
                Select Case DataRD(98)
                    Case 0
                        '停止中
                        If (DataRD(132) And 512) <> 0 Then
                            ' Error priority throughout PV is DataRD(132) bit 512, then bit 1,
                            ' then bit 2 (the last checked only in the range branches). The first
                            ' set bit wins, so "Er10" hides any other pending error.
                            pvtxb.Text = "Er10"
                        ElseIf (DataRD(132) And 1) <> 0 Then
                            pvtxb.Text = "Er1"
                        Else
                            pvtxb.Text = "oFF"
                        End If
                        ' The log still gets the reading here, even though the box shows a code or
                        ' "oFF" rather than the number.
                        Logging_data(0) = MakeText(120, DataRD(119), False)
                    Case 1
                        '自動復帰中
                        If (DataRD(132) And 512) <> 0 Then
                            pvtxb.Text = "Er10"
                        ElseIf (DataRD(132) And 1) <> 0 Then
                            pvtxb.Text = "Er1"
                        Else
                            pvtxb.Text = ""
                        End If
                        Logging_data(0) = MakeText(120, DataRD(119), False)
                    Case 2 To 3
                        '制御中
                        If MV > OCK.UDS.DispHeight AndAlso (STATUS And 8192) <> 0 Then
                            If (DataRD(132) And 512) <> 0 Then
                                pvtxb.Text = "Er10"
                            ElseIf (DataRD(132) And 1) <> 0 Then
                                pvtxb.Text = "Er1"
                            ElseIf (DataRD(132) And 2) <> 0 Then
                                pvtxb.Text = "Er2"
                            Else
                                pvtxb.Text = "----U"
                            End If
                            ' An out-of-range reading is logged as the limit it crossed rather
                            ' than the raw value, so the log stays inside DispLow..DispHeight.
                            Logging_data(0) = OCK.UDS.DispHeight
                        ElseIf MV < OCK.UDS.DispLow AndAlso (STATUS And 16384) <> 0 Then
                            If (DataRD(132) And 512) <> 0 Then
                                pvtxb.Text = "Er10"
                            ElseIf (DataRD(132) And 1) <> 0 Then
                                pvtxb.Text = "Er1"
                            ElseIf (DataRD(132) And 2) <> 0 Then
                                pvtxb.Text = "Er2"
                            Else
                                pvtxb.Text = "----D"
                            End If
                            Logging_data(0) = OCK.UDS.DispLow
                        ElseIf MV > OCK.UDS.DispHeight Then
                            If (DataRD(132) And 512) <> 0 Then
                                pvtxb.Text = "Er10"
                            ElseIf (DataRD(132) And 1) <> 0 Then
                                pvtxb.Text = "Er1"
                            ElseIf (DataRD(132) And 2) <> 0 Then
                                pvtxb.Text = "Er2"
                            Else
                                pvtxb.Text = "----U"
                            End If
                            Logging_data(0) = OCK.UDS.DispHeight
                        ElseIf MV < OCK.UDS.DispLow Then
                            If (DataRD(132) And 512) <> 0 Then
                                pvtxb.Text = "Er10"
                            ElseIf (DataRD(132) And 1) <> 0 Then
                                pvtxb.Text = "Er1"
                            ElseIf (DataRD(132) And 2) <> 0 Then
                                pvtxb.Text = "Er2"
                            Else
                                pvtxb.Text = "----D"
                            End If
                            Logging_data(0) = OCK.UDS.DispLow
                        Else
                            ' DataRD(133) bit 8 turns an otherwise plain in-range reading into
                            ' "Er20". When neither it nor any DataRD(132) error bit is set, the
                            ' formatted display value is shown.
                            If (DataRD(133) And 8) <> 0 Then
                                If (DataRD(132) And 512) <> 0 Then
                                    pvtxb.Text = "Er10"
                                ElseIf (DataRD(132) And 1) <> 0 Then
                                    pvtxb.Text = "Er1"
                                ElseIf (DataRD(132) And 2) <> 0 Then
                                    pvtxb.Text = "Er2"
                                Else : pvtxb.Text = "Er20"
                                End If
                            Else
                                If (DataRD(132) And 512) <> 0 Then
                                    pvtxb.Text = "Er10"
                                ElseIf (DataRD(132) And 1) <> 0 Then
                                    pvtxb.Text = "Er1"
                                ElseIf (DataRD(132) And 2) <> 0 Then
                                    pvtxb.Text = "Er2"
                                Else : pvtxb.Text = MakeText(120, DataRD(119), True)
                                End If
                            End If
                            ' The log takes the non-display form of the reading even when the box
                            ' shows an error code.
                            Logging_data(0) = MakeText(120, DataRD(119), False)
                        End If
                    Case Else
                End Select
                ' uplbl is only ever cleared on the bit-512 path. Its error messages are shown
                ' only on the normal path below.
                uplbl.BackColor = BlankColor : uplbl.Text = ""
            Else
                ' Without STATUS2 bit 512 the same range and error logic runs as for DataRD(98)
                ' values 2 to 3, regardless of DataRD(98).
                If MV > OCK.UDS.DispHeight AndAlso (STATUS And 8192) <> 0 Then
                    If (DataRD(132) And 512) <> 0 Then
                        pvtxb.Text = "Er10"
                    ElseIf (DataRD(132) And 1) <> 0 Then
                        pvtxb.Text = "Er1"
                    ElseIf (DataRD(132) And 2) <> 0 Then
                        pvtxb.Text = "Er2"
                    Else
                        pvtxb.Text = "----U"
                    End If
                    Logging_data(0) = OCK.UDS.DispHeight
                ElseIf MV < OCK.UDS.DispLow AndAlso (STATUS And 16384) <> 0 Then
                    If (DataRD(132) And 512) <> 0 Then
                        pvtxb.Text = "Er10"
                    ElseIf (DataRD(132) And 1) <> 0 Then
                        pvtxb.Text = "Er1"
                    ElseIf (DataRD(132) And 2) <> 0 Then
                        pvtxb.Text = "Er2"
                    Else
                        pvtxb.Text = "----D"
                    End If
                    Logging_data(0) = OCK.UDS.DispLow
                ElseIf MV > OCK.UDS.DispHeight Then
                    If (DataRD(132) And 512) <> 0 Then
                        pvtxb.Text = "Er10"
                    ElseIf (DataRD(132) And 1) <> 0 Then
                        pvtxb.Text = "Er1"
                    ElseIf (DataRD(132) And 2) <> 0 Then
                        pvtxb.Text = "Er2"
                    Else
                        pvtxb.Text = "----U"
                    End If
                    Logging_data(0) = OCK.UDS.DispHeight
                ElseIf MV < OCK.UDS.DispLow Then
                    If (DataRD(132) And 512) <> 0 Then
                        pvtxb.Text = "Er10"
                    ElseIf (DataRD(132) And 1) <> 0 Then
                        pvtxb.Text = "Er1"
                    ElseIf (DataRD(132) And 2) <> 0 Then
                        pvtxb.Text = "Er2"
                    Else
                        pvtxb.Text = "----D"
                    End If
                    Logging_data(0) = OCK.UDS.DispLow
                Else
                    If (DataRD(133) And 8) <> 0 Then
                        If (DataRD(132) And 512) <> 0 Then
                            pvtxb.Text = "Er10"
                        ElseIf (DataRD(132) And 1) <> 0 Then
                            pvtxb.Text = "Er1"
                        ElseIf (DataRD(132) And 2) <> 0 Then
                            pvtxb.Text = "Er2"
                        Else : pvtxb.Text = "Er20"
                        End If
                    Else
                        If (DataRD(132) And 512) <> 0 Then
                            pvtxb.Text = "Er10"
                        ElseIf (DataRD(132) And 1) <> 0 Then
                            pvtxb.Text = "Er1"
                        ElseIf (DataRD(132) And 2) <> 0 Then
                            pvtxb.Text = "Er2"
                        Else
                            pvtxb.Text = MakeText(120, DataRD(119), True)
                        End If
                    End If
                    Logging_data(0) = MakeText(120, DataRD(119), False)
                End If
                ' The uplbl checks run in order and the first match wins. DataRD(134) above 6 with
                ' DataRD(140) zero suppresses the message even when Err_STATUS bits are set. After
                ' that, bits 64, 16 and 32 pick errtext2, errtext0 and errtext1.
                If DataRD(134) > 6 AndAlso DataRD(140) = 0 Then
                    uplbl.BackColor = Color.White : uplbl.Text = ""
                ElseIf Err_STATUS And 64 Then
                    uplbl.Text = My.Resources.errtext2 : uplbl.BackColor = UPColor
                ElseIf Err_STATUS And 16 Then
                    uplbl.BackColor = UPColor : uplbl.Text = My.Resources.errtext0
                ElseIf Err_STATUS And 32 Then
                    uplbl.Text = My.Resources.errtext1 : uplbl.BackColor = UPColor
                Else : uplbl.BackColor = Color.White : uplbl.Text = ""
                End If
            End If
        End If
        '*******************************
        'SV表示

        If (STATUS2 And 256) <> 0 Then
            ' SV follows the same blanking order as PV: STATUS2 bit 256, then DataKB(122), then
            ' onlining_error.
            svtxb.Text = "" : Logging_data(1) = Nothing
        ElseIf DataKB(122) Then
            svtxb.Text = "" : Logging_data(1) = Nothing
        Else
            ' Slot 1 is set before the onlining_error test, cleared if that test is true, and
            ' otherwise set again, so only the final value counts.
            Logging_data(1) = MakeText(123, DataRD(122), True)
            If onlining_error = True Then
                Logging_data(1) = Nothing : svtxb.Text = ""
            Else
                Logging_data(1) = MakeText(123, DataRD(122), True)

                ' When STATUS2 bit 512 is set, or DataRD(101) is 2 while STATUS2 bit 4096 is
                ' clear, the SV box is hidden, but Logging_data(1) still holds the value.
                If (STATUS2 And 512) <> 0 Then
                    svtxb.Text = ""
                Else
                    If DataRD(101) = 2 AndAlso (STATUS2 And 4096) = 0 Then
                        svtxb.Text = ""
                    Else
                        svtxb.Text = MakeText(123, DataRD(122), True)
                    End If
                End If
            End If
        End If
        '*******************************
        '出力表示
        If (STATUS And 512) <> 0 Then
            ' The STATUS bit 512 that lights atbut also selects which message set the AT section
            ' uses.
            rectanglebut(atbut, "Button_BCx_green_large")
        Else
            rectanglebut(atbut, "Button_BCx_gray_s")
        End If
        '*******************************
        'AT表示
        If (STATUS And 512) <> 0 Then
            ' Button text is chosen in order: STATUS bit 1024 gives AT_S, then OCK.PID equal to
            ' Ecst._ATStat gives AT, otherwise AR. Each text and message is written only when it
            ' differs, so unchanged values are not rewritten on every refresh.
            If (STATUS And 1024) <> 0 Then
                If atbut.Text <> "AT_S" Then atbut.Text = "AT_S"
                If BCSText(32).Text <> My.Resources.Selmsg181 Then BCSText(32).Text = My.Resources.Selmsg181
            ElseIf OCK.PID = Ecst._ATStat Then
                If atbut.Text <> "AT" Then atbut.Text = "AT"
                If BCSText(32).Text <> My.Resources.Selmsg180 Then BCSText(32).Text = My.Resources.Selmsg180
            Else
                If atbut.Text <> "AR" Then atbut.Text = "AR"
                If BCSText(32).Text <> My.Resources.Selmsg183 Then BCSText(32).Text = My.Resources.Selmsg183
            End If
        Else
            ' With STATUS bit 512 clear, DataRD(32) equal to 2 takes the AT_S display. The AT and
            ' AR branches use Selmsg179 and Selmsg182 instead of 180 and 183.
            If DataRD(32) = 2 Then
                If atbut.Text <> "AT_S" Then atbut.Text = "AT_S"
                If BCSText(32).Text <> My.Resources.Selmsg181 Then BCSText(32).Text = My.Resources.Selmsg181
                'エラーはないが、運転中の処理
            ElseIf OCK.PID = Ecst._ATStat Then
                If atbut.Text <> "AT" Then atbut.Text = "AT"
                If BCSText(32).Text <> My.Resources.Selmsg179 Then BCSText(32).Text = My.Resources.Selmsg179
                ' This branch runs only with STATUS bit 512 clear. A DataRD(32) of 1 is therefore
                ' reset to 0 here, which is what the next pass reads.
                If DataRD(32) = 0 AndAlso (STATUS And 512) <> 0 Then
                    DataRD(32) = 1
                ElseIf DataRD(32) = 1 AndAlso (STATUS And 512) = 0 Then
                    DataRD(32) = 0
                End If
                'エラーはないが、運転中の処理
            Else
                If atbut.Text <> "AR" Then atbut.Text = "AR"
                If BCSText(32).Text <> My.Resources.Selmsg182 Then BCSText(32).Text = My.Resources.Selmsg182
                If DataRD(32) = 0 AndAlso (STATUS And 512) <> 0 Then
                    DataRD(32) = 1
                ElseIf DataRD(32) = 1 AndAlso (STATUS And 512) = 0 Then
                    DataRD(32) = 0
                End If
            End If
        End If
        '*******************************
        '保持表示
        If (STATUS2 And 16384) <> 0 Then
            ' STATUS2 bit 16384 drives the hold button. Bit 1024 below drives the auto button's
            ' image and its msg042 or msg041 text.
            rectanglebut(holdbut, "Button_BCx_green_large")
        Else
            rectanglebut(holdbut, "Button_BCx_gray_s")
        End If
        '*******************************
        '自動運転表示 
        If (STATUS2 And 1024) <> 0 Then
            rectanglebut(autobut, "Button_BCx_green_large")
            autobut.Text = My.Resources.msg042
        Else
            rectanglebut(autobut, "Button_BCx_gray_s")
            autobut.Text = My.Resources.msg041
        End If
        '*******************************
        'OUT1表示 
        If (STATUS And 1) <> 0 Then
            ' These indicators each follow one STATUS bit: 1 for OUT1, 2 for OUT2, 4 and 8 for the
            ' two event lamps, 2048 for HB and 4096 for LP.
            OUT1lbl.BackColor = ONColor
        Else
            OUT1lbl.BackColor = Color.White
        End If
        '*******************************
        'OUT2表示
        If (STATUS And 2) <> 0 Then
            OUT2lbl.BackColor = ONColor_yellow
        Else
            OUT2lbl.BackColor = Color.White
        End If
        '*******************************
        'EVT1表示
        If (STATUS And 4) <> 0 Then
            EVT1lbl.BackColor = Color.Red
        Else
            EVT1lbl.BackColor = Color.White
        End If
        '*******************************
        'EVT2表示 
        If (STATUS And 8) <> 0 Then
            EVT2lbl.BackColor = Color.Red
        Else
            EVT2lbl.BackColor = Color.White
        End If
        '*******************************
        'HB表示 
        If (STATUS And 2048) <> 0 Then
            HBlbl.BackColor = Color.Red
        Else
            HBlbl.BackColor = Color.White
        End If
        '*******************************
        'LP表示 
        If (STATUS And 4096) <> 0 Then
            LPlbl.BackColor = Color.Red
        Else
            LPlbl.BackColor = Color.White
        End If

        '*******************************
        'MV1表示 
        If (STATUS2 And 256) <> 0 Then
            ' MV1, MV2, CT1 and CT2 each feed one log slot, 2 to 5. Each is blanked by STATUS2 bit
            ' 256, its DataKB flag or onlining_error, in that order.
            mv1txb.Text = "" : Logging_data(2) = Nothing
        ElseIf DataKB(120) Then
            mv1txb.Text = "" : Logging_data(2) = Nothing
        ElseIf onlining_error = True Then
            mv1txb.Text = "" : Logging_data(2) = Nothing
        Else
            mv1txb.Text = MakeText(121, DataRD(120), True)
            ' A hidden box still receives its text, but its log slot is set to Nothing. The
            ' reading is therefore logged only while the box is visible.
            If mv1txb.Visible = True Then
                Logging_data(2) = MakeText(121, DataRD(120), True)
            Else
                Logging_data(2) = Nothing
            End If
        End If
        '*******************************
        'MV2表示
        If (STATUS2 And 256) <> 0 Then
            mv2txb.Text = "" : Logging_data(3) = Nothing
        ElseIf DataKB(121) Then
            mv2txb.Text = "" : Logging_data(3) = Nothing
        ElseIf onlining_error = True Then
            mv2txb.Text = "" : Logging_data(3) = Nothing
        Else
            mv2txb.Text = MakeText(122, DataRD(121), True)
            If mv2txb.Visible = True Then
                Logging_data(3) = MakeText(122, DataRD(121), True)
            Else
                Logging_data(3) = Nothing
            End If
        End If
        '*******************************
        'CT1表示
        If (STATUS2 And 256) <> 0 Then
            ct1txb.Text = ""
            Logging_data(4) = Nothing
        ElseIf DataKB(127) Then
            ct1txb.Text = ""
            Logging_data(4) = Nothing
        ElseIf onlining_error = True Then
            ct1txb.Text = ""
            Logging_data(4) = Nothing
        Else
            ct1txb.Text = MakeText(128, DataRD(127), True)
            If ct1txb.Visible = True Then
                Logging_data(4) = MakeText(128, DataRD(127), True)
            Else
                Logging_data(4) = Nothing
            End If
        End If
        '*******************************
        'CT2表示
        If (STATUS2 And 256) <> 0 Then
            ct2txb.Text = ""
            Logging_data(5) = Nothing
        ElseIf DataKB(128) Then
            ct2txb.Text = ""
            Logging_data(5) = Nothing
        ElseIf onlining_error = True Then
            ct2txb.Text = ""
            Logging_data(5) = Nothing
        Else
            ct2txb.Text = MakeText(129, DataRD(128), True)
            If ct2txb.Visible = True Then
                Logging_data(5) = MakeText(129, DataRD(128), True)
            Else
                Logging_data(5) = Nothing
            End If
        End If
        '*******************************
        'ステップ
        If DataKB(125) Then
            steptxb.Text = ""
        ElseIf Val(DataRD(125)) = 0 Then
            steptxb.Text = ""
        Else
            steptxb.Text = Val(DataRD(125))
        End If
        '*******************************
        '繰り返しカウンタ表示
        If DataKB(126) Then
            repeatnotxb.Text = ""
        ElseIf (STATUS2 And 4096) <> 0 Then
            ' The counter shows as current/total only while STATUS2 bit 4096 is set. For example,
            ' DataRD(126) = 2 and DataRD(97) = 5 give "2/5".
            repeatnotxb.Text = Val(DataRD(126)) & "/" & Val(DataRD(97))
        Else
            repeatnotxb.Text = ""
        End If
        '*******************************
        '残時間表示
        If DataKB(124) Then
            timetxb.Text = ""
        ElseIf DataRD(124) = -1 Then
            timetxb.Text = "----"
        Else
            timetxb.Text = MakeText(125, DataRD(124), True)
        End If
        '*******************************
        'RUNISHI表示
        If DataRD(101) = 0 Then
            proglbl.Text = My.Resources.msg040 '"定値動作"
        ElseIf DataRD(101) = 1 Then
            proglbl.Text = My.Resources.msg040 '"定値動作"
        Else
            proglbl.Text = My.Resources.msg039 '"自動運転"
        End If
        '*******************************
        'RUN表示
        If (STATUS2 And 4096) <> 0 Then
            rectanglebut(runbut, "Button_BCx_green_large")
            runtxb.BackColor = Color.Cyan
            runtxb.Text = My.Resources.msg043 '"実行"
        Else
            rectanglebut(runbut, "Button_BCx_gray1")
            runtxb.BackColor = Color.White
            ' -32768 has bit 15 set. If STATUS2 is wider than 16 bits, every higher bit is in the
            ' mask too, so any of them counts as set.
            If (STATUS2 And -32768) <> 0 Then
                runtxb.Text = My.Resources.msg078
            Else
                runtxb.Text = My.Resources.msg044 '"停止"
            End If
        End If

        '*******************************
        '出力急停止表示
        If (STATUS2 And 512) <> 0 Then
            ' This is the same STATUS2 bit 512 that sends PV through the DataRD(98) branch and
            ' hides SV.
            rectanglebut(outoffbut, "Button_BCx_green_large")
        Else
            rectanglebut(outoffbut, "Button_BCx_gray1")
        End If
        '*******************************
        'wait表示
        If (STATUS2 And 8192) <> 0 Then
            waitlbl.BackColor = ONColor
        Else
            waitlbl.BackColor = Color.White
        End If
        '*******************************
        'PT終.表示
        If (STATUS2 And -32768) <> 0 Then
            ptendlbl.BackColor = ONColor
        Else
            ptendlbl.BackColor = Color.White
        End If
        '*******************************
        '行走表示
        If DataRD(101) = 2 Then
            remotelbl.Text = My.Resources.Selmsg116 '"内部設定値"
            remotelbl.BackColor = Color.White
        ElseIf (OPUSENew And 1) <> 0 AndAlso (OPUSENew And &H200) <> 0 AndAlso (OPUSENew And &H400) <> 0 AndAlso (OPUSENew And 32) = 0 Then
            ' If either DataRD(81) or DataRD(82) is 7, only that channel's STATUS2 bit (1 for 81,
            ' 2 for 82) decides, and DataRD(87) is ignored. For example, DataRD(81) = 7 with
            ' STATUS2 bit 1 clear gives Selmsg116 even when DataRD(87) is nonzero.
            If DataRD(81) = 7 Or DataRD(82) = 7 Then
                If DataRD(81) = 7 AndAlso (STATUS2 And 1) <> 0 Then
                    remotelbl.Text = My.Resources.Selmsg117 '率運転表示
                    remotelbl.BackColor = ONColor_yellow
                ElseIf DataRD(82) = 7 AndAlso (STATUS2 And 2) <> 0 Then
                    remotelbl.Text = My.Resources.Selmsg117 '率運転表示
                    remotelbl.BackColor = ONColor_yellow
                Else
                    remotelbl.Text = My.Resources.Selmsg116 '"内部設定値"
                    remotelbl.BackColor = Color.White
                End If
            Else
                If DataRD(87) = 0 Then
                    remotelbl.Text = My.Resources.Selmsg116 '"内部設定値"
                    remotelbl.BackColor = Color.White
                Else
                    remotelbl.Text = My.Resources.Selmsg117 '率運転表示
                    remotelbl.BackColor = ONColor_yellow
                End If
            End If
        Else
            ' Outside the OPUSENew path, a nonzero DataRD(87) alone selects the Selmsg117 text on
            ' yellow.
            If DataRD(87) = 0 Then
                remotelbl.Text = My.Resources.Selmsg116 '"内部設定値"
                remotelbl.BackColor = Color.White
            Else
                remotelbl.Text = My.Resources.Selmsg117 '率運転表示
                remotelbl.BackColor = ONColor_yellow
            End If
        End If
        '*******************************
        '保持スイッチ表示
        If (OPUSENew And 1) <> 0 Then
            ' The hold lamp needs OPUSENew bit 1 and a channel set to 11 (DataRD(81) with STATUS2
            ' bit 1, or DataRD(82) with bit 2). Otherwise it stays white.
            If DataRD(81) = 11 AndAlso (STATUS2 And 1) <> 0 Then
                Iholdlbl.BackColor = ONColor_yellow
            ElseIf DataRD(82) = 11 AndAlso (STATUS2 And 2) <> 0 Then
                Iholdlbl.BackColor = ONColor_yellow
            Else
                Iholdlbl.BackColor = Color.White
            End If
        Else
            Iholdlbl.BackColor = Color.White
        End If

    End Sub
End Class
