' Builds the dialog text that shows the allowed setting range of command nCom, and also stores the
' same bounds in Var_declare.OCK.SHI (LowSet, HightSet, DigitSet, and for one rule HightSet_mul
' and LowSet_mul) as a side effect. The command's Com_Sbt word drives the whole function. Bit
' &H2000 selects an HH:MM time range built from Com_Max. Otherwise the low three bits pick the
' decimal format and the masked bits 3–7 pick a range rule. Rules take their bounds from
' Com_Min/Com_Max, from DataRD entries passed through MakeText, from OCK.UDS sensor settings, from
' the SETTYPE, SETTYPENew and OPUSE flags and OCK.PID, or they delegate to KeihouHaniChk, so
' anything that reads OCK.SHI afterwards sees the bounds of the last command passed here.
Partial Module Header
    'ダイアログVer　表示用変換データ
    Friend Function MakeHani(ByVal nCom As UShort) As String
        ' Decimal-place count taken from Com_Sbt; it indexes DecFmtS and is the power of ten used
        ' by rules &HD and &H1E.
        Dim Dec_fmt As Short 'MakeText用小数点編集パラメータ
        ' Lookup table that maps the five-bit field in bits 8–12 of Com_Sbt to the number used in
        ' a "btn" resource name.
        Dim sss() As Short 'コマンド識別子
        ' Index equals the number of decimal places, so only Dec_fmt values 0 to 3 can be used to
        ' index this array.
        Dim DecFmtS() As String = {"0", "0.0", "0.00", "0.000"}
        Dim STM1d As String
        Dim DecFmt As String '表示用小数点数パラメータ
        Dim StrHH, StrMM As String
        Dim src, src2 As Short
        Dim temp As Short
        Dim TP1t, TP2t As Single
        Dim i As Integer
        Dim SStm4, STM4t As Short
        Dim Benritu4 As Single
        Dim TPtemp1, TPtemp2, Tp3, Tp4 As Single
        Dim SStm3, STM3t As Short
        Dim Benritu As Single
        Dim STemp As Var_declare.Ecst
        Dim STemp2 As Var_declare.Ecst
        Dim STemp3 As Var_declare.Ecst
        Dim STemp4 As Var_declare.Ecst

        ' Holds 32 entries so that every value of the five-bit field (0–31) is a valid index;
        ' entry 0 is never read because src2 = 0 takes the numeric branch.
        sss = New Short(31) {0, 33, 81, 72, 75, 0, 0, 61, 45, 0, 0, 99, _
            127, 102, 0, 0, 58, 90, 101, 88, 91, 95, 97, 49, 100, 108, 94, 0, 82, 84, 118, 107}
        ' Stays Nothing for any rule number that has no Case below, so those commands return
        ' Nothing.
        STM1d = Nothing

        ' A clear &H2000 bit means a numeric range; a set bit falls through to the Else branch,
        ' which formats Com_Max as a time of day.
        If (Var_declare.Com_Sbt(nCom) And &H2000S) = 0 Then
            ' Code 2 defers to the unit's own decimal point setting and code 4 maps to two places;
            ' codes 5–7 match no Case and leave Dec_fmt at its default 0.
            Select Case (Var_declare.Com_Sbt(nCom) And &H7S)
                Case &H0S
                    Dec_fmt = 0
                Case &H1S
                    Dec_fmt = 1
                Case &H2S
                    ' OCK.UDS.Point is used directly as the DecFmtS index below, so its value must
                    ' lie in 0–3.
                    Dec_fmt = Var_declare.OCK.UDS.Point
                Case &H3S
                    Dec_fmt = 3
                Case &H4S
                    Dec_fmt = 2
            End Select

            ' DigitSet starts as the command's own decimal count; rules that need a fixed
            ' precision (7, 8, 9, &HA, &HE–&H13, &H14, &H15, &H1B, &H1D) overwrite it later.
            Var_declare.OCK.SHI.DigitSet = Dec_fmt
            ' For example, Dec_fmt 2 picks "0.00", so a bound of 12.5 is shown as "12.50".
            DecFmt = DecFmtS(Dec_fmt)
            ' The bits under mask &HF8 (bits 3–7), passed through RollRight with 3, give the rule
            ' number that the Select below matches against 0 to &H1E.
            src = RollRight(Var_declare.Com_Sbt(nCom) And &HF8S, &H3)             '桁数設定取得

            ' Rule numbers &H12, &H1C and any value without a Case leave STM1d as Nothing, and in
            ' that situation only DigitSet has been written to OCK.SHI.
            Select Case src
                Case &H0S
                    ' Rule 0 first stores the raw table limits; they stay raw when the label path
                    ' is taken and are replaced by MakeText values when src2 is 0.
                    Var_declare.OCK.SHI.LowSet = Var_declare.Com_Min(nCom)
                    Var_declare.OCK.SHI.HightSet = Var_declare.Com_Max(nCom)
                    '----------------------------------------
                    'ペーパから設定の確認して、NET
                    '----------------------------------------
                    src2 = RollRight(Var_declare.Com_Sbt(nCom) And &H1F00S, &H8S)
                    ' src2 comes from bits 8–12 (mask &H1F00). Zero means a numeric range built
                    ' from Com_Min/Com_Max; any other value shows a fixed caption from resources
                    ' instead of numbers.
                    Select Case src2
                        Case &H0S
                            ' Commands 39 and 51 still store the converted Com_Min as LowSet, but
                            ' their text shows the literal "0.5" and "1" ahead of the formatted
                            ' upper bound.
                            If nCom = 39 Or nCom = 51 Then
                                Var_declare.OCK.SHI.LowSet = MakeText(nCom, Var_declare.Com_Min(nCom), False)
                                Var_declare.OCK.SHI.HightSet = MakeText(nCom, Var_declare.Com_Max(nCom), False)

                                ' Only HightSet is formatted with DecFmt here; the two leading
                                ' values are fixed text joined by the msg062 and msg038 resource
                                ' strings.
                                STM1d = CStr("0.5") + My.Resources.Resources.msg062 + "1 " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                            Else
                                ' Both table limits pass through MakeText with the command number,
                                ' so the shown bounds are MakeText's result, not the raw
                                ' Com_Min/Com_Max.
                                Var_declare.OCK.SHI.LowSet = MakeText(nCom, Var_declare.Com_Min(nCom), False)
                                Var_declare.OCK.SHI.HightSet = MakeText(nCom, Var_declare.Com_Max(nCom), False)
                                ' For example, with bounds 0 and 99.9 and DecFmt "0.0", the text
                                ' is "0.0", a space, msg038, a space, then "99.9".
                                STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                            End If
                        Case Else
                            ' The default caption number comes from the table; for example, src2 =
                            ' 1 gives sss(1) = 33, while table entries that are 0 lead to the name
                            ' "btn000".
                            temp = sss(src2)
                            Select Case nCom
                                ' Command 33 uses the table value only while OCK.PID equals
                                ' _ATStat; any other PID state switches the caption to 115.
                                Case 33
                                    If (Not (Var_declare.OCK.PID = Var_declare.Ecst._ATStat)) Then
                                        temp = 115
                                    End If
                                ' These five commands ignore the table and use their own number,
                                ' so command 67 always reads "btn067".
                                Case 67
                                    temp = 67
                                Case 69
                                    temp = 69
                                Case 83
                                    temp = 83
                                Case 85
                                    temp = 85
                                Case 64
                                    temp = 64
                            End Select

                            ' The three-digit Format builds names such as "btn033" or "btn115";
                            ' GetString uses the current UI culture and returns Nothing when no
                            ' resource has that name.
                            Dim ResStr As System.Resources.ResourceManager = My.Resources.ResourceManager
                            STM1d = ResStr.GetString("btn" & Format(temp, "000"))
                            ResStr = Nothing
                    End Select
                    '----------------------------------------

                Case &H1S
                    ' Rule 1 hands both the numeric and string decimal formats to KeihouHaniChk
                    ' with 84, and its result becomes the text unchanged; OCK.SHI bounds are left
                    ' to that call.
                    STM1d = KeihouHaniChk(84, Dec_fmt, DecFmt)
                Case &H2S
                    '-----解凍後のxval
                    TP1t = MakeText(nCom, CShort(Var_declare.DataRD(72)), False)
                    TP2t = MakeText(nCom, CShort(Var_declare.DataRD(73)), False)

                    ' The two values are stored in ascending order whatever their order in DataRD;
                    ' for example, 80 and 20 give LowSet 20 and HightSet 80.
                    If TP2t < TP1t Then
                        Var_declare.OCK.SHI.HightSet = TP1t
                        Var_declare.OCK.SHI.LowSet = TP2t
                    Else
                        Var_declare.OCK.SHI.HightSet = TP2t
                        Var_declare.OCK.SHI.LowSet = TP1t
                    End If

                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)

                    ' Command 123 also fills the six axis labels of MainDisp from the top down in
                    ' five equal steps; for example, Low 0 and High 100 give 100, 80, 60, 40, 20,
                    ' 0.
                    If (nCom = 123) Then
                        For i = 0 To 5
                            ' The label for index i is HightSet minus i fifths of the span, so
                            ' index 0 is the upper bound and index 5 is exactly the lower bound.
                            MainDisp.ziku_lbl(i).Text = Format(Var_declare.OCK.SHI.HightSet - ((Var_declare.OCK.SHI.HightSet - Var_declare.OCK.SHI.LowSet) / 5 * i), DecFmt)

                        Next
                    End If

                Case &H3S
                    ' When SETTYPE bits 3–4 equal &H10, the lower bound is -5; otherwise it is 0.
                    ' The upper bound is MakeText of DataRD(39).
                    Var_declare.OCK.SHI.LowSet = IIf((Var_declare.SETTYPE And &H18S) = &H10S, -5.0F, 0.0F)
                    Var_declare.OCK.SHI.HightSet = MakeText(nCom, CShort(Var_declare.DataRD(39)), False)
                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                ' Rule 4 mirrors rule 3: the lower bound comes from DataRD(40), and the upper
                ' bound is 105 under the same SETTYPE test or 100 otherwise.
                Case &H4S
                    Var_declare.OCK.SHI.LowSet = MakeText(nCom, CShort(Var_declare.DataRD(40)), False)
                    Var_declare.OCK.SHI.HightSet = IIf((Var_declare.SETTYPE And &H18S) = &H10S, 105.0F, 100.0F)
                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                Case &H5S
                    ' Rules 5 and 6 repeat rules 3 and 4 for the other side, testing SETTYPE bits
                    ' 5–6 against &H40 and reading DataRD 51 and 52.
                    Var_declare.OCK.SHI.LowSet = IIf((Var_declare.SETTYPE And &H60S) = &H40S, -5.0F, 0.0F)
                    Var_declare.OCK.SHI.HightSet = MakeText(nCom, CShort(Var_declare.DataRD(51)), False)
                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                Case &H6S
                    Var_declare.OCK.SHI.LowSet = MakeText(nCom, CShort(Var_declare.DataRD(52)), False)
                    Var_declare.OCK.SHI.HightSet = IIf((Var_declare.SETTYPE And &H60S) = &H40S, 105.0F, 100.0F)
                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                Case &H7S
                    ' OPUSE bit &H100 selects the layout that may show both a negative range (the
                    ' _mul pair) and a positive range; without it, only one span is shown.
                    If ((Var_declare.OPUSE And &H100S) = &H100S) Then
                        'ダンパ動作タイムダイヤル有りの場合
                        STemp = Var_declare.OCK.PID '20110613 BUGNO-DM-0003 add start
                        ' OCK.PID is copied once and compared against Ecst values, so the branch
                        ' chosen depends on the PID state at call time.
                        Select Case STemp
                            Case Var_declare.Ecst._OK  '== "OK" Then
                                ' Positive side: with SETTYPE bits 3–4 equal to &H10, the bounds
                                ' come from DataRD 39/40 through MakeText under commands 40 and
                                ' 41; otherwise they are fixed at 0 and 100.
                                If (Var_declare.SETTYPE And &H18S) = &H10S Then
                                    '設定範囲の上限値を決定(単位degC)
                                    Var_declare.OCK.SHI.HightSet = MakeText(40, CShort(Var_declare.DataRD(39)), False)
                                    '設定範囲の下限値を決定(単位degC)
                                    Var_declare.OCK.SHI.LowSet = MakeText(41, CShort(Var_declare.DataRD(40)), False)
                                Else
                                    '設定範囲の上限値を決定(単位degC)
                                    Var_declare.OCK.SHI.HightSet = "100.0"
                                    '設定範囲の下限値を決定(単位degC)
                                    Var_declare.OCK.SHI.LowSet = "0.0" '下限  
                                End If
                                '+side正負の確認
                                If (Var_declare.SETTYPE And &H60S) = &H40S Then
                                    '設定範囲の上限値を決定(単位degC) not use
                                    Var_declare.OCK.SHI.HightSet_mul = MakeText(52, CShort(-Var_declare.DataRD(51)), False)
                                    '設定範囲の下限値を決定(単位degC) not use
                                    Var_declare.OCK.SHI.LowSet_mul = MakeText(53, CShort(-Var_declare.DataRD(52)), False)
                                Else
                                    '設定範囲の上限値を決定(単位degC)
                                    Var_declare.OCK.SHI.HightSet_mul = "-100.0"
                                    '設定範囲の下限値を決定(単位degC)
                                    Var_declare.OCK.SHI.LowSet_mul = "0.0" '下限  
                                End If

                                ' The branches order the four bounds from HightSet_mul upward.
                                ' When LowSet equals LowSet_mul, only three values appear; for
                                ' example, the defaults -100, 0 and 100 give "-100.0", msg062,
                                ' "0.0", msg062, "100.0".
                                If Var_declare.OCK.SHI.LowSet = Var_declare.OCK.SHI.LowSet_mul Then
                                    STM1d = Format(Var_declare.OCK.SHI.HightSet_mul, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.LowSet, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.0")
                                ElseIf Var_declare.OCK.SHI.LowSet >= Var_declare.OCK.SHI.LowSet_mul Then
                                    STM1d = Format(Var_declare.OCK.SHI.HightSet_mul, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.LowSet_mul, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.LowSet, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.0")
                                ElseIf Var_declare.OCK.SHI.LowSet < Var_declare.OCK.SHI.LowSet_mul AndAlso Var_declare.OCK.SHI.LowSet >= Var_declare.OCK.SHI.HightSet_mul Then
                                    STM1d = Format(Var_declare.OCK.SHI.HightSet_mul, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.LowSet, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.LowSet_mul, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.0")
                                Else
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.HightSet_mul, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.LowSet_mul, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.0")
                                End If
                            Case Else
                                ' When DataRD(49) is zero and PID is not OK, the positive bounds
                                ' always come from DataRD 39/40, and the negative pair is built
                                ' from DataRD 51/52 or from the -100 and 0 defaults.
                                If CDbl(Var_declare.DataRD(49)) = 0 Then
                                    '設定範囲の上限値を決定(単位degC)
                                    Var_declare.OCK.SHI.HightSet = MakeText(40, CShort(Var_declare.DataRD(39)), False)
                                    '設定範囲の下限値を決定(単位degC)
                                    Var_declare.OCK.SHI.LowSet = MakeText(41, CShort(Var_declare.DataRD(40)), False)
                                    '+side正負の確認
                                    If (Var_declare.SETTYPE And &H60S) = &H40S Then
                                        '設定範囲の上限値を決定(単位degC) not use
                                        Var_declare.OCK.SHI.HightSet_mul = MakeText(52, CShort(-Var_declare.DataRD(51)), False)
                                        '設定範囲の下限値を決定(単位degC) not use
                                        Var_declare.OCK.SHI.LowSet_mul = MakeText(53, CShort(-Var_declare.DataRD(52)), False)
                                    Else
                                        '設定範囲の上限値を決定(単位degC)
                                        Var_declare.OCK.SHI.HightSet_mul = "-100.0"
                                        '設定範囲の下限値を決定(単位degC)
                                        Var_declare.OCK.SHI.LowSet_mul = "0.0" '下限  
                                    End If

                                    ' The same ordering as the OK branch is used, but the final
                                    ' value is joined with msg038; if LowSet is below
                                    ' HightSet_mul, only the positive span is shown.
                                    If Var_declare.OCK.SHI.LowSet >= Var_declare.OCK.SHI.LowSet_mul Then
                                        STM1d = Format(Var_declare.OCK.SHI.HightSet_mul, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.LowSet_mul, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.LowSet, "0.0") + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.0")
                                    ElseIf Var_declare.OCK.SHI.LowSet < Var_declare.OCK.SHI.LowSet_mul AndAlso Var_declare.OCK.SHI.LowSet >= Var_declare.OCK.SHI.HightSet_mul Then
                                        STM1d = Format(Var_declare.OCK.SHI.HightSet_mul, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.LowSet, "0.0") + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.0")
                                    Else
                                        STM1d = Format(Var_declare.OCK.SHI.LowSet, "0.0") + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.0")
                                    End If
                                Else
                                    '----- ダンパー動作量上限＞ ダンパー動作限界上限
                                    If (Val(Var_declare.DataRD(39)) > -Val(Var_declare.DataRD(52))) Then
                                        '設定範囲の上限値を決定(単位degC)
                                        Var_declare.OCK.SHI.HightSet = MakeText(40, CShort(Var_declare.DataRD(39)), False)
                                    Else
                                        '設定範囲の上限値を決定(単位degC)
                                        Var_declare.OCK.SHI.HightSet = -CType(MakeText(53, CShort(Var_declare.DataRD(52)), False), Single)
                                    End If
                                    '-----
                                    '-----ダンパー動作量下限＞ダンパー動作限界下限
                                    If (Val(Var_declare.DataRD(40)) > -Val(Var_declare.DataRD(51))) Then
                                        '設定範囲の下限値を決定(単位degC)
                                        Var_declare.OCK.SHI.LowSet = -CType(MakeText(52, CShort(Var_declare.DataRD(51)), False), Single)
                                    Else
                                        '設定範囲の下限値を決定(単位degC)
                                        Var_declare.OCK.SHI.LowSet = -CType(MakeText(53, CShort(Var_declare.DataRD(52)), False), Single)
                                    End If
                                    ' With DataRD(49) nonzero, each bound is chosen by comparing
                                    ' raw entries through Val: the upper bound is DataRD(39) or
                                    ' the negated DataRD(52) form, and the lower bound is the
                                    ' negated DataRD(51) or DataRD(52) form. Only a single
                                    ' low-to-high span is shown.
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, "0.0") + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.0")
                                End If
                        End Select
                    Else
                        ' Without OPUSE bit &H100, only one span is shown; PID OK uses msg062
                        ' between the bounds and other states use msg038.
                        STemp2 = Var_declare.OCK.PID '20110613 BUGNO-DM-0003 add start
                        Select Case STemp2
                            Case Var_declare.Ecst._OK
                                ' Under PID OK, the SETTYPE test again decides between the DataRD
                                ' 39/40 bounds and the fixed range from 0 to 100.
                                If (Var_declare.SETTYPE And &H18S) = &H10S Then
                                    '設定範囲の上限値を決定(単位degC)
                                    Var_declare.OCK.SHI.HightSet = MakeText(40, CShort(Var_declare.DataRD(39)), False)
                                    '設定範囲の下限値を決定(単位degC)
                                    Var_declare.OCK.SHI.LowSet = MakeText(41, CShort(Var_declare.DataRD(40)), False)
                                    ' Precision is forced to one decimal to match the "0.0" format
                                    ' used in this text.
                                    Var_declare.OCK.SHI.DigitSet = 1
                                    DecFmt = DecFmtS(1)
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.0")
                                Else
                                    '設定範囲の上限値を決定(単位degC)
                                    Var_declare.OCK.SHI.HightSet = "100.0"
                                    '設定範囲の下限値を決定(単位degC)
                                    Var_declare.OCK.SHI.LowSet = "0.0" '下限  
                                    Var_declare.OCK.SHI.DigitSet = 1
                                    DecFmt = DecFmtS(1)
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.0")
                                End If
                            ' For any PID state other than OK, the bounds always come from DataRD
                            ' 39/40 through MakeText under commands 40 and 41.
                            Case Else
                                '設定範囲の上限値を決定(単位degC)
                                Var_declare.OCK.SHI.HightSet = MakeText(40, CShort(Var_declare.DataRD(39)), False)
                                '設定範囲の下限値を決定(単位degC)
                                Var_declare.OCK.SHI.LowSet = MakeText(41, CShort(Var_declare.DataRD(40)), False)
                                Var_declare.OCK.SHI.DigitSet = 1
                                DecFmt = DecFmtS(1)
                                STM1d = Format(Var_declare.OCK.SHI.LowSet, "0.0") + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.0")
                        End Select
                    End If

                    ' Every path through rule 7 leaves DigitSet at 1, whichever branch ran.
                    Var_declare.OCK.SHI.DigitSet = 1
                    DecFmt = DecFmtS(1)
                Case &H8S
                    ' OPUSE bit &H40 widens the range from 0–20 to 0–100; both cases use one
                    ' decimal.
                    If ((Var_declare.OPUSE And &H40S) <> 0) Then
                        Var_declare.OCK.SHI.HightSet = 100
                        Var_declare.OCK.SHI.LowSet = 0
                    Else
                        Var_declare.OCK.SHI.HightSet = 20
                        Var_declare.OCK.SHI.LowSet = 0
                    End If

                    ' For example, without the &H40 bit the text is "0.0", msg038, "20.0".
                    Var_declare.OCK.SHI.DigitSet = 1
                    STM1d = Format(Var_declare.OCK.SHI.LowSet, "0.0") + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.0")
                Case &H9S
                    ' The sensor code sets the upper bound (50 or 100) and DigitSet (0 or 1);
                    ' codes that are not listed keep the HightSet and DigitSet that were already
                    ' in OCK.SHI.
                    Select Case Var_declare.OCK.UDS.sensor
                        Case 0, 2 To 6, 8 To 10, 13 To 14
                            Var_declare.OCK.SHI.HightSet = 50
                            Var_declare.OCK.SHI.DigitSet = 0
                        Case 1, 7, 11 To 12
                            Var_declare.OCK.SHI.HightSet = 50
                            Var_declare.OCK.SHI.DigitSet = 1
                        Case 15, 17 To 21, 23 To 25, 28 To 29
                            Var_declare.OCK.SHI.HightSet = 100
                            Var_declare.OCK.SHI.DigitSet = 0
                        Case 16, 22, 26 To 27
                            Var_declare.OCK.SHI.HightSet = 100
                            Var_declare.OCK.SHI.DigitSet = 1
                    End Select
                    Var_declare.OCK.SHI.LowSet = 0
                    ' The text uses DecFmt, which comes from Com_Sbt, not the DigitSet chosen from
                    ' the sensor.
                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                Case &HAS
                    ' Sensor codes above 29 get a fixed range from 0 to 1000 with one decimal;
                    ' lower codes use the unit's InputSpan with the command's own format.
                    If Var_declare.OCK.UDS.sensor > 29 Then
                        Var_declare.OCK.SHI.HightSet = 1000
                        Var_declare.OCK.SHI.DigitSet = 1
                        DecFmt = DecFmtS(1)
                    Else
                        Var_declare.OCK.SHI.HightSet = Var_declare.OCK.UDS.InputSpan
                    End If
                    Var_declare.OCK.SHI.LowSet = 0
                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                Case &HBS
                    Select Case Var_declare.OCK.UDS.sensor
                        ' For sensor codes 30–35, both bounds come from the rated values; other
                        ' codes take only the lower bound from RatedLow and derive the upper one
                        ' from DataRD(72).
                        Case 30 To 35 '水温・水色・ORP
                            Var_declare.OCK.SHI.HightSet = Var_declare.OCK.UDS.RatedHeight
                            Var_declare.OCK.SHI.LowSet = Var_declare.OCK.UDS.RatedLow
                        Case Else
                            Var_declare.OCK.SHI.LowSet = Var_declare.OCK.UDS.RatedLow
                            Var_declare.OCK.SHI.HightSet = MakeText(nCom, CShort(Var_declare.DataRD(72)), False)
                    End Select
                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                Case &HCS
                    ' Rule &HC is the counterpart of &HB: outside codes 30–35, the upper bound
                    ' stays rated and the lower bound comes from DataRD(73).
                    Select Case Var_declare.OCK.UDS.sensor
                        Case 30 To 35 '水温・水色・ORP
                            Var_declare.OCK.SHI.HightSet = Var_declare.OCK.UDS.RatedHeight
                            Var_declare.OCK.SHI.LowSet = Var_declare.OCK.UDS.RatedLow
                        Case Else
                            Var_declare.OCK.SHI.HightSet = Var_declare.OCK.UDS.RatedHeight
                            Var_declare.OCK.SHI.LowSet = MakeText(nCom, CShort(Var_declare.DataRD(73)), False)
                    End Select
                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                Case &HDS
                    ' The two DataRD entries are taken as raw integers here, not through MakeText.
                    SStm4 = CShort(Var_declare.DataRD(72))
                    STM4t = CShort(Var_declare.DataRD(73))
                    If (Var_declare.OCK.UDS.sensor > 29) Then
                        ' For codes above 29, the upper bound is 20% of the raw span, truncated,
                        ' then scaled by the decimal count; for example, 1000 and 0 with Dec_fmt 1
                        ' give 200, then 20.0.
                        Benritu4 = Math.Abs(CShort(SStm4 - STM4t)) * 20 / 100
                        Var_declare.OCK.SHI.HightSet = Fix(Benritu4) / (10 ^ Dec_fmt)
                    Else
                        ' For lower codes, the bound is 20% of InputSpan, truncated, with no
                        ' decimal scaling; for example, InputSpan 1000 gives 200.
                        Benritu4 = Var_declare.OCK.UDS.InputSpan * 20 / 100
                        Var_declare.OCK.SHI.HightSet = Fix(Benritu4)
                    End If

                    Var_declare.OCK.SHI.LowSet = 0
                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                Case &HES
                    Select Case Var_declare.OCK.UDS.sensor
                        Case 30 To 35 '水温・水色・ORP
                            ' For codes 30–35, the symmetric limit is always 10000 raw units
                            ' shifted by the decimal count: ±10000, ±1000, ±100 or ±10. DigitSet
                            ' follows the same count.
                            Select Case (Dec_fmt)
                                Case 0
                                    Var_declare.OCK.SHI.HightSet = 10000
                                    Var_declare.OCK.SHI.LowSet = -10000
                                    Var_declare.OCK.SHI.DigitSet = 0
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                                Case 1
                                    Var_declare.OCK.SHI.HightSet = 1000
                                    Var_declare.OCK.SHI.LowSet = -1000
                                    Var_declare.OCK.SHI.DigitSet = 1
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                                Case 2
                                    Var_declare.OCK.SHI.HightSet = 100
                                    Var_declare.OCK.SHI.LowSet = -100
                                    Var_declare.OCK.SHI.DigitSet = 2
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                                Case Else
                                    Var_declare.OCK.SHI.HightSet = 10
                                    Var_declare.OCK.SHI.LowSet = -10
                                    Var_declare.OCK.SHI.DigitSet = 3
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                            End Select
                        Case Else
                            ' Every other sensor gets ±1000 with one decimal, formatted with a
                            ' fixed "0.0" whatever DecFmt holds.
                            Var_declare.OCK.SHI.HightSet = 1000
                            Var_declare.OCK.SHI.LowSet = -1000
                            Var_declare.OCK.SHI.DigitSet = 1
                            STM1d = Format(Var_declare.OCK.SHI.LowSet, "0.0") + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.0")
                    End Select
                Case &HFS
                    Select Case Var_declare.OCK.UDS.sensor
                        Case 30 To 35 '水温・水色・ORP
                            ' The minimum is one unit of the last shown digit and the maximum is
                            ' 10000 units; for example, Dec_fmt 2 gives 0.01 to 100.
                            Select Case (Dec_fmt)
                                Case 0
                                    Var_declare.OCK.SHI.HightSet = 10000
                                    Var_declare.OCK.SHI.LowSet = 1
                                    Var_declare.OCK.SHI.DigitSet = 0
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                                Case 1
                                    Var_declare.OCK.SHI.HightSet = 1000
                                    Var_declare.OCK.SHI.LowSet = 0.1
                                    Var_declare.OCK.SHI.DigitSet = 1
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                                Case 2
                                    Var_declare.OCK.SHI.HightSet = 100
                                    Var_declare.OCK.SHI.LowSet = 0.01
                                    Var_declare.OCK.SHI.DigitSet = 2
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                                Case Else
                                    Var_declare.OCK.SHI.HightSet = 10
                                    Var_declare.OCK.SHI.LowSet = 0.001
                                    Var_declare.OCK.SHI.DigitSet = 3
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                            End Select
                        Case Else
                            Var_declare.OCK.SHI.HightSet = 1000
                            Var_declare.OCK.SHI.LowSet = 0.1
                            Var_declare.OCK.SHI.DigitSet = 1
                            STM1d = Format(Var_declare.OCK.SHI.LowSet, "0.0") + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.0")
                    End Select
                Case &H10S
                    Select Case Var_declare.OCK.UDS.sensor
                        Case 30 To 35 '水温・水色・ORP
                            ' Rule &H10 is like &HE but spans 2000 raw units: Dec_fmt 1 gives -200
                            ' to 200.
                            Select Case (Dec_fmt)
                                Case 0
                                    Var_declare.OCK.SHI.HightSet = 2000
                                    Var_declare.OCK.SHI.LowSet = -2000
                                    Var_declare.OCK.SHI.DigitSet = 0
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                                Case 1
                                    Var_declare.OCK.SHI.HightSet = 200
                                    Var_declare.OCK.SHI.LowSet = -200
                                    Var_declare.OCK.SHI.DigitSet = 1
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                                Case 2
                                    Var_declare.OCK.SHI.HightSet = 20
                                    Var_declare.OCK.SHI.LowSet = -20
                                    Var_declare.OCK.SHI.DigitSet = 2
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                                Case Else
                                    Var_declare.OCK.SHI.HightSet = 2
                                    Var_declare.OCK.SHI.LowSet = -2
                                    Var_declare.OCK.SHI.DigitSet = 3
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                            End Select
                        Case Else
                            Var_declare.OCK.SHI.HightSet = 200
                            Var_declare.OCK.SHI.LowSet = -200
                            Var_declare.OCK.SHI.DigitSet = 1
                            STM1d = Format(Var_declare.OCK.SHI.LowSet, "0.0") + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.0")
                    End Select
                Case &H11S
                    Select Case Var_declare.OCK.UDS.sensor
                        Case 30 To 35 '水温・水色・ORP
                            ' For codes 30–35, the lower bound is 0 and the upper bound is 10000
                            ' raw units scaled by Dec_fmt; for example, Dec_fmt 3 gives 10.
                            Var_declare.OCK.SHI.LowSet = 0
                            Select Case (Dec_fmt)
                                Case 0
                                    Var_declare.OCK.SHI.HightSet = 10000
                                    Var_declare.OCK.SHI.DigitSet = 0
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                                Case 1
                                    Var_declare.OCK.SHI.HightSet = 1000
                                    Var_declare.OCK.SHI.DigitSet = 1
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                                Case 2
                                    Var_declare.OCK.SHI.HightSet = 100
                                    Var_declare.OCK.SHI.DigitSet = 2
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                                Case Else
                                    Var_declare.OCK.SHI.HightSet = 10
                                    Var_declare.OCK.SHI.DigitSet = 3
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                            End Select
                        ' These sensor codes (the same set that rule 9 gives one decimal) get 0 to
                        ' 1000 with DigitSet 1; the text still uses DecFmt.
                        Case 1, 7, 11 To 12, 16, 22, 26 To 27 'ﾌｯ素多項式
                            Var_declare.OCK.SHI.HightSet = 1000
                            Var_declare.OCK.SHI.LowSet = 0
                            Var_declare.OCK.SHI.DigitSet = 1
                            STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                        Case Else
                            Var_declare.OCK.SHI.HightSet = 10000
                            Var_declare.OCK.SHI.LowSet = 0
                            Var_declare.OCK.SHI.DigitSet = 0
                            STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                    End Select
                Case &H13S
                    Select Case Var_declare.OCK.UDS.sensor
                        Case 30 To 35 '水温・水色・ORP
                            Var_declare.OCK.SHI.LowSet = 0
                            ' For codes 30–35, the upper bound is 1500 raw units scaled by
                            ' Dec_fmt, such as 1.5 for three decimals; every other code gets 0 to
                            ' 150 and keeps the DigitSet written earlier.
                            Select Case (Dec_fmt)
                                Case 0
                                    Var_declare.OCK.SHI.HightSet = 1500
                                    Var_declare.OCK.SHI.DigitSet = 0
                                Case 1
                                    Var_declare.OCK.SHI.HightSet = 150
                                    Var_declare.OCK.SHI.DigitSet = 1
                                Case 2
                                    Var_declare.OCK.SHI.HightSet = 15
                                    Var_declare.OCK.SHI.DigitSet = 2
                                Case Else
                                    Var_declare.OCK.SHI.HightSet = 1.5
                                    Var_declare.OCK.SHI.DigitSet = 3
                            End Select
                        Case 1, 7, 11 To 12, 16, 22, 26 To 27
                            Var_declare.OCK.SHI.HightSet = 150
                            Var_declare.OCK.SHI.LowSet = 0
                        Case Else
                            Var_declare.OCK.SHI.HightSet = 150
                            Var_declare.OCK.SHI.LowSet = 0
                    End Select
                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                Case &H14S
                    ' DataRD(90) selects the mode: 2 gives a fixed upper bound of 105 with one
                    ' decimal, and 3 derives the upper bound from the span of DataRD 72/73.
                    If CDbl(Var_declare.DataRD(90)) = 2.0 Then
                        Var_declare.OCK.SHI.HightSet = 105
                        Var_declare.OCK.SHI.LowSet = MakeText(nCom, CShort(Var_declare.DataRD(92)), False)
                        Var_declare.OCK.SHI.DigitSet = 1
                        DecFmt = DecFmtS(1)
                    ElseIf CDbl(Var_declare.DataRD(90)) = 3.0 Then
                        ' Both ends are converted with MakeText under commands 73 and 74, and
                        ' their absolute difference becomes the upper bound; for example, 20 and
                        ' 80 give 60.
                        TPtemp1 = MakeText(73, CShort(Var_declare.DataRD(72)), False)
                        TPtemp2 = MakeText(74, CShort(Var_declare.DataRD(73)), False)
                        Var_declare.OCK.SHI.LowSet = MakeText(nCom, CShort(Var_declare.DataRD(92)), False)
                        If TPtemp2 < TPtemp1 Then
                            Var_declare.OCK.SHI.HightSet = CType(TPtemp1 - TPtemp2, Single)
                        Else
                            Var_declare.OCK.SHI.HightSet = CType(TPtemp2 - TPtemp1, Single)
                        End If
                    Else
                        ' In any other mode, the upper bound is always RatedHeight; codes above 29
                        ' also take RatedLow, and lower codes take the lower bound from
                        ' DataRD(92).
                        If 29 < Var_declare.OCK.UDS.sensor Then
                            Var_declare.OCK.SHI.HightSet = Var_declare.OCK.UDS.RatedHeight
                            Var_declare.OCK.SHI.LowSet = Var_declare.OCK.UDS.RatedLow
                        Else
                            Var_declare.OCK.SHI.HightSet = Var_declare.OCK.UDS.RatedHeight
                            Var_declare.OCK.SHI.LowSet = MakeText(nCom, CShort(Var_declare.DataRD(92)), False)
                        End If
                    End If
                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                Case &H15S
                    ' Rule &H15 mirrors &H14 for the lower side: mode 2 fixes the lower bound at
                    ' -5, and the upper bound comes from DataRD(91).
                    If (CDbl(Var_declare.DataRD(90)) = 2) Then
                        Var_declare.OCK.SHI.HightSet = MakeText(nCom, CShort(Var_declare.DataRD(91)), False)
                        Var_declare.OCK.SHI.LowSet = -5
                        Var_declare.OCK.SHI.DigitSet = 1
                        DecFmt = DecFmtS(1)
                    ElseIf (CDbl(Var_declare.DataRD(90)) = 3) Then
                        Tp3 = MakeText(73, CShort(Var_declare.DataRD(72)), False)
                        Tp4 = MakeText(74, CShort(Var_declare.DataRD(73)), False)
                        Var_declare.OCK.SHI.HightSet = MakeText(nCom, CShort(Var_declare.DataRD(91)), False)
                        ' In mode 3, the lower bound is the negated absolute span of DataRD 72/73;
                        ' for example, 20 and 80 give -60.
                        If (Tp4 < Tp3) Then
                            Var_declare.OCK.SHI.LowSet = -CType(Tp3 - Tp4, Single)
                        Else
                            Var_declare.OCK.SHI.LowSet = -CType(Tp4 - Tp3, Single)
                        End If
                    Else
                        If (29 < Var_declare.OCK.UDS.sensor) Then
                            Var_declare.OCK.SHI.HightSet = Var_declare.OCK.UDS.RatedHeight
                            Var_declare.OCK.SHI.LowSet = Var_declare.OCK.UDS.RatedLow
                        Else
                            Var_declare.OCK.SHI.HightSet = MakeText(nCom, CShort(Var_declare.DataRD(91)), False)
                            Var_declare.OCK.SHI.LowSet = Var_declare.OCK.UDS.RatedLow
                        End If
                    End If
                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                Case &H16S
                    ' Rule &H16 delegates to KeihouHaniChk in the same way as rule 1, but with 84
                    ' replaced by 85.
                    STM1d = KeihouHaniChk(85, Dec_fmt, DecFmt)
                Case &H17S
                    STemp3 = Var_declare.OCK.PID '20110613 BUGNO-DM-0003 add start
                    Select Case STemp3
                        Case Var_declare.Ecst._OK
                            ' The division is a floating one, so the test holds only when
                            ' SETTYPENew bits 3–4 are exactly &H10 (&H10 / 8 = 2). In that case,
                            ' DataRD 39/40 are stored without MakeText.
                            If (Var_declare.SETTYPENew And &H18S) / &H8S = &H2S Then
                                '設定範囲の上限値を決定(単位degC)
                                Var_declare.OCK.SHI.HightSet = Var_declare.DataRD(39)
                                '設定範囲の下限値を決定(単位degC)
                                Var_declare.OCK.SHI.LowSet = Var_declare.DataRD(40)
                                STM1d = Format(Var_declare.OCK.SHI.LowSet, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.0")
                            Else
                                '設定範囲の上限値を決定(単位%)
                                Var_declare.OCK.SHI.HightSet = "100.0"
                                '設定範囲の下限値を決定(単位%)
                                Var_declare.OCK.SHI.LowSet = "0.0"
                                STM1d = Format(Var_declare.OCK.SHI.LowSet, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.0")
                            End If
                        ' For any PID state other than OK, the raw DataRD 39/40 values are used
                        ' with the command's DecFmt and joined with msg038.
                        Case Else
                            '設定範囲の上限値を決定(単位%)
                            Var_declare.OCK.SHI.HightSet = Var_declare.DataRD(39)
                            '設定範囲の下限値を決定(単位%)
                            Var_declare.OCK.SHI.LowSet = Var_declare.DataRD(40)
                            STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                    End Select
                Case &H18S
                    STemp4 = Var_declare.OCK.PID '20110613 BUGNO-DM-0003 add start
                    Select Case STemp4
                        Case Var_declare.Ecst._OK
                            ' Rule &H18 repeats &H17 for SETTYPENew bits 5–6 (&H40 / &H20 = 2) and
                            ' DataRD 51/52.
                            If (Var_declare.SETTYPENew And &H60S) / &H20S = &H2S Then
                                '設定範囲の上限値を決定(単位%)
                                Var_declare.OCK.SHI.HightSet = Var_declare.DataRD(51)
                                '設定範囲の下限値を決定(単位%)
                                Var_declare.OCK.SHI.LowSet = Var_declare.DataRD(52)
                                STM1d = Format(Var_declare.OCK.SHI.LowSet, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.0")
                            Else
                                '設定範囲の上限値を決定(単位%)
                                Var_declare.OCK.SHI.HightSet = "100.0"
                                '設定範囲の下限値を決定(単位%)
                                Var_declare.OCK.SHI.LowSet = "0.0"
                                STM1d = Format(Var_declare.OCK.SHI.LowSet, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.0")
                            End If
                        Case Else
                            ' When PID is not OK, a nonzero DataRD(49) uses DataRD 51/52 directly;
                            ' a zero value falls back to the same choice as the OK branch.
                            If (CDbl(Var_declare.DataRD(49)) <> 0) Then
                                '設定範囲の上限値を決定(単位%)
                                Var_declare.OCK.SHI.HightSet = Var_declare.DataRD(51)
                                '設定範囲の下限値を決定(単位%)
                                Var_declare.OCK.SHI.LowSet = Var_declare.DataRD(52)
                                STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                            Else
                                If (Var_declare.SETTYPENew And &H60S) / &H20S = &H2S Then
                                    '設定範囲の上限値を決定(単位%)
                                    Var_declare.OCK.SHI.HightSet = Var_declare.DataRD(51)
                                    '設定範囲の下限値を決定(単位%)
                                    Var_declare.OCK.SHI.LowSet = Var_declare.DataRD(52)
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.0")
                                Else
                                    '設定範囲の上限値を決定(単位%)
                                    Var_declare.OCK.SHI.HightSet = "100.0"
                                    '設定範囲の下限値を決定(単位%)
                                    Var_declare.OCK.SHI.LowSet = "0.0"
                                    STM1d = Format(Var_declare.OCK.SHI.LowSet, "0.0") + " " + My.Resources.Resources.msg062 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.0")
                                End If
                            End If
                    End Select
                Case &H19S
                    Var_declare.OCK.SHI.HightSet = Var_declare.OCK.UDS.RatedHeight
                    ' Rule &H19 keeps RatedHeight as the upper bound and takes the lower bound
                    ' from DataRD(79) through MakeText.
                    Var_declare.OCK.SHI.LowSet = MakeText(nCom, CShort(Var_declare.DataRD(79)), False)
                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                Case &H1AS
                    ' Rule &H1A is the reverse: the upper bound comes from DataRD(78) and the
                    ' lower bound is RatedLow.
                    Var_declare.OCK.SHI.HightSet = MakeText(nCom, CShort(Var_declare.DataRD(78)), False)
                    Var_declare.OCK.SHI.LowSet = Var_declare.OCK.UDS.RatedLow
                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                Case &H1BS
                    If (29 < Var_declare.OCK.UDS.sensor) Then
                        ' For codes above 29, the bound is DataRD(33) divided by 10 and used as ±
                        ' that value, then clamped to ±100; for example, 1500 gives 150.00, which
                        ' is cut to 100 and -100.
                        Var_declare.OCK.SHI.HightSet = Format(CSng(Var_declare.DataRD(33)) / 10 ^ 1, "0.00")
                        Var_declare.OCK.SHI.LowSet = Format(CSng(-Var_declare.DataRD(33)) / 10 ^ 1, "0.00")
                        Var_declare.OCK.SHI.DigitSet = 2
                        If (Var_declare.OCK.SHI.HightSet > 100) Then
                            Var_declare.OCK.SHI.HightSet = 100
                        End If
                        If (Var_declare.OCK.SHI.LowSet < -100) Then
                            Var_declare.OCK.SHI.LowSet = -100
                        End If
                        STM1d = Format(Var_declare.OCK.SHI.LowSet, "0.00") + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, "0.00")
                    Else
                        ' For lower codes, both ends come from MakeText of DataRD(33) and its
                        ' negation, and DigitSet goes back to the command's own decimal count.
                        Var_declare.OCK.SHI.HightSet = MakeText(nCom, CShort(Var_declare.DataRD(33)), False)
                        Var_declare.OCK.SHI.LowSet = MakeText(nCom, CShort(-Var_declare.DataRD(33)), False)
                        Var_declare.OCK.SHI.DigitSet = Dec_fmt
                        STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                    End If
                Case &H1DS
                    ' Rule &H1D matches rule &HA: codes above 29 get 0 to 1000 with one decimal,
                    ' and lower codes get 0 to InputSpan.
                    If (29 < Var_declare.OCK.UDS.sensor) Then
                        Var_declare.OCK.SHI.HightSet = 1000
                        Var_declare.OCK.SHI.DigitSet = 1
                        DecFmt = DecFmtS(1)
                    Else
                        Var_declare.OCK.SHI.HightSet = Var_declare.OCK.UDS.InputSpan
                    End If
                    Var_declare.OCK.SHI.LowSet = 0
                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)
                Case &H1ES
                    SStm3 = CShort(Var_declare.DataRD(72))
                    STM3t = CShort(Var_declare.DataRD(73))

                    If (29 < Var_declare.OCK.UDS.sensor) Then
                        ' Rule &H1E is the symmetric form of &HD: for codes above 29, ±20% of the
                        ' raw span; for example, 500 and 0 with Dec_fmt 0 give -100 to 100.
                        Benritu = Math.Abs(CShort(SStm3 - STM3t)) * 20 / 100
                        Var_declare.OCK.SHI.HightSet = Fix(Benritu) / (10 ^ Dec_fmt)
                        Var_declare.OCK.SHI.LowSet = -Fix(Benritu) / (10 ^ Dec_fmt)
                    Else
                        ' For lower codes, the limit is 20% of InputSpan, truncated, and used as ±
                        ' without decimal scaling.
                        Benritu = Var_declare.OCK.UDS.InputSpan * 20 / 100
                        Var_declare.OCK.SHI.HightSet = Fix(Benritu)
                        Var_declare.OCK.SHI.LowSet = -Fix(Benritu)
                    End If

                    STM1d = Format(Var_declare.OCK.SHI.LowSet, DecFmt) + " " + My.Resources.Resources.msg038 + " " + Format(Var_declare.OCK.SHI.HightSet, DecFmt)

            End Select
        Else
            ' These commands (every third number from 7 to 31) get a leading "----" choice joined
            ' with msg062 before the 00:00 start of the range.
            If nCom = 7 Or nCom = 10 Or nCom = 13 Or nCom = 16 Or nCom = 19 Or nCom = 22 Or nCom = 25 Or nCom = 28 Or nCom = 31 Then
                ' Com_Max is in minutes and is split by integer division; for example, 90 gives
                ' "01:30", and 6000 or more gives three-digit hours.
                StrHH = Format(Var_declare.Com_Max(nCom) \ 60, "00")
                StrMM = Format(Var_declare.Com_Max(nCom) Mod 60, "00")
                STM1d = "----" + My.Resources.Resources.msg062 + "00:00 " + My.Resources.Resources.msg038 + " " + StrHH + ":" + StrMM
            Else
                ' All other time commands show only the range from 00:00 up to the Com_Max time,
                ' joined by msg038.
                StrHH = Format(Var_declare.Com_Max(nCom) \ 60, "00")
                StrMM = Format(Var_declare.Com_Max(nCom) Mod 60, "00")
                STM1d = "00:00 " + My.Resources.Resources.msg038 + " " + StrHH + ":" + StrMM
            End If
        End If

        ' Returns the built text; OCK.SHI has already been updated by whichever branch ran.
        Return STM1d

    End Function
End Module
