' Opens the main form's setting dialogs and redraws its pattern graph, using the shared DataRD
' array and the STATUS2 and MonStat status bits. Each click handler works with an item number n
' whose current value is DataRD(n - 1). It opens Subdisp_set for numeric or minute/second entry,
' or SubDisp_Select for a choice. uctParaSet turns the step flags and values in DataRD into a
' ten-point array and has uct paint it. It also keeps repeatnochange0 between calls.
' CommGroup_Make builds the communication monitor labels, and FormClosing asks for confirmation
' before ending the monitor.
Imports MeldeBex.Shapes_V200

Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

    '---------------------------------------------------------------
    'パターン更新
    '---------------------------------------------------------------
    Public Sub uctParaSet()
        Dim li As Integer
        Dim li1 As Integer
        Dim li2 As Integer
        Dim setchk As Integer
        ' Element 0 is the starting level and elements 1 to 9 are the nine steps; every element is
        ' assigned below before PaintImage receives the array.
        Dim lSng() As Single = {0, 100, 300, 300, 200, 200, _
                               -100, -100, -200, -200}

        lbmax = 4095
        lbmin = -4094
        ' uct.DnScale is assigned here, ahead of the uct.ZikuReCal call further down.
        lbfscl = DataRD(72)
        uct.DnScale = DataRD(73)

        '背景色差替え
        If DataRD(126) = 0 Then
            '手動
            If STATUS2 And &H8000 Then
                If Val(DataRD(97)) <> 0 Then
                    ' Step k has its flag at DataRD(3k+3) and its value just before it. Scanning
                    ' back from 30 finds the last enabled step, whose value becomes the start
                    ' level. For example, if only flags 6 and 9 are nonzero, lSng(0) = DataRD(8).
                    ' If no flag is set, the scan falls through to DataRD(95).
                    For li = 30 To 6 Step -3
                        If DataRD(li) <> 0 Then
                            lSng(0) = DataRD(li - 1) : Exit For
                        ElseIf li = 6 Then
                            lSng(0) = DataRD(95) : Exit For
                        End If
                    Next
                Else
                    ' repeatnochange0 is only written in the automatic branch, so here it holds
                    ' what the last automatic-mode call saw for DataRD(97).
                    If repeatnochange0 = True Then
                        For li = 30 To 6 Step -3
                            If DataRD(li) <> 0 Then
                                lSng(0) = DataRD(li - 1) : Exit For
                            ElseIf li = 6 Then
                                lSng(0) = DataRD(95) : Exit For
                            End If
                        Next
                    Else
                        lSng(0) = DataRD(95)
                    End If

                End If
            Else
                lSng(0) = DataRD(95)
            End If
        Else
            '自動  DataRD(126) = 1 

            If Val(DataRD(97)) <> 0 Then
                ' Record whether DataRD(97) was zero, for manual mode to use on later calls.
                repeatnochange0 = False
            Else
                repeatnochange0 = True
            End If
            '2015/10/01  無駄な処理削除
            'STATUS SET の場合
            For li = 30 To 6 Step -3
                If DataRD(li) <> 0 Then
                    lSng(0) = DataRD(li - 1) : Exit For
                ElseIf li = 6 Then
                    lSng(0) = DataRD(95) : Exit For
                End If
            Next

        End If

        'RSPパラ
        li1 = 1
        ' Forward fill: a disabled step repeats the previous point. With only flags 6 and 9 set,
        ' lSng(1) = DataRD(5) and lSng(2..9) all equal DataRD(8).
        For li = 6 To 30 Step 3
            If DataRD(li) <> 0 Then
                lSng(li1) = DataRD(li - 1)
            Else
                lSng(li1) = lSng(li1 - 1)
            End If
            li1 = li1 + 1
        Next

        'SV
        li1 = 9
        ' Trims trailing disabled steps to zero from element 9 down, stopping at the last enabled
        ' flag. With only flags 6 and 9 set, elements 3 to 9 become 0. With no flag set, all nine
        ' step points become 0.
        If Val(DataRD(126)) >= Val(DataRD(97)) Then
            If (STATUS2 And &H1000) <> 0 Or Val(DataRD(97)) = 0 Then
                For li2 = 30 To 6 Step -3
                    If DataRD(li2) <> 0 Then
                        Exit For
                    End If
                    lSng(li1) = 0
                    li1 = li1 - 1
                Next
            End If
        ElseIf (MonStat And 8) Then
            If (STATUS2 And &H1000) = 0 Then
                If (STATUS2 And &H8000) Then
                    '運転中かつパレート中でPENDだった場合
                    For li2 = 30 To 6 Step -3
                        If DataRD(li2) <> 0 Then
                            Exit For
                        End If
                        lSng(li1) = 0
                        li1 = li1 - 1
                    Next
                End If
            End If
        End If

        uct.ZikuReCal()
        ' DataRD(125) selects a step number; it is passed to PaintImage less one, and SVset uses
        ' the same cell to pick the step item.
        setchk = DataRD(125)

        Dim chk0 As Boolean = False
        Dim chk1 As Boolean = False
        Dim chk2 As Boolean = False
        Dim chk3 As Boolean = False

        '選定
        If (STATUS2 And &H1000) Then
            chk0 = True
        End If
        If (STATUS2 And &H2000) Then
            chk1 = True
        End If
        If (STATUS2 And &H8000) Then
            chk2 = True
        End If
        If (STATUS2 And &H4000) Then
            chk3 = True
        End If
        ' The &H4000 flag (chk3) is passed before the &H8000 flag (chk2), so the argument order
        ' differs from the declaration order.
        uct.PaintImage(lSng, setchk - 1, chk0, chk1, chk3, chk2)

    End Sub

    '--------------------------------------------------------
    '　SV保持チェック
    '
    '--------------------------------------------------------
    Public Function SVHoldChk() As Boolean
        ' True only when STATUS2 bit &H4000 is set.
        SVHoldChk = False
        If (STATUS2 And &H4000) Then
            SVHoldChk = True
        End If
    End Function

    '--------------------------------------------------------
    '　PENDチェック
    '
    '--------------------------------------------------------
    Public Function PENDChk() As Boolean
        ' True only when STATUS2 bit &H8000 is set, the same bit uctParaSet tests.
        PENDChk = False
        If (STATUS2 And &H8000) Then
            PENDChk = True
        End If
    End Function

    '------------------------------------------------------------------------------
    '通信モニタ用ラベル作成
    '
    '------------------------------------------------------------------------------
    Private Sub CommGroup_Make()
        Dim lisys As Integer
        Dim rsinm As String

        lisys = 0
        rsinm = "CommTxt"
        ' The array gets slots 0 to 12, and the loop fills 0 to 11.
        ReDim Label_Comm(12)
        For lisys = 0 To 11
            '通信名称、数値をラベルで表示
            Label_Comm(lisys) = New Label
            With Label_Comm(lisys)
                .Name = "TextBox_Comm" + lisys.ToString
                .TabIndex = lisys
                .Tag = lisys.ToString
                .Font = New Font("MS UI Gothic", 10)
                ' Labels 0 to 5 are name captions stacked 24 pixels apart in the left column.
                If lisys < 6 Then
                    TopPos = 24 + 24 * lisys
                    LeftPos = 10
                    .Location = New Point(LeftPos, TopPos)
                    .BorderStyle = BorderStyle.None
                    .TextAlign = ContentAlignment.MiddleLeft
                    ' The resource key is padded to three digits; for example, lisys 3 reads
                    ' "CommTxt003".
                    .Text = My.Resources.ResourceManager.GetString(rsinm & Format(lisys, "000"))
                    .Size = New Point(170, 20)
                Else
                    .BorderStyle = BorderStyle.FixedSingle
                    .TextAlign = ContentAlignment.MiddleRight
                    .BackColor = Color.White
                    .AutoSize = False
                    .Size = New Point(140, 20)
                    ' Labels 6 to 11 are value boxes in the right column, aligned with the caption
                    ' six places earlier. Captions are created first, so that Top is already set;
                    ' for example, lisys 8 takes label 2's Top of 72.
                    TopPos = Label_Comm(lisys - 6).Top
                    LeftPos = 190
                    .Location = New Point(LeftPos, TopPos)
                End If
            End With
            comgrb.Controls.Add(Label_Comm(lisys))
        Next
    End Sub

    Private Sub MainDisp_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim lsmsg As String
        Beep()
        lsmsg = MsgBox(My.Resources.msgbox003, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.msgbox004)
        ' Monitor_end closes the port and stops the whole application rather than only this form;
        ' No cancels the close.
        If lsmsg = vbYes Then
            Monitor_end()
        Else
            e.Cancel = True
        End If
    End Sub

    Public Sub BCSText_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ldName As String
        Dim lint As Short
        Dim ldCnt As UShort

        ' No dialog is opened while onlining_error is set.
        If onlining_error = True Then
            MsgBox(My.Resources.msgbox061, , My.Resources.msg000)
            Exit Sub
        End If

        ldName = CType(sender, Label).Name
        ' The item number comes from characters 9 to 11 of the label name, and Val stops at the
        ' first non-digit. The item's value is read from DataRD(ldCnt - 1).
        ldCnt = Val(Mid(ldName, 9, 3))
        ' Bits 8 to 12 of the item's Com_Sbt word give the kind: zero opens the numeric setter,
        ' and anything else opens the selection dialog.
        lint = RollRight(Com_Sbt(ldCnt) And &H1F00, 8)

        Select Case lint
            Case 0
                '設定器表示

                Subdisp_set.Close()
                chart_set = 0
                ' Bit &H2000 chooses minute/second entry; otherwise a decimal value with unit is
                ' shown.
                Select Case (Com_Sbt(ldCnt) And &H2000)
                    Case &H2000
                        '時間設定表示
                        Subdisp_set.txtMin.Visible = True
                        Subdisp_set.txtSec.Visible = True
                        Subdisp_set.txtSetDisp.Visible = False
                        Subdisp_set.lblNiten.Visible = True
                        ' These nine items read DataRD(6), (9) ... (30), the same cells uctParaSet
                        ' tests as step flags. The time button is enabled only for them.
                        If ldCnt = 7 Or ldCnt = 10 Or ldCnt = 13 Or ldCnt = 16 Or _
                            ldCnt = 19 Or ldCnt = 22 Or ldCnt = 25 Or ldCnt = 28 _
                            Or ldCnt = 31 Then
                            '2015/01/30

                            If DataRD(ldCnt - 1) = -1 Then
                                ' 交互ON/OFFがマイナスだった場合

                                Subdisp_set.lblValue.Text = "---- " + BCSLbl(ldCnt - 1).Text
                                Subdisp_set.txtValue.Text = -1
                                Subdisp_set.txtMin.Text = "--"
                                Subdisp_set.txtSec.Text = "--"
                            Else
                                '-------------------------------------------------
                                '     20120220
                                '-------------------------------------------------
                                Subdisp_set.lblValue.Text = MakeText(ldCnt, DataRD(ldCnt - 1)) + " " + BCSLbl(ldCnt - 1).Text
                                ' The stored value is whole seconds; for example, 125 shows as
                                ' "02" minutes and "05" seconds.
                                Subdisp_set.txtMin.Text = Format(CLng(DataRD(ldCnt - 1)) \ 60, "00")
                                Subdisp_set.txtSec.Text = Format(DataRD(ldCnt - 1) Mod 60, "00")
                                Subdisp_set.txtValue.Text = DataRD(ldCnt - 1).ToString
                            End If

                            Subdisp_set.cmdtimebut.Enabled = True
                        Else
                            Subdisp_set.lblValue.Text = MakeText(ldCnt, DataRD(ldCnt - 1)) + " " + BCSLbl(ldCnt - 1).Text
                            Subdisp_set.txtMin.Text = Format(CLng(DataRD(ldCnt - 1)) \ 60, "00")
                            Subdisp_set.txtSec.Text = Format(DataRD(ldCnt - 1) Mod 60, "00")
                            Subdisp_set.txtValue.Text = DataRD(ldCnt - 1).ToString
                            Subdisp_set.cmdtimebut.Enabled = False
                        End If
                        Subdisp_set.lblRange.Text = MakeHani(ldCnt)
                        Subdisp_set.txtnCom.Text = ldCnt.ToString
                        Subdisp_set.cmdSign.Enabled = False
                        Subdisp_set.cmdTen.Enabled = False
                        Subdisp_set.txtMin.Select()
                        Subdisp_set.txtMin.Modified = True
                    Case &H0
                        '単位付き小数点表示
                        Subdisp_set.txtMin.Visible = False
                        Subdisp_set.txtSec.Visible = False
                        Subdisp_set.txtSetDisp.Visible = True
                        Subdisp_set.lblNiten.Visible = False
                        ' For items 39 and 51, a stored 0 is displayed and prefilled as 0.5.
                        If ldCnt = 39 Or ldCnt = 51 Then

                            If DataRD(ldCnt - 1) = 0 Then
                                Subdisp_set.lblValue.Text = "0.5 " + BCSLbl(ldCnt - 1).Text
                                Subdisp_set.txtValue.Text = "0.5"
                                Subdisp_set.txtSetDisp.Text = "0.5"
                            Else
                                Subdisp_set.lblValue.Text = MakeText(ldCnt, DataRD(ldCnt - 1)) + " " + BCSLbl(ldCnt - 1).Text
                                Subdisp_set.txtValue.Text = DataRD(ldCnt - 1).ToString
                                Subdisp_set.txtSetDisp.Text = MakeText(ldCnt, DataRD(ldCnt - 1), True)
                            End If

                            Subdisp_set.lblRange.Text = MakeHani(ldCnt)
                            Subdisp_set.cmdTen.Enabled = True
                        Else
                            '-------------------------------------------------
                            '     20120220
                            '-------------------------------------------------
                            Subdisp_set.lblValue.Text = MakeText(ldCnt, DataRD(ldCnt - 1)) + " " + BCSLbl(ldCnt - 1).Text
                            Subdisp_set.lblRange.Text = MakeHani(ldCnt)
                            ' The decimal-point button is enabled only when DigitSet is nonzero,
                            ' and the sign button at the end only when LowSet is negative.
                            Subdisp_set.cmdTen.Enabled = IIf(OCK.SHI.DigitSet <> 0, True, False)
                            Subdisp_set.txtValue.Text = DataRD(ldCnt - 1).ToString
                            '-------------------------------------------------
                            '     20120220
                            '-------------------------------------------------
                            Subdisp_set.txtSetDisp.Text = MakeText(ldCnt, DataRD(ldCnt - 1), True)
                        End If
                        Subdisp_set.txtnCom.Text = ldCnt.ToString
                        Subdisp_set.cmdSign.Enabled = IIf(OCK.SHI.LowSet >= 0, False, True)
                        Subdisp_set.txtSetDisp.Select()
                        Subdisp_set.txtSetDisp.Modified = True
                        Subdisp_set.cmdtimebut.Enabled = False
                End Select
                Subdisp_set.Show()

            Case Else
                ' Nonzero kinds use the selection dialog, which shows the raw value and the range
                ' text from MakeHani.
                SubDisp_Select.Close()
                SubDisp_Select.TxtValue.Text = DataRD(ldCnt - 1)
                SubDisp_Select.GrBoxName.Text = MakeHani(ldCnt)
                SubDisp_Select.TxtnCom.Text = ldCnt.ToString
                If Subdisp_set.Visible = True Then
                    ' closesubdisp_set_flg is True only while this Close call runs.
                    closesubdisp_set_flg = True
                    Subdisp_set.Close()
                    closesubdisp_set_flg = False
                End If
                SubDisp_Select.Show()
        End Select
        ' Show is modeless, so the graph is repainted right after the dialog opens, not after a
        ' value is entered.
        Call uctParaSet()
    End Sub

    Private Sub SVset(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lidata As String
        Dim liCLM As Integer

        ' Ignored unless MonStat bit 8 is set.
        If (MonStat And &H8) = 0 Then
            Exit Sub
        End If
        ' DataRD(101) is the value of item 102, which progset edits. Values 0 or 1 edit a fixed
        ' item, 2 edits the selected step, and any other value does nothing.
        lidata = DataRD(101)
        Select Case lidata
            Case 0 To 1
                '設定器表示

                Subdisp_set.txtMin.Visible = False
                Subdisp_set.txtSec.Visible = False
                Subdisp_set.txtSetDisp.Visible = True
                Subdisp_set.lblNiten.Visible = False

                ' The item is chosen by DataRD(123); for example, 1 gives item 2, whose value is
                ' DataRD(1).
                liCLM = 2 + (DataRD(123) - 1)
                Subdisp_set.lblValue.Text = MakeText(liCLM, DataRD(liCLM - 1)) + " " + svtanilbl.Text

                Subdisp_set.lblRange.Text = MakeHani(liCLM)
                Subdisp_set.cmdTen.Enabled = IIf(OCK.SHI.DigitSet <> 0, True, False)
                Subdisp_set.txtValue.Text = DataRD(liCLM - 1).ToString
                Subdisp_set.txtSetDisp.Text = MakeText(liCLM, DataRD(liCLM - 1), True)
                Subdisp_set.txtnCom.Text = liCLM.ToString
                Subdisp_set.cmdSign.Enabled = IIf(OCK.SHI.LowSet >= 0, False, True)
                Subdisp_set.txtSetDisp.Select()
                Subdisp_set.txtSetDisp.Modified = True
                Subdisp_set.cmdtimebut.Enabled = False
                Subdisp_set.Show()

            Case 2
                ' Step mode needs a selected step in DataRD(125), and 0 means none.
                If DataRD(125) = 0 Then
                    Exit Sub
                End If
                Subdisp_set.txtMin.Visible = False
                Subdisp_set.txtSec.Visible = False
                Subdisp_set.txtSetDisp.Visible = True
                Subdisp_set.lblNiten.Visible = False

                ' Step n maps to item 6 + 3(n - 1), whose value is the same step value uctParaSet
                ' plots. For example, step 3 gives item 12 and reads DataRD(11).
                liCLM = 6 + (DataRD(125) - 1) * 3
                Subdisp_set.lblValue.Text = MakeText(liCLM, DataRD(liCLM - 1)) + " " + svtanilbl.Text

                Subdisp_set.lblRange.Text = MakeHani(liCLM)
                Subdisp_set.cmdTen.Enabled = IIf(OCK.SHI.DigitSet <> 0, True, False)
                Subdisp_set.txtValue.Text = DataRD(liCLM - 1).ToString
                Subdisp_set.txtSetDisp.Text = MakeText(liCLM, DataRD(liCLM - 1), True)
                Subdisp_set.txtnCom.Text = liCLM.ToString
                Subdisp_set.cmdSign.Enabled = IIf(OCK.SHI.LowSet >= 0, False, True)
                Subdisp_set.txtSetDisp.Select()
                Subdisp_set.txtSetDisp.Modified = True
                Subdisp_set.cmdtimebut.Enabled = False
                Subdisp_set.Show()
        End Select
    End Sub

    Private Sub progset(ByVal sender As Object, ByVal e As System.EventArgs)

        If onlining_error = True Then
            MsgBox(My.Resources.msgbox061, , My.Resources.msg000)
            Exit Sub
        End If
        '設定器表示
        Dim liCLM As UShort

        ' Item 102 is always edited through the selection dialog, and its value decides which
        ' branch SVset takes.
        liCLM = 102
        SubDisp_Select.Close()
        SubDisp_Select.TxtValue.Text = DataRD(liCLM - 1)
        SubDisp_Select.GrBoxName.Text = MakeHani(liCLM)
        SubDisp_Select.TxtnCom.Text = liCLM.ToString
        ' Any open numeric setter is closed with the flag raised, the same way as in
        ' BCSText_Click.
        If Subdisp_set.Visible = True Then
            closesubdisp_set_flg = True
            Subdisp_set.Close()
            closesubdisp_set_flg = False
        End If
        SubDisp_Select.Show()
    End Sub

    '------------------------------------------------------------------------------
    '
    'MVset　　新設定器
    '
    '------------------------------------------------------------------------------
    Private Sub MVset(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Requires MonStat bit 8, and then also STATUS2 bit &H400; otherwise nothing opens.
        If (MonStat And &H8) = 0 Then
            Exit Sub
        End If
        Dim liCLM As Integer
        If STATUS2 And &H400 Then
            liCLM = 103
            '設定器表示
            Subdisp_set.txtMin.Visible = False
            Subdisp_set.txtSec.Visible = False
            Subdisp_set.txtSetDisp.Visible = True
            Subdisp_set.lblNiten.Visible = False

            ' Item 103 is shown with a fixed percent unit instead of the svtanilbl unit used by
            ' SVset.
            Subdisp_set.lblValue.Text = MakeText(liCLM, DataRD(liCLM - 1)) + " %"

            Subdisp_set.lblRange.Text = MakeHani(liCLM)
            Subdisp_set.cmdTen.Enabled = IIf(OCK.SHI.DigitSet <> 0, True, False)
            Subdisp_set.txtValue.Text = DataRD(liCLM - 1).ToString
            Subdisp_set.txtSetDisp.Text = MakeText(liCLM, DataRD(liCLM - 1), True)
            Subdisp_set.txtnCom.Text = liCLM.ToString
            Subdisp_set.cmdSign.Enabled = IIf(OCK.SHI.LowSet >= 0, False, True)
            Subdisp_set.txtSetDisp.Select()
            Subdisp_set.txtSetDisp.Modified = True
            Subdisp_set.cmdtimebut.Enabled = False
            Subdisp_set.Show()
        End If
    End Sub


End Class
