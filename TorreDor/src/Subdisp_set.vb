''' <summary>
''' Edits one setting value, either as a decimal number in txtSetDisp or as minutes and seconds in
''' txtMin and txtSec, from the keyboard or an on-screen keypad. On OK it hands the result either to
''' the Graph form's tables or to OCK.Sdt, with flags set in MonStat. The number in txtnCom picks
''' the range rules, the time format and how the value is sent. Focus and key handlers snapshot the
''' active box's text and selection through TextIchi into shared fields, and both editing paths
''' rebuild the text from that snapshot in txtBuff(0). Validating checks a changed box and rejects a
''' bad value with a message; Validated turns an accepted entry into an integer count in txtValue
''' and four hex digits in txtKekka, which cmdOk_Click compares with DataSD, the value read at load.
''' </summary>
Public Class Subdisp_set
    ' Setting form

    Friend Rpt As Short                     ' Report number
    ''' <summary>
    ''' Set True when txtMin is entered and False for txtSec or txtSetDisp; the keypad handler
    ''' passes it as the direction argument of SelectNextControl.
    ''' </summary>
    Friend blnMs As Boolean                 ' Time range flag
    ''' <summary>
    ''' cmdOk_Click passes a value on only when txtValue differs from this, so txtValue must already
    ''' hold the current value when the form loads.
    ''' </summary>
    Dim DataSD As Short                     ' Current setting data
    ''' <summary>
    ''' Filled in the order txtMin, txtSec, txtSetDisp and indexed by the TabIndex of the box that
    ''' had focus, so those three boxes need TabIndex 0, 1 and 2 in that order.
    ''' </summary>
    Dim txtArr As New List(Of TextBox)      ' Array of ALL textbox
    ''' <summary>
    ''' Set from the sender's TabIndex in LostFocus and KeyPress; every edit, reselect and rejection
    ''' uses the box at this index.
    ''' </summary>
    Dim intTabNo As Integer                 ' Current selected textbox index number
    ''' <summary>
    ''' Element 0 holds the text being rebuilt by a key or keypad press before it is written back to
    ''' the box.
    ''' </summary>
    Dim txtBuff(6) As String                ' Array of Last and Current string value
    ''' <summary>
    ''' Caret position from the last snapshot; the editors lower it by one when a press changes
    ''' nothing, because the caret is then placed at intStart + 1.
    ''' </summary>
    Dim intStart As Integer                 ' Text start position
    ''' <summary>
    ''' Characters in this selection are dropped from the buffer before any key is applied.
    ''' </summary>
    Dim intSel As Integer                   ' Text Selection length
    ''' <summary>
    ''' Zero makes the editors start from an empty buffer instead of cutting TextSet.
    ''' </summary>
    Dim TextLen As Integer                  ' Text length
    ''' <summary>
    ''' Text of the box at the last snapshot, or Nothing when TextIchi discards a non-numeric entry.
    ''' </summary>
    Dim TextSet As String                   ' Original text value
    ''' <summary>
    ''' Val results are stored into Short, so an entry beyond the Short range throws during
    ''' validation and is rejected by the Catch.
    ''' </summary>
    Dim shtMin As Short                     ' Time value minute
    Dim shtSec As Short                     ' Time value second
    ''' <summary>
    ''' Parsed in Validating and scaled in Validated, so Validated depends on Validating having run
    ''' on the same text.
    ''' </summary>
    Dim sngDt As Single                     ' Full value
    Dim closebut As Boolean = False

    ''' <summary>
    ''' Sets captions, fills txtArr in the order the TabIndex values must match, and records the
    ''' starting value in DataSD.
    ''' </summary>
    Private Sub Subdisp_set_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Text setting
        Label1.Text = My.Resources.msg064
        Label3.Text = My.Resources.msg065
        ' Positions are read after the captions are set, so the value and range labels sit 10
        ' pixels right of the captions' current right edges.
        lblValue.Left = Label1.Right + 10
        lblRange.Left = Label3.Right + 10

        ' Form title
        Me.Text = My.Resources.msg036

        ' Button setting
        cmdCancel.Text = My.Resources.SubOpsetF003

        ' Text box list
        txtArr.Add(txtMin)
        txtArr.Add(txtSec)
        txtArr.Add(txtSetDisp)
        ' Val on a blank or non-numeric txtValue gives 0 as the starting value.
        DataSD = Val(txtValue.Text)

    End Sub

    ''' <summary>
    ''' Selects the whole text of a box when it gets focus, so the next character replaces it, and
    ''' records in blnMs whether the minute box was entered; keypad buttons (tags 0 to 13) change
    ''' nothing here.
    ''' </summary>
    Private Sub EnterR(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cmd0.Enter, cmd1.Enter, cmd2.Enter, cmd3.Enter _
    , cmd4.Enter, cmd5.Enter, cmd6.Enter, cmd7.Enter, cmd8.Enter _
    , cmd9.Enter, cmdCe.Enter, cmdDel.Enter, cmdSign.Enter, cmdTen.Enter _
    , txtMin.Enter, txtSec.Enter, txtSetDisp.Enter

        ' Select all

        Select Case Val(sender.tag)
            ' In this handler tags 14, 15 and 16 identify txtMin, txtSec and txtSetDisp.
            Case 14 ' For time item
                blnMs = True
                txtMin.SelectAll()
            Case 15 ' For time item
                blnMs = False
                txtSec.SelectAll()
            Case 16
                blnMs = False
                txtSetDisp.SelectAll()
            Case 0 To 13
        End Select

    End Sub

    ''' <summary>
    ''' Checks a changed box against the rules for the number in txtnCom; each rejection shows
    ''' msgbox006, cancels the focus change and reselects the text of the box at intTabNo.
    ''' </summary>
    Private Sub txtMin_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles txtMin.Validating, txtSec.Validating, txtSetDisp.Validating

        ' When closesubdisp_set_flg is True no check runs at all.
        If closesubdisp_set_flg = True Then Exit Sub

        ' Determine if this control is causes validation
        If Me.ActiveControl.CausesValidation = True Then
            ' Checks are skipped when the active control or the form has CausesValidation turned
            ' off.
            If Me.CausesValidation = False Then Exit Sub

            Try
                ' Modified is read late-bound from the sender; an untouched box is never checked,
                ' which is why the editing handlers set Modified True after rewriting Text.
                If sender.modified = True Then  ' If value changed

                    Select Case sender.name

                        Case "txtSetDisp"

                            Dim intDispY As Short
                            Dim intDispZ As Short

                            ' Counts digits after the last dot of lblRange: "10.5" gives 4 - 1 - 2
                            ' = 1, and text without a dot gives -1. The entry's count must not
                            ' exceed it, so with that range "3.25" (2) fails and "3" (-1) passes.
                            intDispY = lblRange.Text.LastIndexOf(".")
                            intDispY = IIf(intDispY > -1, Len(lblRange.Text) - 1 - intDispY, -1)
                            intDispZ = txtSetDisp.Text.LastIndexOf(".")
                            intDispZ = IIf(intDispZ > -1, Len(txtSetDisp.Text) - 1 - intDispZ, -1)

                            ' An empty or non-numeric entry makes CSng throw, which reaches the
                            ' Catch and is rejected like an out-of-range value.
                            sngDt = CSng(txtSetDisp.Text)

                            '↓***** 083 *****
                            If Graph_set_flag = True Then
                                ' In graph mode the entry must lie within
                                ' Graph_set_SL..Graph_set_SH and carry no more decimals than
                                ' lblRange.
                                If (sngDt < Graph_set_SL) Or (sngDt > Graph_set_SH) Then
                                    GoTo ERR
                                ElseIf intDispZ > intDispY Then
                                    GoTo ERR
                                End If
                            Else
                                ' For these two codes 0.5 passes with no further check; any other
                                ' value must be whole (2.5 fails because 2.5 Mod 1 is 0.5), within
                                ' LowSet..HightSet and within the decimal count.
                                If Val(txtnCom.Text) = &H27 Or Val(txtnCom.Text) = &H33 Then
                                    If Not sngDt = 0.5 Then
                                        If (sngDt Mod 1) <> 0 Then
                                            MsgBox(My.Resources.msgbox006)
                                            e.Cancel = True
                                            txtArr(intTabNo).SelectAll()
                                            Exit Sub
                                        End If

                                        If (sngDt < OCK.SHI.LowSet) Or (sngDt > OCK.SHI.HightSet) Then GoTo ERR
                                        If intDispZ > intDispY Then GoTo ERR
                                    End If

                                ElseIf Val(txtnCom.Text) = 103 Then

                                    ' With bit &H100 of OPUSE set, OCK.SHI.LowSet_mul and
                                    ' HightSet_mul can be accepted as well as the plain limits.
                                    If (OPUSE And &H100) Then
                                        Select Case OCK.PID
                                            ' When OCK.PID is Ecst._OK only the four limit values
                                            ' themselves pass, compared exactly as Single.
                                            Case Ecst._OK
                                                If sngDt = OCK.SHI.HightSet_mul Or _
                                                    sngDt = OCK.SHI.LowSet_mul Or _
                                                     sngDt = OCK.SHI.LowSet Or _
                                                      sngDt = OCK.SHI.HightSet Then

                                                Else
                                                    GoTo ERR
                                                End If

                                                If intDispZ > intDispY Then GoTo ERR
                                            Case Else
                                                ' With DataRD(49) zero, the accepted set depends on
                                                ' how LowSet compares with the _mul values;
                                                ' otherwise it is the plain LowSet..HightSet range.
                                                If DataRD(49) = 0 Then           ''ver1.10f
                                                    ' Both _mul values pass here even outside the range:
                                                    ' with LowSet 1, HightSet 10, LowSet_mul 0 and
                                                    ' HightSet_mul 20, entries 0, 5 and 20 pass and 15
                                                    ' fails.
                                                    If OCK.SHI.LowSet >= OCK.SHI.LowSet_mul Then

                                                        If sngDt <> OCK.SHI.HightSet_mul Then

                                                            If sngDt <> OCK.SHI.LowSet_mul Then

                                                                If sngDt < OCK.SHI.LowSet Then GoTo ERR

                                                            End If
                                                        End If

                                                        If sngDt <> OCK.SHI.HightSet_mul Then

                                                            If sngDt <> OCK.SHI.LowSet_mul Then

                                                                If sngDt > OCK.SHI.HightSet Then GoTo ERR

                                                            End If
                                                        End If
                                                        If intDispZ > intDispY Then GoTo ERR

                                                    ElseIf OCK.SHI.LowSet < OCK.SHI.LowSet_mul Then

                                                        ' Only HightSet_mul is exempt from the range here:
                                                        ' LowSet 1, HightSet 10, LowSet_mul 5 and
                                                        ' HightSet_mul 0 accept 0 and 5 but reject 12.
                                                        If OCK.SHI.LowSet >= OCK.SHI.HightSet_mul Then

                                                            If sngDt <> OCK.SHI.HightSet_mul Then

                                                                If sngDt < OCK.SHI.LowSet Then GoTo ERR

                                                            End If

                                                            If sngDt <> OCK.SHI.HightSet_mul Then

                                                                If sngDt > OCK.SHI.HightSet Then GoTo ERR

                                                            End If

                                                            If intDispZ > intDispY Then GoTo ERR

                                                        Else


                                                            ' LowSet is below both _mul values here, so neither
                                                            ' is exempt from the range.
                                                            If sngDt < OCK.SHI.LowSet Then GoTo ERR
                                                            If sngDt > OCK.SHI.HightSet Then GoTo ERR

                                                            If intDispZ > intDispY Then GoTo ERR

                                                        End If
                                                    Else

                                                        If sngDt < OCK.SHI.LowSet Then GoTo ERR
                                                        If sngDt > OCK.SHI.HightSet Then GoTo ERR
                                                        If intDispZ > intDispY Then GoTo ERR
                                                    End If
                                                Else

                                                    ' DataRD(49) nonzero gives the plain range and
                                                    ' decimal check.
                                                    If sngDt < OCK.SHI.LowSet Then GoTo ERR
                                                    If sngDt > OCK.SHI.HightSet Then GoTo ERR
                                                    If intDispZ > intDispY Then GoTo ERR

                                                End If
                                        End Select
                                    Else
                                        ' Without the &H100 bit, Ecst._OK allows only LowSet or
                                        ' HightSet exactly, and other PID values allow anything
                                        ' between them.
                                        Select Case OCK.PID
                                            Case Ecst._OK
                                                If sngDt = OCK.SHI.LowSet Or _
                                                    sngDt = OCK.SHI.HightSet Then

                                                Else
                                                    GoTo ERR
                                                End If

                                                If intDispZ > intDispY Then GoTo ERR
                                            Case Else

                                                If sngDt < OCK.SHI.LowSet Then GoTo ERR
                                                If sngDt > OCK.SHI.HightSet Then GoTo ERR
                                                If intDispZ > intDispY Then GoTo ERR
                                        End Select
                                    End If
                                ElseIf Val(txtnCom.Text) = 105 Then 'ver1.12
                                    ' Same two-case rule as code 103 without the &H100 bit.
                                    Select Case OCK.PID
                                        Case Ecst._OK
                                            If sngDt = OCK.SHI.LowSet Or sngDt = OCK.SHI.HightSet Then
                                            Else
                                                GoTo ERR
                                            End If
                                            If intDispZ > intDispY Then GoTo ERR
                                        Case Else
                                            If sngDt < OCK.SHI.LowSet Then GoTo ERR
                                            If sngDt > OCK.SHI.HightSet Then GoTo ERR
                                            If intDispZ > intDispY Then GoTo ERR
                                    End Select

                                ElseIf Val(txtnCom.Text) = 106 Then
                                    Select Case OCK.PID
                                        Case Ecst._OK
                                            If sngDt = OCK.SHI.LowSet Or sngDt = OCK.SHI.HightSet Then
                                            Else
                                                GoTo ERR
                                            End If
                                            If intDispZ > intDispY Then GoTo ERR
                                        Case Else
                                            ' For other PID values the range applies only when
                                            ' DataRD(49) is nonzero; with it zero only the two
                                            ' limits pass.
                                            If DataRD(49) <> 0 Then
                                                If (sngDt < OCK.SHI.LowSet) Or (sngDt > OCK.SHI.HightSet) Then GoTo ERR
                                                If intDispZ > intDispY Then GoTo ERR
                                            Else
                                                If sngDt = OCK.SHI.LowSet Or sngDt = OCK.SHI.HightSet Then
                                                Else
                                                    GoTo ERR
                                                End If
                                                If intDispZ > intDispY Then GoTo ERR
                                            End If

                                    End Select

                                    '↓↓****ver1.08
                                Else
                                    ' Every other code uses the range LowSet..HightSet plus the
                                    ' decimal check.
                                    If (sngDt < OCK.SHI.LowSet) Or (sngDt > OCK.SHI.HightSet) Then GoTo ERR
                                    If intDispZ > intDispY Then GoTo ERR
                                End If
                                '↑**** 083 *****
                            End If

                            '枠外の時エラー↑

                        Case "txtMin"

                            ' The nine codes listed, &H7 to &H1F in steps of 3, allow "--" in a
                            ' box. When either box holds "--" nothing is checked; otherwise both
                            ' must be numeric and minutes must be 0 to 99.
                            If Val(txtnCom.Text) = &H7 Or Val(txtnCom.Text) = &HA Or Val(txtnCom.Text) = &HD Or _
                                   Val(txtnCom.Text) = &H10 Or Val(txtnCom.Text) = &H13 Or Val(txtnCom.Text) = &H16 Or _
                                   Val(txtnCom.Text) = &H19 Or Val(txtnCom.Text) = &H1C Or Val(txtnCom.Text) = &H1F Then

                                If (txtMin.Text <> "--" AndAlso txtSec.Text <> "--") Then

                                    If IsNumeric(txtMin.Text) AndAlso IsNumeric(txtSec.Text) Then

                                        shtMin = Val(txtMin.Text)
                                        shtSec = Val(txtSec.Text)

                                        If shtMin < 0 OrElse shtMin > 99 OrElse (shtMin > 99 AndAlso shtSec > 0) Then
                                            MsgBox(My.Resources.msgbox006)
                                            e.Cancel = True
                                            txtArr(intTabNo).SelectAll()
                                        End If

                                    Else
                                        MsgBox(My.Resources.msgbox006)
                                        e.Cancel = True
                                        txtArr(intTabNo).SelectAll()
                                    End If


                                Else
                                    ' Val reads "--" as 0, so a single "--" box counts as zero in
                                    ' the total built by Validated.
                                    shtMin = Val(txtMin.Text)
                                    shtSec = Val(txtSec.Text)
                                End If


                            ElseIf Val(txtnCom.Text) = &H68 Then
                                shtMin = Val(txtMin.Text)
                                shtSec = Val(txtSec.Text)

                                ' For &H68 minutes run 0 to 60, and 60 passes only with 0 seconds:
                                ' 60:00 passes, 60:05 fails.
                                If shtMin < 0 OrElse shtMin > 60 OrElse (shtMin > 59 AndAlso shtSec > 0) Then
                                    MsgBox(My.Resources.msgbox006)
                                    e.Cancel = True
                                    txtArr(intTabNo).SelectAll()
                                End If

                            Else
                                ' Other codes allow minutes 0 to 99.
                                shtMin = Val(txtMin.Text)
                                shtSec = Val(txtSec.Text)

                                If shtMin < 0 OrElse shtMin > 99 OrElse (shtMin > 99 AndAlso shtSec > 0) Then
                                    MsgBox(My.Resources.msgbox006)
                                    e.Cancel = True
                                    txtArr(intTabNo).SelectAll()
                                End If
                            End If


                        Case "txtSec"

                            If Val(txtnCom.Text) = &H7 Or Val(txtnCom.Text) = &HA Or Val(txtnCom.Text) = &HD Or _
                                   Val(txtnCom.Text) = &H10 Or Val(txtnCom.Text) = &H13 Or Val(txtnCom.Text) = &H16 Or _
                                   Val(txtnCom.Text) = &H19 Or Val(txtnCom.Text) = &H1C Or Val(txtnCom.Text) = &H1F Then

                                If (txtMin.Text <> "--" AndAlso txtSec.Text <> "--") Then

                                    If IsNumeric(txtMin.Text) AndAlso IsNumeric(txtSec.Text) Then

                                        shtMin = Val(txtMin.Text)
                                        shtSec = Val(txtSec.Text)

                                        ' Seconds must be 0 to 59, and a minute value above 99
                                        ' passes only with zero seconds.
                                        If shtSec < 0 OrElse shtSec > 59 OrElse (shtMin > 99 AndAlso shtSec <> 0) Then
                                            MsgBox(My.Resources.msgbox006)
                                            e.Cancel = True
                                            txtArr(intTabNo).SelectAll()
                                        End If

                                    Else
                                        MsgBox(My.Resources.msgbox006)
                                        e.Cancel = True
                                        txtArr(intTabNo).SelectAll()
                                    End If


                                Else
                                    shtMin = Val(txtMin.Text)
                                    shtSec = Val(txtSec.Text)
                                End If

                            ElseIf Val(txtnCom.Text) = &H68 Then
                                shtMin = Val(txtMin.Text)
                                shtSec = Val(txtSec.Text)

                                ' Mirrors the &H68 minute rule from the seconds side: seconds 0 to
                                ' 59, and nonzero seconds fail once minutes exceed 59.
                                If shtSec < 0 OrElse shtSec > 59 OrElse (shtMin > 59 AndAlso shtSec > 0) Then
                                    MsgBox(My.Resources.msgbox006)
                                    e.Cancel = True
                                    txtArr(intTabNo).SelectAll()
                                End If


                            Else
                                shtMin = Val(txtMin.Text)
                                shtSec = Val(txtSec.Text)

                                ' Other codes: seconds 0 to 59, with the same zero-seconds rule
                                ' above 99 minutes.
                                If shtSec < 0 OrElse shtSec > 59 OrElse (shtMin > 99 AndAlso shtSec <> 0) Then
                                    MsgBox(My.Resources.msgbox006)
                                    e.Cancel = True
                                    txtArr(intTabNo).SelectAll()
                                End If
                            End If

                    End Select
                End If

                ' Leaves the Try so the rejection at ERR runs only for GoTo ERR jumps.
                Exit Try

' Every GoTo ERR in the txtSetDisp rules lands here.
ERR:  ' Error return
                MsgBox(My.Resources.msgbox006)
                e.Cancel = True
                txtArr(intTabNo).SelectAll()

            Catch ex As Exception
                ' Exception error
                MsgBox(My.Resources.msgbox006)
                ' Any exception in the checks, such as a failed CSng or a Short overflow, is
                ' rejected the same way.
                e.Cancel = True
                txtArr(intTabNo).SelectAll()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs after a changed box passes Validating and turns it into the integer count in txtValue
    ''' and four hex digits in txtKekka that cmdOk_Click passes on.
    ''' </summary>
    Private Sub txtSetDisp_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtMin.Validated, txtSec.Validated, txtSetDisp.Validated

        If Me.ActiveControl.CausesValidation = True Then
            If Me.CausesValidation = False Then Exit Sub

            If sender.modified = True Then ' If value changed

                Select Case sender.name
                    Case "txtSetDisp"
                        '↓***** 083 *****
                        If txtSetDisp.Text = "" Then
                            ' An empty box becomes 0.
                            sngDt = 0
                        ElseIf Graph_set_flag = True Then
                            ' Scales the decimal entry to an integer count by the mode's decimal
                            ' count: 12.5 with one decimal becomes 125.
                            sngDt = sngDt * (10 ^ Graph_set_syousuuten)
                        Else
                            sngDt = sngDt * (10 ^ OCK.SHI.DigitSet)
                        End If
                        '↑ ************
                        txtValue.Text = sngDt.ToString
                        ' Hex rounds the value and Right keeps the last four digits, so 125 gives
                        ' "007D"; a negative value keeps its low 16 bits, so -5 gives "FFFB".
                        txtKekka.Text = Microsoft.VisualBasic.Right("0000" & Hex(sngDt), 4)

                    Case "txtMin"

                        If Val(txtnCom.Text) = &H7 Or Val(txtnCom.Text) = &HA Or Val(txtnCom.Text) = &HD Or _
                               Val(txtnCom.Text) = &H10 Or Val(txtnCom.Text) = &H13 Or Val(txtnCom.Text) = &H16 Or _
                               Val(txtnCom.Text) = &H19 Or Val(txtnCom.Text) = &H1C Or Val(txtnCom.Text) = &H1F Then

                            ' Both boxes "--" means time off, stored as -1 in both fields.
                            ' Otherwise the value is minutes * 60 + seconds: 5 and 30 give 330 and
                            ' "014A", and 5 with "--" gives 300.
                            If (txtMin.Text = "--" AndAlso txtSec.Text = "--") Then
                                txtValue.Text = -1
                                txtKekka.Text = -1
                            Else
                                shtMin = Val(txtMin.Text)
                                shtSec = Val(txtSec.Text)
                                txtValue.Text = (shtMin * 60 + shtSec).ToString
                                txtKekka.Text = Microsoft.VisualBasic.Right("0000" & Hex(shtMin * 60 + shtSec), 4)
                            End If
                        Else
                            ' Other codes use the same total with no "--" case.
                            shtMin = Val(txtMin.Text)
                            shtSec = Val(txtSec.Text)
                            txtValue.Text = (shtMin * 60 + shtSec).ToString
                            txtKekka.Text = Microsoft.VisualBasic.Right("0000" & Hex(shtMin * 60 + shtSec), 4)
                        End If

                    ' Same computation as for txtMin, so the total reflects both boxes whichever
                    ' one changed.
                    Case "txtSec"

                        If Val(txtnCom.Text) = &H7 Or Val(txtnCom.Text) = &HA Or Val(txtnCom.Text) = &HD Or _
                               Val(txtnCom.Text) = &H10 Or Val(txtnCom.Text) = &H13 Or Val(txtnCom.Text) = &H16 Or _
                               Val(txtnCom.Text) = &H19 Or Val(txtnCom.Text) = &H1C Or Val(txtnCom.Text) = &H1F Then

                            If (txtMin.Text = "--" AndAlso txtSec.Text = "--") Then
                                txtValue.Text = -1
                                txtKekka.Text = -1
                            Else
                                shtMin = Val(txtMin.Text)
                                shtSec = Val(txtSec.Text)
                                txtValue.Text = (shtMin * 60 + shtSec).ToString
                                txtKekka.Text = Microsoft.VisualBasic.Right("0000" & Hex(shtMin * 60 + shtSec), 4)
                            End If
                        Else
                            shtMin = Val(txtMin.Text)
                            shtSec = Val(txtSec.Text)
                            txtValue.Text = (shtMin * 60 + shtSec).ToString
                            txtKekka.Text = Microsoft.VisualBasic.Right("0000" & Hex(shtMin * 60 + shtSec), 4)
                        End If

                End Select
            End If
        End If


    End Sub

    ''' <summary>
    ''' Handles both buttons. Cancel only closes, while OK passes the value on when txtValue differs
    ''' from DataSD and then closes; a zero entry for codes &amp;H27 and &amp;H33 is the one case
    ''' that leaves the form open.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cmdCancel.Click, cmdOk.Click

        Dim strKeta As String
        Select Case sender.name
            Case "cmdOk"


                '↓***** 083 *****
                If Graph_set_flag = True Then
                    '値の確定ボタン押下時
                    If DataSD <> Val(txtValue.Text) Then
                        ' Undoes the scaling from Validated: 125 with one decimal gives "12.5".
                        Graph_set_data = CStr(CDbl(txtValue.Text) / (10 ^ Graph_set_syousuuten))
                        ' Number 12 writes the value to Graph.logtimelbl1 and logtime and saves;
                        ' every other number edits a cell of Graph.DataGridView1.
                        If Graph_set_number = 12 Then
                            ' Save setting time value to initiate next starting
                            Graph.logtimelbl1.Text = Graph_set_data
                            logtime = CInt(Graph.logtimelbl1.Text)
                            Graph.SaveChartDT()
                        Else
                            strKeta = arrTen(Graph_set_syousuuten)
                            ' The DataGridView indexer takes column then row, so
                            ' Graph_set_number_y is the column and Graph_set_number_x the row;
                            ' arrTen supplies the format for the decimal count.
                            Graph.DataGridView1(Graph_set_number_y, Graph_set_number_x).Value = Format(CSng(Graph_set_data), strKeta)

                            ' Column 4 writes Graph_SH and column 3 Graph_SL, and rows whose
                            ' Graph_name is linked to the edited row's name get the same value, so
                            ' linked rows stay equal.
                            If Graph_set_number_y = 4 Then
                                Graph_SH(Graph_set_number_x) = Graph_set_data
                                Select Case Graph_name(Graph_set_number_x) '÷10[℃分のトレンドデータ時間アップ
                                    ' Names 0 and 1 share rows 0 and 1; name 2 also sets row 3
                                    ' when Chart_option(3) is on; name 3 sets row 2; names 4 and 5
                                    ' set each row in 0..Graph_display carrying the partner name.
                                    Case Logging_name_strs(0), Logging_name_strs(1)
                                        Graph_SH(0) = Graph_set_data
                                        Graph_SH(1) = Graph_set_data
                                        Graph.DataGridView1(Graph_set_number_y, 0).Value = Format(CSng(Graph_set_data), strKeta)
                                        Graph.DataGridView1(Graph_set_number_y, 1).Value = Format(CSng(Graph_set_data), strKeta)

                                    Case Logging_name_strs(2)
                                        If Chart_option(3) = True Then
                                            Graph_SH(3) = Graph_set_data
                                            Graph.DataGridView1(Graph_set_number_y, 3).Value = Format(CSng(Graph_set_data), strKeta)
                                        End If

                                    Case Logging_name_strs(3)
                                        Graph_SH(2) = Graph_set_data
                                        Graph.DataGridView1(Graph_set_number_y, 2).Value = Format(CSng(Graph_set_data), strKeta)

                                    Case Logging_name_strs(4)
                                        Dim i As Integer
                                        For i = 0 To Graph_display
                                            If Graph_name(i) = Logging_name_strs(5) Then
                                                Graph_SH(i) = Graph_set_data
                                                Graph.DataGridView1(Graph_set_number_y, i).Value = Format(CSng(Graph_set_data), strKeta)
                                            End If
                                        Next

                                    Case Logging_name_strs(5)
                                        Dim i As Integer
                                        For i = 0 To Graph_display
                                            If Graph_name(i) = Logging_name_strs(4) Then
                                                Graph_SH(i) = Graph_set_data
                                                Graph.DataGridView1(Graph_set_number_y, i).Value = Format(CSng(Graph_set_data), strKeta)
                                            End If
                                        Next
                                End Select

                            ElseIf Graph_set_number_y = 3 Then
                                ' Same linking as for column 4, applied to Graph_SL.
                                Graph_SL(Graph_set_number_x) = Graph_set_data
                                Select Case Graph_name(Graph_set_number_x)

                                    Case Logging_name_strs(0), Logging_name_strs(1)
                                        Graph_SL(0) = Graph_set_data
                                        Graph_SL(1) = Graph_set_data
                                        Graph.DataGridView1(Graph_set_number_y, 0).Value = Format(CSng(Graph_set_data), strKeta)
                                        Graph.DataGridView1(Graph_set_number_y, 1).Value = Format(CSng(Graph_set_data), strKeta)

                                    Case Logging_name_strs(2)
                                        If Chart_option(3) = True Then
                                            Graph_SL(3) = Graph_set_data
                                            Graph.DataGridView1(Graph_set_number_y, 3).Value = Format(CSng(Graph_set_data), strKeta)
                                        End If

                                    Case Logging_name_strs(3)
                                        Graph_SL(2) = Graph_set_data
                                        Graph.DataGridView1(Graph_set_number_y, 2).Value = Format(CSng(Graph_set_data), strKeta)

                                    Case Logging_name_strs(4)
                                        Dim i As Integer
                                        For i = 0 To Graph_display
                                            If Graph_name(i) = Logging_name_strs(5) Then
                                                Graph_SL(i) = Graph_set_data
                                                Graph.DataGridView1(Graph_set_number_y, i).Value = Format(CSng(Graph_set_data), strKeta)
                                            End If
                                        Next

                                    Case Logging_name_strs(5)
                                        Dim i As Integer
                                        For i = 0 To Graph_display
                                            If Graph_name(i) = Logging_name_strs(4) Then
                                                Graph_SL(i) = Graph_set_data
                                                Graph.DataGridView1(Graph_set_number_y, i).Value = Format(CSng(Graph_set_data), strKeta)
                                            End If
                                        Next

                                End Select
                            End If
                            ' Saves, lets Graph recompute its axes, then relabels the axis labels
                            ' from the new Graph_ziku_max and Graph_ziku_min.
                            Graph.SaveChartDT()
                            Graph.Graph_ziku_update()

                            For i As Short = 0 To ChartToubun
                                strKeta = arrTen(Graph_ziku_syousuten(0))
                                ' Labels run from max down to min in ChartToubun equal steps: max
                                ' 100, min 0 and ChartToubun 4 give 100, 75, 50, 25, 0.
                                lblY(i).Text = Format(CSng(Graph_ziku_max(0) - i * (Graph_ziku_max(0) - Graph_ziku_min(0)) / ChartToubun), strKeta)
                                strKeta = arrTen(Graph_ziku_syousuten(1))
                                lblZ(i).Text = Format(CSng(Graph_ziku_max(1) - i * (Graph_ziku_max(1) - Graph_ziku_min(1)) / ChartToubun), strKeta)
                                ' The third axis labels are refreshed only when Chart_option(4) or
                                ' (5) is on.
                                If Chart_option(4) = True Or Chart_option(5) = True Then
                                    strKeta = arrTen(Graph_ziku_syousuten(2))
                                    lblG(i).Text = Format(CSng(Graph_ziku_max(2) - i * (Graph_ziku_max(2) - Graph_ziku_min(2)) / ChartToubun), strKeta)
                                End If

                            Next
                            Graph.paintimage()

                        End If
                    End If

                ElseIf (Val(txtnCom.Text) = &H27 Or Val(txtnCom.Text) = &H33) Then

                    ' For these codes txtValue 0.5 is sent as data 0 with "0000", 0 is refused
                    ' with a message before Close, and any other changed value is sent as entered.
                    If Val(txtValue.Text) = 0.5 Then
                        If DataSD <> Val(txtValue.Text) Then
                            ' Sending pattern used for every code below: bit &H400 is set in
                            ' MonStat, OCK.Sdt receives the number from txtnCom, the value and its
                            ' hex text, then the &H1800 bits are cleared if &H8 is set in MonStat
                            ' and set otherwise.
                            MonStat = (MonStat Or &H400)

                            OCK.Sdt.shtKmk = CStr(Val(txtnCom.Text))
                            OCK.Sdt.shtData = CStr(&H0)
                            OCK.Sdt.strData = "0000"

                            If (MonStat And &H8) Then
                                MonStat = (MonStat And Not &H1800)
                            Else
                                MonStat = (MonStat Or &H1800)
                            End If
                        End If

                    Else

                        If Val(txtValue.Text) = 0 Then
                            MsgBox(My.Resources.msgbox006)
                            Exit Sub

                        ElseIf DataSD <> Val(txtValue.Text) Then
                            MonStat = (MonStat Or &H400)

                            OCK.Sdt.shtKmk = CStr(Val(txtnCom.Text))
                            OCK.Sdt.shtData = CStr(Val(txtValue.Text))
                            OCK.Sdt.strData = txtKekka.Text

                            If (MonStat And &H8) Then
                                MonStat = (MonStat And Not &H1800)
                            Else
                                MonStat = (MonStat Or &H1800)
                            End If
                        End If
                    End If

                ElseIf Val(txtnCom.Text) = &H7 Or Val(txtnCom.Text) = &HA Or Val(txtnCom.Text) = &HD Or _
                             Val(txtnCom.Text) = &H10 Or Val(txtnCom.Text) = &H13 Or Val(txtnCom.Text) = &H16 Or _
                             Val(txtnCom.Text) = &H19 Or Val(txtnCom.Text) = &H1C Or Val(txtnCom.Text) = &H1F Then
                    ' Time off, the -1 produced by two "--" boxes, is sent as -1 with "FFFF".
                    If Val(txtValue.Text) = -1 Then 'Time off
                        If DataSD <> Val(txtValue.Text) Then
                            MonStat = (MonStat Or &H400)

                            OCK.Sdt.shtKmk = CStr(Val(txtnCom.Text))
                            OCK.Sdt.shtData = CStr(-1)
                            OCK.Sdt.strData = "FFFF"

                            If (MonStat And &H8) Then
                                MonStat = (MonStat And Not &H1800)
                            Else
                                MonStat = (MonStat Or &H1800)
                            End If
                        End If

                    ElseIf DataSD <> Val(txtValue.Text) Then
                        MonStat = (MonStat Or &H400)

                        OCK.Sdt.shtKmk = CStr(Val(txtnCom.Text))
                        OCK.Sdt.shtData = CStr(Val(txtValue.Text))
                        OCK.Sdt.strData = txtKekka.Text

                        If (MonStat And &H8) Then
                            MonStat = (MonStat And Not &H1800)
                        Else
                            MonStat = (MonStat Or &H1800)
                        End If
                    End If



                Else

                    ' All other codes send txtValue and txtKekka when the value changed.
                    If DataSD <> Val(txtValue.Text) Then
                        MonStat = (MonStat Or &H400)

                        OCK.Sdt.shtKmk = CStr(Val(txtnCom.Text))
                        OCK.Sdt.shtData = CStr(Val(txtValue.Text))
                        OCK.Sdt.strData = txtKekka.Text

                        If (MonStat And &H8) Then
                            MonStat = (MonStat And Not &H1800)
                        Else
                            MonStat = (MonStat Or &H1800)
                        End If
                    End If
                End If
                '↑***** 083 *****



            Case "cmdCancel"
        End Select

        ' Both buttons reach this point; Graph_set_flag is cleared here and again in FormClosed,
        ' which also covers closes not made by the buttons.
        Me.Close()
        Graph_set_flag = False

    End Sub

    ''' <summary>
    ''' A keypad click takes focus from the box, so this snapshot of which box and what selection is
    ''' what cmd0_Click then edits.
    ''' </summary>
    Private Sub txtSetDisp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtMin.LostFocus, txtSec.LostFocus, txtSetDisp.LostFocus

        intTabNo = sender.tabIndex

        TextIchi()

    End Sub


    ''' <summary>
    ''' Copies the text, caret, selection length and text length of the box at intTabNo into the
    ''' shared fields the editors read.
    ''' </summary>
    Private Sub TextIchi()

        TextSet = txtArr(intTabNo).Text


        If Val(txtnCom.Text) = &H7 Or Val(txtnCom.Text) = &HA Or Val(txtnCom.Text) = &HD Or _
             Val(txtnCom.Text) = &H10 Or Val(txtnCom.Text) = &H13 Or Val(txtnCom.Text) = &H16 Or _
             Val(txtnCom.Text) = &H19 Or Val(txtnCom.Text) = &H1C Or Val(txtnCom.Text) = &H1F Then

            ' For the time codes both paths record the same selection, so "--" and other text are
            ' kept and edited as they stand.
            If Not IsNumeric(TextSet) AndAlso TextSet <> "_" Then

                intStart = txtArr(intTabNo).SelectionStart
                intSel = txtArr(intTabNo).SelectionLength
                TextLen = txtArr(intTabNo).Text.Length
                Exit Sub
            End If

        Else
            ' Other codes discard text that is neither numeric nor "-", "-.", "." or "_": the
            ' snapshot becomes empty so the next key starts fresh, e.g. "abc" followed by 5 gives
            ' "5". An empty box also takes this path.
            If Not IsNumeric(TextSet) AndAlso TextSet <> "-" AndAlso TextSet <> "-." AndAlso TextSet <> "." AndAlso TextSet <> "_" Then
                intStart = 0
                intSel = 0
                TextLen = 0
                TextSet = Nothing
                Exit Sub
            End If

        End If

        intStart = txtArr(intTabNo).SelectionStart
        intSel = txtArr(intTabNo).SelectionLength
        TextLen = txtArr(intTabNo).Text.Length


    End Sub

   
    ''' <summary>
    ''' Applies a keypad press by tag: 0-9 digits, 10 dot, 11 sign toggle, 12 backspace, 13 clear,
    ''' 14 a plain minus.
    ''' </summary>
    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click _
        , cmd4.Click, cmd5.Click, cmd6.Click, cmd7.Click, cmd8.Click _
        , cmd9.Click, cmdCe.Click, cmdDel.Click, cmdSign.Click, cmdTen.Click _
        , cmdtimebut.Click '***** 036 *****
        'セロからキューまで押されたときの動作

        '----------------------------------------------------------------
        'データ編集
        '----------------------------------------------------------------
        Dim ArrBt() As Char = {"0"c, "1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c, "."c, "-"c}   '// Return char

        '***** 036 *****
        'For all button
        Me.TopLevelControl.SelectNextControl(Me, blnMs, True, True, True)

        '... Choose key operation
        If TextLen <> 0 Then
            ' Starts from the snapshot with the selection removed: "1234" with intStart 1 and
            ' intSel 2 gives "14".
            txtBuff(0) = TextSet.Substring(0, intStart) & _
                            TextSet.Substring(intStart + intSel, TextLen - (intStart + intSel))
        Else
            txtBuff(0) = ""
        End If

        Select Case sender.tag
           Case 0 To 9     ' number 0-9

                ' A full box with no selection ignores the digit; lowering intStart keeps the
                ' caret in place after the final intStart + 1.
                If (txtArr(intTabNo).Text.Length >= txtArr(intTabNo).MaxLength _
                   AndAlso intSel = 0) Then
                    intStart = intStart - 1
                Else
                    txtBuff(0) = txtBuff(0).Insert(intStart, ArrBt(sender.tag))
                End If

            ' A second dot is refused while nothing was selected.
            Case 10  ' Dot
                If (txtArr(intTabNo).Text.Length >= txtArr(intTabNo).MaxLength _
                   AndAlso intSel = 0) Then
                    intStart = intStart - 1
                ElseIf (InStr(txtBuff(0), ".", CompareMethod.Text) <> 0 AndAlso intSel = 0) Then
                    intStart = intStart - 1
                Else
                    txtBuff(0) = txtBuff(0).Insert(intStart, ArrBt(sender.tag))
                End If
            ' Removes the first character when the buffer holds a minus, otherwise puts a minus in
            ' front; the caret moves with the text, so "-12" with caret 3 becomes "12" with caret
            ' 2.
            Case 11  'Sign (+/-)
                If (txtArr(intTabNo).Text.Length >= txtArr(intTabNo).MaxLength _
                    AndAlso txtArr(intTabNo).Text.Substring(0, 1) <> "-" _
                    AndAlso intSel = 0) Then
                    intStart = intStart - 1
                ElseIf (InStr(txtBuff(0), "-", CompareMethod.Text) <> 0) Then
                    txtBuff(0) = txtBuff(0).Substring(1)
                    intStart = Math.Max(-1, intStart - 2)
                Else
                    txtBuff(0) = txtBuff(0).Insert(0, ArrBt(sender.tag))
                End If

            ' With a selection, removing it is the whole edit. Otherwise the character before the
            ' caret goes: "123" with caret 2 gives "13" and caret 1; at caret 0 the first
            ' character is removed instead.
            Case 12  ' BS
                If (txtBuff(0) = "" OrElse intSel <> 0) Then
                    intStart = intStart - 1
                Else
                    If intStart = 0 Then
                        txtBuff(0) = txtBuff(0).Substring(1)
                    ElseIf intStart = TextLen Then
                        txtBuff(0) = txtBuff(0).Substring(0, TextLen - 1)
                    Else
                        txtBuff(0) = txtBuff(0).Substring(0, intStart - 1) & _
                                        txtBuff(0).Substring(intStart)
                    End If

                    intStart = Math.Max(-1, intStart - 2)

                End If

            ' Clears the box.
            Case 13
                txtBuff(0) = ""
                intStart = intStart - 1

            ' Inserts a minus at the caret without toggling, which lets "--" be typed.
            Case 14 ' Minus
                If (txtArr(intTabNo).Text.Length >= txtArr(intTabNo).MaxLength _
                   AndAlso intSel = 0) Then
                    intStart = intStart - 1

                Else
                    txtBuff(0) = txtBuff(0).Insert(intStart, "-")

                End If
        End Select

        ' Setting Text clears Modified, so it is set True again below; otherwise Validating and
        ' Validated would skip this box.
        txtArr(intTabNo).Text = txtBuff(0)

        ' Caret goes right after an inserted character, or stays in place when intStart was
        ' lowered.
        txtArr(intTabNo).SelectionStart = intStart + 1
        txtArr(intTabNo).SelectionLength = 0

        ' Value has been changed
        txtArr(intTabNo).Modified = True

    End Sub

    ''' <summary>
    ''' Rebuilds the text for a typed key the same way as cmd0_Click, with the keypad buttons'
    ''' Enabled state deciding whether minus and dot are allowed.
    ''' </summary>
    Private Sub txtSec_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles txtMin.KeyPress, txtSec.KeyPress, txtSetDisp.KeyPress

        ''テンキーキー操作
        If e.Handled = True Then
            Exit Sub
        End If

        ' Takes a fresh snapshot before each key, because focus stays in the box while typing.
        intTabNo = sender.tabIndex

        TextIchi()

        '入力前の値で動作
        If TextLen <> 0 Then
            txtBuff(0) = TextSet.Substring(0, intStart) & _
                            TextSet.Substring(intStart + intSel, TextLen - (intStart + intSel))
        Else
            txtBuff(0) = ""
        End If

        'キー操作
        Select Case e.KeyChar
            Case "0"c To "9"c
                If (txtArr(intTabNo).Text.Length >= txtArr(intTabNo).MaxLength _
                AndAlso intSel = 0) Then
                    intStart = intStart - 1
                Else
                    txtBuff(0) = txtBuff(0).Insert(intStart, e.KeyChar)
                End If

            Case "-"c ' minus

                ' Time codes insert a plain minus at the caret; other codes toggle a leading sign,
                ' only while cmdSign is enabled.
                If Val(txtnCom.Text) = &H7 Or Val(txtnCom.Text) = &HA Or Val(txtnCom.Text) = &HD Or _
                       Val(txtnCom.Text) = &H10 Or Val(txtnCom.Text) = &H13 Or Val(txtnCom.Text) = &H16 Or _
                       Val(txtnCom.Text) = &H19 Or Val(txtnCom.Text) = &H1C Or Val(txtnCom.Text) = &H1F Then

                    If (txtArr(intTabNo).Text.Length >= txtArr(intTabNo).MaxLength _
                       AndAlso intSel = 0) Then
                        intStart = intStart - 1
                    Else
                        txtBuff(0) = txtBuff(0).Insert(intStart, e.KeyChar)
                    End If

                Else
                    ' Only allow minus
                    If cmdSign.Enabled = False Then
                        e.Handled = True
                        Exit Sub
                    End If

                    If (txtArr(intTabNo).Text.Length >= txtArr(intTabNo).MaxLength _
                        AndAlso txtArr(intTabNo).Text.Substring(0, 1) <> "-" _
                        AndAlso intSel = 0) Then
                        intStart = intStart - 1
                    ElseIf (InStr(txtBuff(0), "-", CompareMethod.Text) <> 0) Then

                        txtBuff(0) = txtBuff(0).Substring(1)
                        intStart = Math.Max(-1, intStart - 2)
                    Else
                        txtBuff(0) = txtBuff(0).Insert(0, e.KeyChar)
                    End If
                End If

            Case "."c ' dot
                ' Only allow dot
                If cmdTen.Enabled = False Then
                    e.Handled = True
                    Exit Sub
                End If

                ' Same dot rule as the keypad: refused in a full box or when a dot exists and
                ' nothing was selected.
                If (txtArr(intTabNo).Text.Length >= txtArr(intTabNo).MaxLength _
                    AndAlso intSel = 0) Then
                    intStart = intStart - 1
                ElseIf (InStr(txtBuff(0), ".", CompareMethod.Text) <> 0 AndAlso intSel = 0) Then
                    intStart = intStart - 1
                Else
                    txtBuff(0) = txtBuff(0).Insert(intStart, e.KeyChar)
                End If

            Case ControlChars.Back
                ' BS
                If txtBuff(0) = "" OrElse intSel <> 0 Then
                    intStart = intStart - 1
                Else
                    If intStart = 0 Then
                        txtBuff(0) = txtBuff(0).Substring(1)
                    ElseIf intStart = TextLen Then
                        txtBuff(0) = txtBuff(0).Substring(0, TextLen - 1)
                    Else
                        txtBuff(0) = txtBuff(0).Substring(0, intStart - 1) & _
                                        txtBuff(0).Substring(intStart)
                    End If

                    intStart = Math.Max(-1, intStart - 2)

                End If


            ' These two characters add nothing, but the text is still rewritten below with any
            ' selection removed.
            Case "%"c, "'"c

                ' Escape 
            Case ChrW(27)

                ' Clearing Modified makes validation skip the box, so Escape closes through Cancel
                ' without a rejection message.
                txtArr(intTabNo).Modified = False
                cmdCancel.PerformClick()
                Exit Sub
            Case ControlChars.Cr

                ' Forces Modified so that Validating and Validated do not skip the entry as
                ' unchanged, and validates the box first, as a click on OK does.
                txtArr(intTabNo).Modified = True
                If Not Me.ValidateChildren() Then Exit Sub
                cmdOk.PerformClick()
                Exit Sub
            Case Else
                ' Any other character, letters included, is swallowed.
                e.Handled = True
                Exit Sub
        End Select

        txtArr(intTabNo).Text = txtBuff(0)
        ' The snapshot is refreshed right after, so the next key works on the new text and caret.
        txtArr(intTabNo).SelectionStart = intStart + 1

        ' 値の記録処理追加
        TextIchi()

        txtArr(intTabNo).Modified = True
        ' Handled stops the TextBox from inserting the typed character a second time.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Clears Graph_set_flag on every close, including closing the window directly.
    ''' </summary>
    Private Sub Subdisp_set_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Graph_set_flag = False
    End Sub
End Class
