''' <summary>
''' This dialog shows the device's current option units (OPUSE, SETTYPE) beside editable choices.
''' Working copies are built in tOPUSE and tSETTYPE, and they are written to OPUSENew and SETTYPENew
''' only when confirmed.
''' </summary>
Public Class SubDisp_Opset
    ''' <summary>
    ''' Working copy of the device option word OPUSE. Load seeds it, each choice click rebuilds its
    ''' bits from the buttons, and Change compares it with OPUSENew before committing. The bits used
    ''' are &amp;H1 DI input, &amp;H2 EV2, &amp;H20 heater alarm, &amp;H40 100A current, &amp;H80
    ''' serial, &amp;H100 heating/cooling, &amp;H800 DC24V, and &amp;H200 with &amp;H400, which the
    ''' transmission and external setting buttons set and clear together as &amp;H600.
    ''' </summary>
    Dim tOPUSE As Short
    ''' <summary>
    ''' Working copy of SETTYPE. The click handler rewrites only the output1 field (&amp;H18) and
    ''' the output2 field (&amp;H60). The low three bits are never written, so they always equal
    ''' SETTYPE's, and the low-bits tests can read SETTYPE directly.
    ''' </summary>
    Dim tSETTYPE As Short
    Dim tEVENT1 As Short
    Dim tEVENT2 As Short
    Dim Dummy As Boolean = False
    ''' <summary>
    ''' This is set when the operator agrees to drop heating/cooling while DataRD(84) is 19.
    ''' Committing then resets DataRD(84) to 0.
    ''' </summary>
    Dim changeEV2typeflg As Boolean = False

    ''' <summary>
    ''' Runs once from the constructor, before Load. It moves the option group boxes into the two
    ''' container boxes and fixes their child order. It then walks the control tree three levels
    ''' deep, giving each control the resource caption keyed by its depth and its place in the visit
    ''' count.
    ''' </summary>
    Private Sub SubDispOpset_初期化()
        ' I, J and K count the controls at the first, second and third levels of the walk. Each
        ' count becomes the two-digit suffix of a resource key.
        Dim I As Integer = 0
        Dim J As Integer = 0
        ' Holds the key prefix for the current depth: SubOpsetF0, SubOpsetF1 or SubOpsetF2.
        Dim dataName As String
        Dim K As Integer = 0

        '子フォームのレイアウト修正前処理
        SubOp_GrBoxInfo.Controls.Add(GrBoxInfo_GrBoxOut2)
        ' These Add calls and the SetChildIndex calls below fix the order in which the caption
        ' loop visits controls. That order, not the on-screen layout, decides which resource
        ' string each control receives.
        SubOp_GrBoxInfo.Controls.Add(GrBoxInfo_GrBoxDIinput)
        ' Controls.Add on a control that already has a parent moves it. Each box therefore leaves
        ' its designer parent and joins the end of this container's collection, where
        ' SetChildIndex below places it.
        SubOp_GrBoxInfo.Controls.Add(GrBoxInfo_GrBoxheater)
        SubOp_GrBoxInfo.Controls.Add(GrBoxInfo_GrBoxdensou)
        SubOp_GrBoxInfo.Controls.Add(GrBoxInfo_GrBoxgaibu)
        SubOp_GrBoxInfo.Controls.Add(GrBoxInfo_GrBoxP24)
        ' The choice boxes go into SubOp_GrBoxInfoUnit, so their radio buttons sit at the third
        ' level of the walk. They receive SubOpsetF2 keys, just like the current-value labels
        ' inside SubOp_GrBoxInfo.
        SubOp_GrBoxInfoUnit.Controls.Add(GrBoxInfo_GrBoxOut2Unit)
        SubOp_GrBoxInfoUnit.Controls.Add(GrBoxInfo_GrBoxdiinputUnit)
        SubOp_GrBoxInfoUnit.Controls.Add(GrBoxInfo_GrBoxheaterUnit)
        SubOp_GrBoxInfoUnit.Controls.Add(GrBoxInfo_GrBoxheatercurrentUnit)
        SubOp_GrBoxInfoUnit.Controls.Add(GrBoxInfo_GrBoxdensouUnit)
        SubOp_GrBoxInfoUnit.Controls.Add(GrBoxInfo_GrBoxgaibuUnit)
        SubOp_GrBoxInfoUnit.Controls.Add(GrBoxInfo_GrBoxP24Unit)

        '子フォームのレイアウト修正
        Me.Controls.SetChildIndex(SubOp_GrBoxInfo, 0)
        ' SetChildIndex reorders the Controls collection, and For Each visits it in that order,
        ' with index 0 first. An index at or past the end moves the control to the last place. The
        ' control passed must already belong to that collection, otherwise WinForms throws an
        ' ArgumentException.
        SubOp_GrBoxInfo.Controls.SetChildIndex(GrBoxInfo_GrBoxOut, 0)
        GrBoxInfo_GrBoxOut.Controls.SetChildIndex(GrBoxOut_TxtOut, 0)

        SubOp_GrBoxInfo.Controls.SetChildIndex(GrBoxInfo_GrBoxOut2, 1)
        GrBoxInfo_GrBoxOut2.Controls.SetChildIndex(GrBoxout2_Txtout2, 1)
        SubOp_GrBoxInfo.Controls.SetChildIndex(GrBoxInfo_GrBoxAlrm2, 2)
        GrBoxInfo_GrBoxAlrm2.Controls.SetChildIndex(GrBoxAlrm2_TxtAlrm2, 2)
        SubOp_GrBoxInfo.Controls.SetChildIndex(GrBoxInfo_GrBoxHtCool, 3)
        GrBoxInfo_GrBoxHtCool.Controls.SetChildIndex(GrBoxHtCool_TxtHtCool, 3)
        SubOp_GrBoxInfo.Controls.SetChildIndex(GrBoxInfo_GrBoxDIinput, 4)
        GrBoxInfo_GrBoxDIinput.Controls.SetChildIndex(GrBoxdiinput_Txtdiinput, 4)
        SubOp_GrBoxInfo.Controls.SetChildIndex(GrBoxInfo_GrBoxheater, 5)
        GrBoxInfo_GrBoxheater.Controls.SetChildIndex(GrBoxheater_Txtheater, 5)
        SubOp_GrBoxInfo.Controls.SetChildIndex(GrBoxInfo_GrBoxdensou, 6)
        GrBoxInfo_GrBoxdensou.Controls.SetChildIndex(GrBoxdensou_Txtdensou, 6)
        SubOp_GrBoxInfo.Controls.SetChildIndex(GrBoxInfo_GrBoxgaibu, 7)
        GrBoxInfo_GrBoxgaibu.Controls.SetChildIndex(GrBoxgaibu_Txtgaibu, 7)
        SubOp_GrBoxInfo.Controls.SetChildIndex(GrBoxInfo_GrBoxgaibu, 8)
        GrBoxInfo_GrBoxgaibu.Controls.SetChildIndex(GrBoxgaibu_Txtgaibu, 8)
        SubOp_GrBoxInfo.Controls.SetChildIndex(GrBoxInfo_GrBoxSerial, 9)
        GrBoxInfo_GrBoxSerial.Controls.SetChildIndex(GrBoxSerial_TxtSerial, 9)

        ' The choice container is second on the form, so it takes SubOpsetF001. J keeps counting
        ' across both containers, so its boxes take SubOpsetF1 keys that follow those of the label
        ' boxes.
        Me.Controls.SetChildIndex(SubOp_GrBoxInfoUnit, 1)
        ' The button indices run past the size of each small box, so each call moves its button to
        ' the end of the box. The buttons therefore end up in call order, here R, S, A, and that
        ' order fixes their F2 keys.
        SubOp_GrBoxInfoUnit.Controls.SetChildIndex(GrBoxInfo_GrBoxOutUnit, 10)
        GrBoxInfo_GrBoxOutUnit.Controls.SetChildIndex(TxtOutUnit_RdBtnR, 10)
        GrBoxInfo_GrBoxOutUnit.Controls.SetChildIndex(TxtOutUnit_RdBtnS, 11)
        GrBoxInfo_GrBoxOutUnit.Controls.SetChildIndex(TxtOutUnit_RdBtnA, 12)
        SubOp_GrBoxInfoUnit.Controls.SetChildIndex(GrBoxInfo_GrBoxOut2Unit, 11)
        GrBoxInfo_GrBoxOut2Unit.Controls.SetChildIndex(TxtOut2Unit_RdBtnR, 13)
        GrBoxInfo_GrBoxOut2Unit.Controls.SetChildIndex(TxtOut2Unit_RdBtnS, 14)
        GrBoxInfo_GrBoxOut2Unit.Controls.SetChildIndex(TxtOut2Unit_RdBtnA, 15)
        SubOp_GrBoxInfoUnit.Controls.SetChildIndex(GrBoxInfo_GrBoxAlrm2Unit, 12)
        GrBoxInfo_GrBoxAlrm2Unit.Controls.SetChildIndex(GrBoxAlrm2Unit_RdBtnNot, 16)
        GrBoxInfo_GrBoxAlrm2Unit.Controls.SetChildIndex(GrBoxAlrm2Unit_RdBtnAdd, 17)
        SubOp_GrBoxInfoUnit.Controls.SetChildIndex(GrBoxInfo_GrBoxHtCoolUnit, 13)
        GrBoxInfo_GrBoxHtCoolUnit.Controls.SetChildIndex(GrBoxHtCoolUnit_RdBtnNot, 18)
        GrBoxInfo_GrBoxHtCoolUnit.Controls.SetChildIndex(GrBoxHtCoolUnit_RdBtnAdd, 19)
        SubOp_GrBoxInfoUnit.Controls.SetChildIndex(GrBoxInfo_GrBoxdiinputUnit, 14)
        GrBoxInfo_GrBoxdiinputUnit.Controls.SetChildIndex(GrBoxdiinputUnit_RdBtnnot, 20)
        GrBoxInfo_GrBoxdiinputUnit.Controls.SetChildIndex(GrBoxdiinputUnit_RdBtnadd, 21)
        SubOp_GrBoxInfoUnit.Controls.SetChildIndex(GrBoxInfo_GrBoxheaterUnit, 15)
        GrBoxInfo_GrBoxheaterUnit.Controls.SetChildIndex(GrBoxheaterUnit_RdBtnnot, 22)
        GrBoxInfo_GrBoxheaterUnit.Controls.SetChildIndex(GrBoxheaterUnit_RdBtnadd, 23)
        SubOp_GrBoxInfoUnit.Controls.SetChildIndex(GrBoxInfo_GrBoxheatercurrentUnit, 16)
        GrBoxInfo_GrBoxheatercurrentUnit.Controls.SetChildIndex(GrBoxheatercurrentUnit_RdBtn20A, 24)
        GrBoxInfo_GrBoxheatercurrentUnit.Controls.SetChildIndex(GrBoxheatercurrentUnit_RdBtn100A, 25)
        SubOp_GrBoxInfoUnit.Controls.SetChildIndex(GrBoxInfo_GrBoxdensouUnit, 17)
        GrBoxInfo_GrBoxdensouUnit.Controls.SetChildIndex(GrBoxdensouUnit_RdBtnnot, 26)
        GrBoxInfo_GrBoxdensouUnit.Controls.SetChildIndex(GrBoxdensouUnit_RdBtnadd, 27)
        SubOp_GrBoxInfoUnit.Controls.SetChildIndex(GrBoxInfo_GrBoxgaibuUnit, 18)
        GrBoxInfo_GrBoxgaibuUnit.Controls.SetChildIndex(GrBoxgaibuUnit_RdBtnnot, 28)
        GrBoxInfo_GrBoxgaibuUnit.Controls.SetChildIndex(GrBoxgaibuUnit_RdBtnadd, 29)
        SubOp_GrBoxInfoUnit.Controls.SetChildIndex(GrBoxInfo_GrBoxP24Unit, 19)
        GrBoxInfo_GrBoxP24Unit.Controls.SetChildIndex(GrBoxP24Unit_RdBtnNot, 30)
        GrBoxInfo_GrBoxP24Unit.Controls.SetChildIndex(GrBoxP24Unit_RdBtnAdd, 31)
        SubOp_GrBoxInfoUnit.Controls.SetChildIndex(GrBoxInfo_GrBoxSerialUnit, 20)
        GrBoxInfo_GrBoxSerialUnit.Controls.SetChildIndex(GrBoxSerialUnit_RdBtnNot, 32)
        GrBoxInfo_GrBoxSerialUnit.Controls.SetChildIndex(GrBoxSerialUnit_RdBtnAdd, 33)
        ' With the two containers at 0 and 1, the Change and Cancel buttons become the third and
        ' fourth form-level controls. They therefore receive SubOpsetF002 and SubOpsetF003.
        Me.Controls.SetChildIndex(SubOp_BtnChange, 2)
        Me.Controls.SetChildIndex(SubOp_BtnCancel, 3)

        '子フォームの言語データ置き換え
        For Each ct0 As Control In Me.Controls
            ' I, J and K count across the whole control tree and are never reset per parent. A
            ' control's caption key therefore depends on its position among all controls at its
            ' depth. Example: the fourth second-level control visited gets "SubOpsetF103". Adding,
            ' removing or reordering a control shifts the key of every control visited after it.
            dataName = "SubOpsetF0"
            ' GetString returns Nothing when no resource has the key, and a control given Nothing
            ' as Text ends up with an empty caption. The "00" format pads to two digits, so I = 3
            ' gives "SubOpsetF003", while a count of 100 would give three digits.
            ct0.Text = My.Resources.ResourceManager.GetString(dataName & Format(I, "00"))
            ' HasChildren limits recursion to containers. Labels and radio buttons have no
            ' children, so they only advance the count for their level.
            If ct0.HasChildren = True Then
                For Each ct1 As Control In ct0.Controls
                    dataName = "SubOpsetF1"
                    ct1.Text = My.Resources.ResourceManager.GetString(dataName & Format(J, "00"))
                    If ct1.HasChildren = True Then
                        For Each ct2 As Control In ct1.Controls
                            dataName = "SubOpsetF2"
                            ct2.Text = My.Resources.ResourceManager.GetString(dataName & Format(K, "00"))
                            K = K + 1
                        Next
                    End If
                    J = J + 1
                Next
            End If
            ' The counter advances for every form-level control, including the two buttons that
            ' have no children.
            I = I + 1
        Next
        ' The loop sets only child captions, so the form title comes from its own resource.
        Me.Text = My.Resources.SubOpsetForm

    End Sub
    '言語データ置き換え(初期化)
    Public Sub New()
        ' The base constructor and InitializeComponent must run first, so that every control the
        ' caption routine refers to exists.
        MyBase.new()
        InitializeComponent()

        ' Captions are replaced before Load runs. Load then overwrites the current-value labels,
        ' so their resource captions matter only where Load leaves them untouched.
        SubDispOpset_初期化()
    End Sub
    ''' <summary>
    ''' Shows the device's current words OPUSE and SETTYPE: each current-value label gets the
    ''' caption of the matching choice button, and each choice pair is checked, enabled or hidden.
    ''' The blocks run in a fixed order, and later blocks overwrite Enabled states set by earlier
    ''' ones. The final state of each button is therefore decided by the last block that touches it.
    ''' </summary>
    Private Sub SubDisp_Opset_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' These Single positions are assigned to the Integer Top and Left properties, which rounds
        ' them the VB way. For example, 72.5 becomes 72 and 73.5 becomes 74.
        Dim wLeft As Single
        Dim wTop As Single

        ' This centres the dialog on MainDisp and clamps it at 0. Example: MainDisp width 800 at
        ' left 100 and a dialog width 855 give (800 - 855) / 2 + 100 = 72.5.
        wLeft = ((MainDisp.Width - Me.Width) / 2) + MainDisp.Left
        ' The vertical position uses the same formula with Height and Top.
        wTop = ((MainDisp.Height - Me.Height) / 2) + MainDisp.Top
        ' Only negative positions are clamped. A dialog larger than MainDisp sits at the top or
        ' left edge, and nothing keeps it within the right or bottom edge.
        If wTop < 0 Then
            wTop = 0
        End If
        If wLeft < 0 Then
            wLeft = 0
        End If
        Me.Top = wTop
        Me.Left = wLeft

        ' The choices start from the current words, so Change without a click changes nothing.
        ' The click handler rebuilds the output1 and output2 type fields and every option bit but
        ' &H600 (set only by the transmission and external setting buttons) from the buttons.
        tSETTYPE = SETTYPE
        tOPUSE = OPUSE
        ' These two start enabled, and the EV2 and heating/cooling branches below may disable them
        ' again.
        TxtOut2Unit_RdBtnS.Enabled = True
        TxtOut2Unit_RdBtnA.Enabled = True
        ' VB "/" yields a Double, which is exact here because the masked value is a multiple of
        ' &H8. Field values 0, 1 and 2 select R, S and A. A value of 3 matches no case, so the
        ' buttons and label keep their earlier state.
        Select Case ((SETTYPE And &H18) / &H8)
            Case 0
                ' Each case checks one button and unchecks the other two, so exactly one output1
                ' choice is set. The label takes that button's caption, which the caption loop
                ' loaded from resources.
                TxtOutUnit_RdBtnR.Checked = True
                TxtOutUnit_RdBtnS.Checked = False
                TxtOutUnit_RdBtnA.Checked = False
                GrBoxOut_TxtOut.Text = TxtOutUnit_RdBtnR.Text
            Case 1
                TxtOutUnit_RdBtnS.Checked = True
                TxtOutUnit_RdBtnR.Checked = False
                TxtOutUnit_RdBtnA.Checked = False
                GrBoxOut_TxtOut.Text = TxtOutUnit_RdBtnS.Text
            Case 2
                TxtOutUnit_RdBtnA.Checked = True
                TxtOutUnit_RdBtnR.Checked = False
                TxtOutUnit_RdBtnS.Checked = False
                GrBoxOut_TxtOut.Text = TxtOutUnit_RdBtnA.Text
        End Select
        ' The output2 choice is shown only when EV2 (&H2) or heating/cooling (&H100) is present.
        ' Otherwise the label shows SubOpsetF216 instead of a type.
        If ((OPUSE And &H2) = 0) And ((OPUSE And &H100) = 0) Then
            GrBoxInfo_GrBoxOut2Unit.Visible = False
        Else
            GrBoxInfo_GrBoxOut2Unit.Visible = True
        End If
        ' The output2 field is decoded the same way: (SETTYPE And &H60) / &H20 gives 0, 1 or 2 for
        ' R, S or A. Example: SETTYPE &H4B gives &H40 / &H20 = 2, so A is checked.
        Select Case ((SETTYPE And &H60) / &H20)
            Case 0
                TxtOut2Unit_RdBtnR.Checked = True
                TxtOut2Unit_RdBtnS.Checked = False
                TxtOut2Unit_RdBtnA.Checked = False
                If ((OPUSE And &H2) = 0) And ((OPUSE And &H100) = 0) Then
                    GrBoxout2_Txtout2.Text = My.Resources.SubOpsetF216
                Else
                    GrBoxout2_Txtout2.Text = TxtOut2Unit_RdBtnR.Text
                End If
                ' With output2 at R, the EV2 pair is always enabled here. For S and A, it depends
                ' on the low bits.
                GrBoxAlrm2Unit_RdBtnNot.Enabled = True
                GrBoxAlrm2Unit_RdBtnAdd.Enabled = True
            Case 1
                TxtOut2Unit_RdBtnS.Checked = True
                TxtOut2Unit_RdBtnR.Checked = False
                TxtOut2Unit_RdBtnA.Checked = False
                If ((OPUSE And &H2) = 0) And ((OPUSE And &H100) = 0) Then
                    GrBoxout2_Txtout2.Text = My.Resources.SubOpsetF216
                Else
                    GrBoxout2_Txtout2.Text = TxtOut2Unit_RdBtnS.Text
                End If
                ' This recurring test means the low three bits of SETTYPE equal 3: bits 0 and 1
                ' set, bit 2 clear. Example: SETTYPE &H2B gives &H2B And 7 = 3, an output1 field
                ' of 1 and an output2 field of 1.
                If ((SETTYPE And &H1) <> 0) And ((SETTYPE And &H2) <> 0) And ((SETTYPE And &H4) = 0) Then
                    ' These locks are provisional. The EV2 block below re-enables the pair
                    ' whenever the device has EV2, and the heating/cooling block may change it
                    ' again.
                    GrBoxAlrm2Unit_RdBtnNot.Enabled = False
                    GrBoxAlrm2Unit_RdBtnAdd.Enabled = False
                Else
                    GrBoxAlrm2Unit_RdBtnNot.Enabled = True
                    GrBoxAlrm2Unit_RdBtnAdd.Enabled = True
                End If
            Case 2
                TxtOut2Unit_RdBtnA.Checked = True
                TxtOut2Unit_RdBtnS.Checked = False
                TxtOut2Unit_RdBtnR.Checked = False
                If ((OPUSE And &H2) = 0) And ((OPUSE And &H100) = 0) Then
                    GrBoxout2_Txtout2.Text = My.Resources.SubOpsetF216
                Else
                    GrBoxout2_Txtout2.Text = TxtOut2Unit_RdBtnA.Text
                End If
                If ((SETTYPE And &H1) <> 0) And ((SETTYPE And &H2) <> 0) And ((SETTYPE And &H4) = 0) Then
                    GrBoxAlrm2Unit_RdBtnNot.Enabled = False
                    GrBoxAlrm2Unit_RdBtnAdd.Enabled = False
                Else
                    GrBoxAlrm2Unit_RdBtnNot.Enabled = True
                    GrBoxAlrm2Unit_RdBtnAdd.Enabled = True
                End If
        End Select
        ' EV2 is present on the device.
        If (OPUSE And &H2) <> 0 Then
            ' With EV2 present, its pair is enabled and shows added, whatever the output2 cases
            ' above decided.
            GrBoxAlrm2Unit_RdBtnNot.Enabled = True
            GrBoxAlrm2Unit_RdBtnAdd.Enabled = True
            GrBoxAlrm2Unit_RdBtnNot.Checked = False
            GrBoxAlrm2Unit_RdBtnAdd.Checked = True
            ' When the low bits equal 3, heating/cooling cannot be chosen while EV2 is present.
            If ((SETTYPE And &H1) <> 0) And ((SETTYPE And &H2) <> 0) And ((SETTYPE And &H4) = 0) Then
                GrBoxHtCoolUnit_RdBtnNot.Enabled = False
                GrBoxHtCoolUnit_RdBtnAdd.Enabled = False
            ElseIf (((OPUSE And &H400) <> 0) And ((OPUSE And &H200) <> 0)) AndAlso CDbl(DataRD(84)) <> 19 Then
                GrBoxHtCoolUnit_RdBtnNot.Enabled = False
                GrBoxHtCoolUnit_RdBtnAdd.Enabled = False
            Else
                GrBoxHtCoolUnit_RdBtnNot.Enabled = True
                GrBoxHtCoolUnit_RdBtnAdd.Enabled = True
            End If
            ' DC24V cannot be chosen while EV2 is present.
            GrBoxP24Unit_RdBtnNot.Enabled = False
            GrBoxP24Unit_RdBtnAdd.Enabled = False
            If ((SETTYPE And &H1) <> 0) And ((SETTYPE And &H2) <> 0) And ((SETTYPE And &H4) = 0) Then
                ' The Double quotient is nonzero for fields 1, 2 and 3, so any output2 type other
                ' than R is shown as R here.
                If (SETTYPE And &H60) / &H20 <> 0 Then
                    ' Only the buttons and label change here. tSETTYPE keeps the device's output2
                    ' field until a click rebuilds it from the buttons. Example: SETTYPE &H2B with
                    ' EV2 shows R checked with S and A disabled. tSETTYPE stays &H2B until the
                    ' first click clears the field and gives &H0B.
                    TxtOut2Unit_RdBtnR.Checked = True
                    TxtOut2Unit_RdBtnS.Checked = False
                    TxtOut2Unit_RdBtnA.Checked = False
                    If ((OPUSE And &H2) = 0) And ((OPUSE And &H100) = 0) Then
                        GrBoxout2_Txtout2.Text = My.Resources.SubOpsetF216
                    Else
                        GrBoxout2_Txtout2.Text = TxtOut2Unit_RdBtnR.Text
                    End If
                    GrBoxAlrm2Unit_RdBtnNot.Enabled = True
                    GrBoxAlrm2Unit_RdBtnAdd.Enabled = True
                    TxtOut2Unit_RdBtnS.Enabled = False
                    TxtOut2Unit_RdBtnA.Enabled = False
                End If
            Else
                ' This is reached with EV2 present and the low bits not 3. When heating/cooling is
                ' also present, the device's output2 type stays checked. The enablement of S, A,
                ' transmission and external setting then depends on DataRD(84).
                If (OPUSE And &H100) <> 0 Then
                    Select Case ((SETTYPE And &H60) / &H20)
                        Case 0
                            GrBoxout2_Txtout2.Text = TxtOut2Unit_RdBtnR.Text
                        Case 1
                            GrBoxout2_Txtout2.Text = TxtOut2Unit_RdBtnS.Text
                        Case 2
                            GrBoxout2_Txtout2.Text = TxtOut2Unit_RdBtnA.Text
                    End Select
                    GrBoxAlrm2Unit_RdBtnNot.Enabled = True
                    GrBoxAlrm2Unit_RdBtnAdd.Enabled = True
                    ' With heating/cooling and a DataRD(84) of 19, output2 is limited to R and
                    ' transmission and external setting become selectable. Otherwise S and A are
                    ' allowed and those two are locked.
                    If CDbl(DataRD(84)) = 19 Then
                        '以下、オプション変更ありの処理としておく
                        TxtOut2Unit_RdBtnS.Enabled = False
                        TxtOut2Unit_RdBtnA.Enabled = False
                        GrBoxdensouUnit_RdBtnnot.Enabled = True
                        GrBoxdensouUnit_RdBtnadd.Enabled = True
                        GrBoxgaibuUnit_RdBtnnot.Enabled = True
                        GrBoxgaibuUnit_RdBtnadd.Enabled = True
                    Else
                        TxtOut2Unit_RdBtnS.Enabled = True
                        TxtOut2Unit_RdBtnA.Enabled = True
                        GrBoxdensouUnit_RdBtnnot.Enabled = False
                        GrBoxdensouUnit_RdBtnadd.Enabled = False
                        GrBoxgaibuUnit_RdBtnnot.Enabled = False
                        GrBoxgaibuUnit_RdBtnadd.Enabled = False
                    End If
                Else
                    '以下、個数が変わらない場合
                    If (SETTYPE And &H60) / &H20 <> 0 Then
                        TxtOut2Unit_RdBtnR.Checked = True
                        TxtOut2Unit_RdBtnS.Checked = False
                        TxtOut2Unit_RdBtnA.Checked = False
                        If ((OPUSE And &H2) = 0) And ((OPUSE And &H100) = 0) Then
                            GrBoxout2_Txtout2.Text = My.Resources.SubOpsetF216
                        Else
                            GrBoxout2_Txtout2.Text = TxtOut2Unit_RdBtnR.Text
                        End If
                        GrBoxAlrm2Unit_RdBtnNot.Enabled = True
                        GrBoxAlrm2Unit_RdBtnAdd.Enabled = True
                        TxtOut2Unit_RdBtnS.Enabled = False
                        TxtOut2Unit_RdBtnA.Enabled = False
                    Else
                        ' Output2 is already R, so only S and A are locked.
                        TxtOut2Unit_RdBtnS.Enabled = False
                        TxtOut2Unit_RdBtnA.Enabled = False
                    End If
                End If
            End If
        Else
            ' Without EV2 on the device, its pair shows not added and heating/cooling is
            ' selectable. DC24V is locked only when heating/cooling is present.
            GrBoxAlrm2Unit_RdBtnNot.Checked = True
            GrBoxAlrm2Unit_RdBtnAdd.Checked = False
            GrBoxHtCoolUnit_RdBtnNot.Enabled = True
            GrBoxHtCoolUnit_RdBtnAdd.Enabled = True
            If (OPUSE And &H100) <> 0 Then
                GrBoxP24Unit_RdBtnNot.Enabled = False
                GrBoxP24Unit_RdBtnAdd.Enabled = False
            Else
                GrBoxP24Unit_RdBtnNot.Enabled = True
                GrBoxP24Unit_RdBtnAdd.Enabled = True
            End If
            TxtOut2Unit_RdBtnS.Enabled = True
            TxtOut2Unit_RdBtnA.Enabled = True
        End If
        ' IIf takes the Short mask as its condition, so any nonzero bit counts as True.
        GrBoxAlrm2_TxtAlrm2.Text = IIf((OPUSE And &H2), GrBoxAlrm2Unit_RdBtnAdd.Text, GrBoxAlrm2Unit_RdBtnNot.Text)

        ' This block runs after the EV2 block and overrides the EV2 enablement set there. Each
        ' block that follows likewise overrides earlier ones for the controls it touches.
        If (OPUSE And &H100) <> 0 Then
            ' With heating/cooling present, its pair starts enabled and shows added. The DC24V
            ' block at the end of Load can still disable it.
            GrBoxHtCoolUnit_RdBtnNot.Enabled = True
            GrBoxHtCoolUnit_RdBtnAdd.Enabled = True
            GrBoxHtCoolUnit_RdBtnNot.Checked = False
            GrBoxHtCoolUnit_RdBtnAdd.Checked = True
            ' This covers low bits 3 with heating/cooling present. EV2 stays selectable only when
            ' EV2 is also present and DataRD(84) is 19.
            If ((SETTYPE And &H1) <> 0) And ((SETTYPE And &H2) <> 0) And ((SETTYPE And &H4) = 0) Then
                If ((OPUSE And &H2) <> 0) AndAlso CDbl(DataRD(84)) = 19 Then
                    GrBoxAlrm2Unit_RdBtnNot.Enabled = True
                    GrBoxAlrm2Unit_RdBtnAdd.Enabled = True
                Else
                    GrBoxAlrm2Unit_RdBtnNot.Enabled = False
                    GrBoxAlrm2Unit_RdBtnAdd.Enabled = False
                End If
            Else
                If (OPUSE And &H2) <> 0 Then
                    ' Unlike the similar test in the EV2 block, this one also requires DI input
                    ' (&H1) before it locks EV2.
                    If (((OPUSE And &H400) <> 0) And ((OPUSE And &H200) <> 0)) _
                        AndAlso ((OPUSE And &H1) <> 0) AndAlso CDbl(DataRD(84)) <> 19 Then
                        GrBoxAlrm2Unit_RdBtnNot.Enabled = False
                        GrBoxAlrm2Unit_RdBtnAdd.Enabled = False
                    Else
                        GrBoxAlrm2Unit_RdBtnNot.Enabled = True
                        GrBoxAlrm2Unit_RdBtnAdd.Enabled = True
                    End If
                Else
                    ' Heating/cooling present without EV2 locks the EV2 pair.
                    GrBoxAlrm2Unit_RdBtnNot.Enabled = False
                    GrBoxAlrm2Unit_RdBtnAdd.Enabled = False
                End If
            End If
            ' DC24V is locked whenever heating/cooling is present on the device.
            GrBoxP24Unit_RdBtnNot.Enabled = False
            GrBoxP24Unit_RdBtnAdd.Enabled = False
        Else
            ' Without heating/cooling, EV2 is re-enabled and DC24V depends only on whether EV2 is
            ' present.
            GrBoxHtCoolUnit_RdBtnNot.Checked = True
            GrBoxHtCoolUnit_RdBtnAdd.Checked = False
            GrBoxAlrm2Unit_RdBtnNot.Enabled = True
            GrBoxAlrm2Unit_RdBtnAdd.Enabled = True
            If (OPUSE And &H2) <> 0 Then
                GrBoxP24Unit_RdBtnNot.Enabled = False
                GrBoxP24Unit_RdBtnAdd.Enabled = False
            Else
                GrBoxP24Unit_RdBtnNot.Enabled = True
                GrBoxP24Unit_RdBtnAdd.Enabled = True
            End If
        End If
        ' Each label is computed from OPUSE itself, not from the buttons. It therefore shows the
        ' device's option even where an exclusion block has changed the buttons.
        GrBoxHtCool_TxtHtCool.Text = IIf((OPUSE And &H100), GrBoxHtCoolUnit_RdBtnAdd.Text, GrBoxHtCoolUnit_RdBtnNot.Text)

        'heater config
        If (OPUSE And &H20) <> 0 Then
            ' With the heater alarm present, its pair shows added and the 20A/100A box is shown. A
            ' set &H40 selects 100A, and a clear one selects 20A.
            GrBoxheaterUnit_RdBtnnot.Enabled = True
            GrBoxheaterUnit_RdBtnadd.Enabled = True
            GrBoxInfo_GrBoxheatercurrentUnit.Visible = True
            GrBoxheaterUnit_RdBtnnot.Checked = False
            GrBoxheaterUnit_RdBtnadd.Checked = True
            If (OPUSE And &H40) <> 0 Then
                GrBoxheatercurrentUnit_RdBtn20A.Checked = False
                GrBoxheatercurrentUnit_RdBtn100A.Checked = True
            Else
                GrBoxheatercurrentUnit_RdBtn20A.Checked = True
                GrBoxheatercurrentUnit_RdBtn100A.Checked = False
            End If
            ' The heater alarm locks transmission and external setting, but the &H400 blocks below
            ' can re-enable them.
            GrBoxdensouUnit_RdBtnnot.Enabled = False
            GrBoxdensouUnit_RdBtnadd.Enabled = False
            GrBoxgaibuUnit_RdBtnnot.Enabled = False
            GrBoxgaibuUnit_RdBtnadd.Enabled = False
        Else
            GrBoxheaterUnit_RdBtnnot.Checked = True
            GrBoxheaterUnit_RdBtnadd.Checked = False
            GrBoxInfo_GrBoxheatercurrentUnit.Visible = False
            ' Without the heater alarm, transmission and external setting are locked only in one
            ' case: EV2 and heating/cooling are both present and DataRD(84) is not 19.
            If ((OPUSE And &H2) <> 0) And ((OPUSE And &H100) <> 0) AndAlso CDbl(DataRD(84)) <> 19 Then
                GrBoxdensouUnit_RdBtnnot.Enabled = False
                GrBoxdensouUnit_RdBtnadd.Enabled = False
                GrBoxgaibuUnit_RdBtnnot.Enabled = False
                GrBoxgaibuUnit_RdBtnadd.Enabled = False
            Else
                GrBoxdensouUnit_RdBtnnot.Enabled = True
                GrBoxdensouUnit_RdBtnadd.Enabled = True
                GrBoxgaibuUnit_RdBtnnot.Enabled = True
                GrBoxgaibuUnit_RdBtnadd.Enabled = True
            End If
        End If
        GrBoxheater_Txtheater.Text = IIf((OPUSE And &H20), GrBoxheaterUnit_RdBtnadd.Text, GrBoxheaterUnit_RdBtnnot.Text)

        If (OPUSE And &H1) <> 0 Then
            GrBoxdiinputUnit_RdBtnnot.Enabled = True
            GrBoxdiinputUnit_RdBtnadd.Enabled = True
            GrBoxdiinputUnit_RdBtnnot.Checked = False
            GrBoxdiinputUnit_RdBtnadd.Checked = True
            ' When the low bits equal 3 and DI input is present, serial is locked. The serial
            ' block below can undo this.
            If ((SETTYPE And &H1) <> 0) And ((SETTYPE And &H2) <> 0) And ((SETTYPE And &H4) = 0) Then
                GrBoxSerialUnit_RdBtnNot.Enabled = False
                GrBoxSerialUnit_RdBtnAdd.Enabled = False
            Else
                GrBoxSerialUnit_RdBtnNot.Enabled = True
                GrBoxSerialUnit_RdBtnAdd.Enabled = True
            End If
        Else
            GrBoxdiinputUnit_RdBtnnot.Checked = True
            GrBoxdiinputUnit_RdBtnadd.Checked = False
            GrBoxSerialUnit_RdBtnNot.Enabled = True
            GrBoxSerialUnit_RdBtnAdd.Enabled = True
        End If
        GrBoxdiinput_Txtdiinput.Text = IIf((OPUSE And &H1), GrBoxdiinputUnit_RdBtnadd.Text, GrBoxdiinputUnit_RdBtnnot.Text)
        '外部設定選択項目
        If ((OPUSE And &H400) <> 0) AndAlso OPUSE <> 0 Then
            GrBoxgaibuUnit_RdBtnnot.Enabled = True
            GrBoxgaibuUnit_RdBtnadd.Enabled = True
            GrBoxdensouUnit_RdBtnnot.Enabled = True
            GrBoxdensouUnit_RdBtnadd.Enabled = True
            GrBoxgaibuUnit_RdBtnnot.Checked = False
            GrBoxgaibuUnit_RdBtnadd.Checked = True
            GrBoxdensouUnit_RdBtnnot.Checked = False
            GrBoxdensouUnit_RdBtnadd.Checked = True
            GrBoxheaterUnit_RdBtnnot.Enabled = False
            GrBoxheaterUnit_RdBtnadd.Enabled = False
            GrBoxInfo_GrBoxheatercurrentUnit.Visible = False
        Else
            ' Without &H400, both show not added, the heater pair is enabled and the current box
            ' is made visible.
            GrBoxgaibuUnit_RdBtnnot.Checked = True
            GrBoxgaibuUnit_RdBtnadd.Checked = False
            GrBoxdensouUnit_RdBtnnot.Checked = True
            GrBoxdensouUnit_RdBtnadd.Checked = False
            GrBoxheaterUnit_RdBtnnot.Enabled = True
            GrBoxheaterUnit_RdBtnadd.Enabled = True
            GrBoxInfo_GrBoxheatercurrentUnit.Visible = True
        End If
        '外部設定選択項目データ設定
        If ((OPUSE And &H400) <> 0) AndAlso OPUSE <> 0 Then
            GrBoxgaibu_Txtgaibu.Text = GrBoxgaibuUnit_RdBtnadd.Text
            GrBoxdensou_Txtdensou.Text = GrBoxdensouUnit_RdBtnadd.Text
        Else
            GrBoxgaibu_Txtgaibu.Text = GrBoxgaibuUnit_RdBtnnot.Text
            GrBoxdensou_Txtdensou.Text = GrBoxdensouUnit_RdBtnnot.Text
        End If

        If (OPUSE And &H400) <> 0 Then
            GrBoxgaibuUnit_RdBtnnot.Enabled = True
            GrBoxgaibuUnit_RdBtnadd.Enabled = True
            GrBoxgaibuUnit_RdBtnnot.Checked = False
            GrBoxgaibuUnit_RdBtnadd.Checked = True
            GrBoxheaterUnit_RdBtnnot.Enabled = False
            GrBoxheaterUnit_RdBtnadd.Enabled = False
            GrBoxInfo_GrBoxheatercurrentUnit.Visible = False
        Else
            GrBoxgaibuUnit_RdBtnnot.Checked = True
            GrBoxgaibuUnit_RdBtnadd.Checked = False
            GrBoxheaterUnit_RdBtnnot.Enabled = True
            GrBoxheaterUnit_RdBtnadd.Enabled = True
            GrBoxInfo_GrBoxheatercurrentUnit.Visible = True
        End If
        GrBoxgaibu_Txtgaibu.Text = IIf((OPUSE And &H400), GrBoxgaibuUnit_RdBtnadd.Text, GrBoxgaibuUnit_RdBtnnot.Text)

        If (OPUSE And &H80) <> 0 Then
            ' When serial is present, its pair is re-enabled, which overrides the lock from the DI
            ' block. With low bits 3, DI input is locked instead. Example: DI input and serial
            ' both present with low bits 3 leave serial enabled and DI input locked.
            GrBoxSerialUnit_RdBtnNot.Enabled = True
            GrBoxSerialUnit_RdBtnAdd.Enabled = True
            GrBoxSerialUnit_RdBtnNot.Checked = False
            GrBoxSerialUnit_RdBtnAdd.Checked = True
            If ((SETTYPE And &H1) <> 0) And ((SETTYPE And &H2) <> 0) And ((SETTYPE And &H4) = 0) Then
                GrBoxdiinputUnit_RdBtnnot.Enabled = False
                GrBoxdiinputUnit_RdBtnadd.Enabled = False
            Else
                GrBoxdiinputUnit_RdBtnnot.Enabled = True
                GrBoxdiinputUnit_RdBtnadd.Enabled = True
            End If
        Else
            GrBoxSerialUnit_RdBtnNot.Checked = True
            GrBoxSerialUnit_RdBtnAdd.Checked = False
            GrBoxdiinputUnit_RdBtnnot.Enabled = True
            GrBoxdiinputUnit_RdBtnadd.Enabled = True
        End If
        GrBoxSerial_TxtSerial.Text = IIf((OPUSE And &H80), GrBoxSerialUnit_RdBtnAdd.Text, GrBoxSerialUnit_RdBtnNot.Text)
        'add DC24V
        If (OPUSE And &H800) <> 0 Then
            ' DC24V is present, so EV2 and heating/cooling are locked. As the last block in Load,
            ' this overrides any earlier enablement of those four buttons.
            GrBoxP24Unit_RdBtnNot.Enabled = True
            GrBoxP24Unit_RdBtnAdd.Enabled = True
            GrBoxP24Unit_RdBtnNot.Checked = False
            GrBoxP24Unit_RdBtnAdd.Checked = True
            GrBoxHtCoolUnit_RdBtnNot.Enabled = False
            GrBoxHtCoolUnit_RdBtnAdd.Enabled = False

            GrBoxAlrm2Unit_RdBtnNot.Enabled = False
            GrBoxAlrm2Unit_RdBtnAdd.Enabled = False
        Else
            ' Without DC24V, its pair's Enabled state stays as the EV2 and heating/cooling blocks
            ' left it.
            GrBoxP24Unit_RdBtnNot.Checked = True
            GrBoxP24Unit_RdBtnAdd.Checked = False
        End If
        GrBoxp24_TxtP24.Text = IIf((OPUSE And &H800), GrBoxP24Unit_RdBtnAdd.Text, GrBoxP24Unit_RdBtnNot.Text)
    End Sub

    ''' <summary>
    ''' Despite its name, this handler runs on Click for every choice button. Each click rebuilds
    ''' tSETTYPE and tOPUSE from the buttons and re-applies all exclusion rules in a fixed order. A
    ''' later block overrides the Enabled and Checked states an earlier block set, so moving a block
    ''' changes which rule wins.
    ''' </summary>
    Private Sub TxtOutUnit_RdBtnR_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtOutUnit_RdBtnS.Click, TxtOutUnit_RdBtnR.Click, TxtOutUnit_RdBtnA.Click, TxtOut2Unit_RdBtnS.Click, TxtOut2Unit_RdBtnR.Click, TxtOut2Unit_RdBtnA.Click, _
     GrBoxAlrm2Unit_RdBtnNot.Click, GrBoxAlrm2Unit_RdBtnAdd.Click, GrBoxHtCoolUnit_RdBtnNot.Click, GrBoxHtCoolUnit_RdBtnAdd.Click, _
    GrBoxSerialUnit_RdBtnNot.Click, GrBoxSerialUnit_RdBtnAdd.Click, GrBoxdiinputUnit_RdBtnnot.Click, GrBoxdiinputUnit_RdBtnadd.Click, _
     GrBoxheaterUnit_RdBtnnot.Click, GrBoxheaterUnit_RdBtnadd.Click, GrBoxheatercurrentUnit_RdBtn20A.Click, GrBoxheatercurrentUnit_RdBtn100A.Click, GrBoxP24Unit_RdBtnNot.Click, GrBoxP24Unit_RdBtnAdd.Click, _
     GrBoxgaibuUnit_RdBtnadd.Click, GrBoxgaibuUnit_RdBtnnot.Click, GrBoxdensouUnit_RdBtnadd.Click, GrBoxdensouUnit_RdBtnnot.Click
        ' Holds the MsgBox answer for the heating/cooling confirmation below.
        Dim result As String
        ' The output type bits are rebuilt first so the EV2 rules below see the newly chosen
        ' output2 type.
        If TxtOutUnit_RdBtnR.Checked = True Then : tSETTYPE = tSETTYPE And Not &H18
        End If
        ' Each If clears the output1 field before setting its code (R 0, S &H8, A &H10), so only
        ' the checked button decides the field. If no button is checked, the field keeps its
        ' earlier value. Example: tSETTYPE &H2B with A checked becomes (&H2B And Not &H18) Or &H10
        ' = &H33.
        If TxtOutUnit_RdBtnS.Checked = True Then : tSETTYPE = (tSETTYPE And Not &H18) Or &H8
        End If
        If TxtOutUnit_RdBtnA.Checked = True Then : tSETTYPE = (tSETTYPE And Not &H18) Or &H10
        End If
        ' The output2 codes are R 0, S &H20 and A &H40. Example: &H33 with output2 R becomes &H33
        ' And Not &H60 = &H13.
        If TxtOut2Unit_RdBtnR.Checked = True Then : tSETTYPE = tSETTYPE And Not &H60
        End If
        If TxtOut2Unit_RdBtnS.Checked = True Then : tSETTYPE = (tSETTYPE And Not &H60) Or &H20
        End If
        If TxtOut2Unit_RdBtnA.Checked = True Then : tSETTYPE = (tSETTYPE And Not &H60) Or &H40
        End If

        ' This first pass sets the EV2 pair from the newly built output2 field. The EV2,
        ' heating/cooling and DC24V blocks below override it.
        Select Case ((tSETTYPE And &H60) / &H20)
            Case 0
                GrBoxAlrm2Unit_RdBtnNot.Enabled = True
                GrBoxAlrm2Unit_RdBtnAdd.Enabled = True
            Case 1
                If ((SETTYPE And &H1) <> 0) And ((SETTYPE And &H2) <> 0) And ((SETTYPE And &H4) = 0) Then
                    GrBoxAlrm2Unit_RdBtnNot.Enabled = False
                    GrBoxAlrm2Unit_RdBtnAdd.Enabled = False
                Else
                    GrBoxAlrm2Unit_RdBtnNot.Enabled = True
                    GrBoxAlrm2Unit_RdBtnAdd.Enabled = True
                End If
            Case 2
                If ((SETTYPE And &H1) <> 0) And ((SETTYPE And &H2) <> 0) And ((SETTYPE And &H4) = 0) Then
                    GrBoxAlrm2Unit_RdBtnNot.Enabled = False
                    GrBoxAlrm2Unit_RdBtnAdd.Enabled = False
                Else
                    GrBoxAlrm2Unit_RdBtnNot.Enabled = True
                    GrBoxAlrm2Unit_RdBtnAdd.Enabled = True
                End If
        End Select

        ' Re-adding heating/cooling cancels a DataRD(84) reset that was confirmed earlier in this
        ' dialog.
        If (changeEV2typeflg = True) AndAlso (sender Is GrBoxHtCoolUnit_RdBtnAdd) Then
            changeEV2typeflg = False
        End If

        ' When EV2 is not chosen, &H2 is cleared and S and A are freed. The output2 box stays
        ' visible only while heating/cooling is added.
        If GrBoxAlrm2Unit_RdBtnNot.Checked = True Then
            tOPUSE = tOPUSE And Not &H2
            If GrBoxHtCoolUnit_RdBtnNot.Checked = True Then
                GrBoxInfo_GrBoxOut2Unit.Visible = False
            Else
                GrBoxInfo_GrBoxOut2Unit.Visible = True
            End If
            TxtOut2Unit_RdBtnS.Enabled = True
            TxtOut2Unit_RdBtnA.Enabled = True
        Else
            '2018-0529
            If ((SETTYPE And &H1) <> 0) And ((SETTYPE And &H2) <> 0) And ((SETTYPE And &H4) = 0) Then
                '2018-0529 start
                tOPUSE = tOPUSE Or &H2
                ' When the low bits equal 3, adding EV2 forces output2 to R and clears its field
                ' in tSETTYPE. S and A stay unavailable.
                TxtOut2Unit_RdBtnR.Checked = True
                TxtOut2Unit_RdBtnS.Checked = False
                TxtOut2Unit_RdBtnA.Checked = False
                TxtOut2Unit_RdBtnS.Enabled = False
                TxtOut2Unit_RdBtnA.Enabled = False
                tSETTYPE = tSETTYPE And Not &H60
                GrBoxAlrm2Unit_RdBtnNot.Enabled = True
                GrBoxAlrm2Unit_RdBtnAdd.Enabled = True
                '2018-0529 end
            Else
                ' This covers EV2 chosen with the low bits not 3. The output2 and
                ' transmission/external rules then depend on whether heating/cooling is checked.
                If GrBoxHtCoolUnit_RdBtnAdd.Checked Then
                    ' With heating/cooling added, output2 S and A are allowed only when DataRD(84)
                    ' is not 19. In that case transmission and external setting are locked.
                    If DataRD(84) <> 19 Then
                        TxtOut2Unit_RdBtnS.Enabled = True
                        TxtOut2Unit_RdBtnA.Enabled = True
                        GrBoxdensouUnit_RdBtnnot.Enabled = False
                        GrBoxdensouUnit_RdBtnadd.Enabled = False
                        GrBoxgaibuUnit_RdBtnnot.Enabled = False
                        GrBoxgaibuUnit_RdBtnadd.Enabled = False
                    Else
                        ' When DataRD(84) is 19, output2 is forced to R and its field cleared.
                        ' Transmission and external setting are re-enabled only if &H20 is clear
                        ' in tOPUSE. At this point, &H20 still holds the heater choice from the
                        ' previous click, because the heater bit is rebuilt further down.
                        TxtOut2Unit_RdBtnR.Checked = True
                        TxtOut2Unit_RdBtnS.Checked = False
                        TxtOut2Unit_RdBtnA.Checked = False
                        TxtOut2Unit_RdBtnS.Enabled = False
                        TxtOut2Unit_RdBtnA.Enabled = False
                        tSETTYPE = tSETTYPE And Not &H60
                        If (tOPUSE And &H20) = 0 Then
                            GrBoxdensouUnit_RdBtnnot.Enabled = True
                            GrBoxdensouUnit_RdBtnadd.Enabled = True
                            GrBoxgaibuUnit_RdBtnnot.Enabled = True
                            GrBoxgaibuUnit_RdBtnadd.Enabled = True
                        End If
                    End If
                Else
                    TxtOut2Unit_RdBtnR.Checked = True
                    TxtOut2Unit_RdBtnS.Checked = False
                    TxtOut2Unit_RdBtnA.Checked = False
                    TxtOut2Unit_RdBtnS.Enabled = False
                    TxtOut2Unit_RdBtnA.Enabled = False
                    tSETTYPE = tSETTYPE And Not &H60
                    GrBoxAlrm2Unit_RdBtnNot.Enabled = True
                    GrBoxAlrm2Unit_RdBtnAdd.Enabled = True
                    ' Without heating/cooling, output2 is forced to R. Heating/cooling itself is
                    ' locked when both &H400 and &H200 are set and DataRD(84) is not 19.
                    If ((tOPUSE And &H400) <> 0) And ((tOPUSE And &H200) <> 0) _
                        AndAlso DataRD(84) <> 19 Then
                        GrBoxHtCoolUnit_RdBtnNot.Enabled = False
                        GrBoxHtCoolUnit_RdBtnAdd.Enabled = False
                    Else
                        GrBoxHtCoolUnit_RdBtnNot.Enabled = True
                        GrBoxHtCoolUnit_RdBtnAdd.Enabled = True
                    End If
                End If
                ' The EV2 bit is set after the output2 rules, on both heating/cooling branches.
                tOPUSE = tOPUSE Or &H2
            End If
        End If

        '伝送量－ヒートクール処理 to Heat/Cool
        If GrBoxHtCoolUnit_RdBtnNot.Checked Then
            ' The heating/cooling bit follows its pair. The output2 box is hidden only when
            ' neither EV2 nor heating/cooling is chosen.
            tOPUSE = tOPUSE And Not &H100
            If GrBoxAlrm2Unit_RdBtnNot.Checked Then
                GrBoxInfo_GrBoxOut2Unit.Visible = False
            Else
                GrBoxInfo_GrBoxOut2Unit.Visible = True
            End If
        Else
            ' Heating/cooling without EV2 frees output2 S and A.
            tOPUSE = tOPUSE Or &H100
            If GrBoxAlrm2Unit_RdBtnNot.Checked Then
                TxtOut2Unit_RdBtnS.Enabled = True
                TxtOut2Unit_RdBtnA.Enabled = True
            End If
        End If

        'di input
        If GrBoxdiinputUnit_RdBtnnot.Checked Then
            ' The DI input, heater alarm and current bits copy their pairs directly. The rules at
            ' the end of this handler change only the Enabled states of these pairs, never their
            ' Checked states.
            tOPUSE = tOPUSE And Not &H1
        Else
            tOPUSE = tOPUSE Or &H1
        End If

        'heater config
        If GrBoxheaterUnit_RdBtnnot.Checked = True Then
            tOPUSE = tOPUSE And Not &H20
        Else
            tOPUSE = tOPUSE Or &H20
        End If
        'heater current alarm
        If GrBoxheatercurrentUnit_RdBtn20A.Checked = False AndAlso GrBoxheatercurrentUnit_RdBtn100A.Checked = False Then
            ' When neither current button is checked, 20A is checked, so &H40 ends up clear.
            GrBoxheatercurrentUnit_RdBtn20A.Checked = True
        End If
        If GrBoxheatercurrentUnit_RdBtn20A.Checked = True Then
            tOPUSE = tOPUSE And Not &H40
        Else
            tOPUSE = tOPUSE Or &H40
        End If
        '外部設定
        If sender Is GrBoxdensouUnit_RdBtnadd Then
            ' Transmission and external setting move together: clicking either one checks its
            ' partner, and &H600 sets or clears both bits. Other clicks leave &H600 unchanged.
            ' Setting Checked in code raises CheckedChanged, not Click, so the partner does not
            ' re-enter this handler.
            GrBoxgaibuUnit_RdBtnadd.Checked = True
            tOPUSE = tOPUSE Or &H600
        ElseIf sender Is GrBoxgaibuUnit_RdBtnadd Then
            GrBoxdensouUnit_RdBtnadd.Checked = True
            tOPUSE = tOPUSE Or &H600
        ElseIf sender Is GrBoxdensouUnit_RdBtnnot Then
            GrBoxgaibuUnit_RdBtnnot.Checked = True
            tOPUSE = tOPUSE And Not &H600
        ElseIf sender Is GrBoxgaibuUnit_RdBtnnot Then
            GrBoxdensouUnit_RdBtnnot.Checked = True
            tOPUSE = tOPUSE And Not &H600
        End If
        'p24
        If GrBoxP24Unit_RdBtnNot.Checked = True Then
            ' The DC24V and serial bits copy their pairs here. The EV2 and heating/cooling blocks
            ' below may clear &H800 again.
            tOPUSE = tOPUSE And Not &H800
        Else
            tOPUSE = tOPUSE Or &H800
        End If
        If GrBoxSerialUnit_RdBtnNot.Checked = True Then
            tOPUSE = tOPUSE And Not &H80
        Else
            tOPUSE = tOPUSE Or &H80
        End If

        '2018-0526
        If (tOPUSE And &H2) <> 0 Then
            ' With EV2 chosen, low bits equal to 3 lock heating/cooling. Otherwise it is locked
            ' only when &H400 and &H200 are both set in tOPUSE and DataRD(84) is not 19.
            If ((SETTYPE And &H1) <> 0) And ((SETTYPE And &H2) <> 0) And ((SETTYPE And &H4) = 0) Then
                GrBoxHtCoolUnit_RdBtnNot.Enabled = False
                GrBoxHtCoolUnit_RdBtnAdd.Enabled = False
            Else
                If ((tOPUSE And &H400) <> 0) And ((tOPUSE And &H200) <> 0) AndAlso DataRD(84) <> 19 Then
                    GrBoxHtCoolUnit_RdBtnNot.Enabled = False
                    GrBoxHtCoolUnit_RdBtnAdd.Enabled = False
                Else
                    GrBoxHtCoolUnit_RdBtnNot.Enabled = True
                    GrBoxHtCoolUnit_RdBtnAdd.Enabled = True
                End If
            End If
            ' While EV2 is added, DC24V is always forced off and locked.
            GrBoxP24Unit_RdBtnNot.Checked = True
            tOPUSE = tOPUSE And Not &H800
            GrBoxP24Unit_RdBtnNot.Enabled = False
            GrBoxP24Unit_RdBtnAdd.Enabled = False
            '2018-0526 start
            If DataRD(84) = 19 Then
                ' With DataRD(84) at 19 and low bits 3, heating/cooling is forced back to added.
                ' The test that follows then finds the not button unchecked and sets &H100.
                If (SETTYPE And &H1) <> 0 And (SETTYPE And &H2) <> 0 And (SETTYPE And &H4) = 0 Then
                    GrBoxHtCoolUnit_RdBtnNot.Checked = False
                    GrBoxHtCoolUnit_RdBtnAdd.Checked = True
                    If GrBoxHtCoolUnit_RdBtnNot.Checked Then
                        tOPUSE = tOPUSE And Not &H100
                    Else
                        tOPUSE = tOPUSE Or &H100
                    End If
                ElseIf ((OPUSE And &H100) <> 0) AndAlso (GrBoxHtCoolUnit_RdBtnNot.Checked And sender Is GrBoxHtCoolUnit_RdBtnNot) Then
                    ' The question is asked only when this click was on the not button and the
                    ' device already has heating/cooling. This is tested on OPUSE, not tOPUSE, so
                    ' clicks on other buttons never ask it.
                    result = Nothing
                    ' The operator is asked before dropping heating/cooling that the device
                    ' already has. Yes records the flag, so committing resets DataRD(84) to 0. Any
                    ' other answer puts heating/cooling back.
                    result = MsgBox(My.Resources.msgbox119, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.msg000)
                    Select Case result
                        Case vbYes
                            changeEV2typeflg = True
                        Case Else
                            GrBoxHtCoolUnit_RdBtnNot.Checked = False
                            GrBoxHtCoolUnit_RdBtnAdd.Checked = True
                            If GrBoxHtCoolUnit_RdBtnNot.Checked Then
                                tOPUSE = tOPUSE And Not &H100
                            Else
                                tOPUSE = tOPUSE Or &H100
                            End If
                    End Select
                End If
            Else
                ' When DataRD(84) is not 19 and the low bits equal 3, EV2 forces heating/cooling
                ' off.
                If ((SETTYPE And &H1) <> 0) And ((SETTYPE And &H2) <> 0) And ((SETTYPE And &H4) = 0) Then
                    ' Forcing heating/cooling off here also clears &H100, which overrides the bit
                    ' set earlier from the pair.
                    GrBoxHtCoolUnit_RdBtnNot.Checked = True
                    GrBoxHtCoolUnit_RdBtnAdd.Checked = False
                    tOPUSE = tOPUSE And Not &H100
                End If
            End If
            '2018-0526 end
        Else
            ' Without EV2, heating/cooling is freed. If heating/cooling is added, DC24V is forced
            ' off and locked.
            GrBoxHtCoolUnit_RdBtnNot.Enabled = True
            GrBoxHtCoolUnit_RdBtnAdd.Enabled = True
            If (tOPUSE And &H100) <> 0 Then
                GrBoxP24Unit_RdBtnNot.Enabled = False
                GrBoxP24Unit_RdBtnAdd.Enabled = False
                GrBoxP24Unit_RdBtnNot.Checked = True
                tOPUSE = tOPUSE And Not &H800
            Else
                GrBoxP24Unit_RdBtnNot.Enabled = True
                GrBoxP24Unit_RdBtnAdd.Enabled = True
            End If
        End If

        If (tOPUSE And &H100) <> 0 Then
            ' EV2 stays selectable when EV2 and heating/cooling are both chosen and DataRD(84) is
            ' 19. This test comes first, so it wins over the low-bits lock and the &H400/&H200
            ' lock.
            If ((tOPUSE And &H2) <> 0) AndAlso CDbl(DataRD(84)) = 19 Then
                GrBoxAlrm2Unit_RdBtnNot.Enabled = True
                GrBoxAlrm2Unit_RdBtnAdd.Enabled = True
            ElseIf (SETTYPE And &H1) AndAlso (SETTYPE And &H2) AndAlso ((SETTYPE And &H4) = 0) Then
                ' The ElseIf above uses the masks themselves as Boolean operands, where any
                ' nonzero value counts as True. It is therefore the same low-bits-3 test written
                ' elsewhere with <> 0.
                GrBoxAlrm2Unit_RdBtnNot.Enabled = False
                GrBoxAlrm2Unit_RdBtnAdd.Enabled = False
            ElseIf ((OPUSE And &H400) <> 0) And ((OPUSE And &H200) <> 0) Then
                ' This lock reads the device word OPUSE, not tOPUSE. It follows what the device
                ' has rather than the pending transmission and external choice. The final block
                ' below tests tOPUSE instead.
                GrBoxAlrm2Unit_RdBtnNot.Enabled = False
                GrBoxAlrm2Unit_RdBtnAdd.Enabled = False
            Else
                GrBoxAlrm2Unit_RdBtnNot.Enabled = True
                GrBoxAlrm2Unit_RdBtnAdd.Enabled = True
            End If
            ' With heating/cooling added, an output2 of S or A (field 1 or 2) forces DC24V off and
            ' locks it.
            Select Case ((tSETTYPE And &H60) / &H20)
                Case 1, 2
                    GrBoxP24Unit_RdBtnNot.Enabled = False
                    GrBoxP24Unit_RdBtnAdd.Enabled = False
                    GrBoxP24Unit_RdBtnNot.Checked = True
                    tOPUSE = tOPUSE And Not &H800
                Case Else
                    GrBoxP24Unit_RdBtnNot.Enabled = True
                    GrBoxP24Unit_RdBtnAdd.Enabled = True
            End Select
        Else
            ' Without heating/cooling, an EV2 choice forces DC24V off and locks it, and EV2 itself
            ' is freed.
            If ((tOPUSE And &H2) <> 0) Then
                GrBoxP24Unit_RdBtnNot.Checked = True
                tOPUSE = tOPUSE And Not &H800
                GrBoxP24Unit_RdBtnNot.Enabled = False
                GrBoxP24Unit_RdBtnAdd.Enabled = False
            Else
                GrBoxP24Unit_RdBtnNot.Enabled = True
                GrBoxP24Unit_RdBtnAdd.Enabled = True
            End If
            GrBoxAlrm2Unit_RdBtnNot.Enabled = True
            GrBoxAlrm2Unit_RdBtnAdd.Enabled = True
        End If
        If (tOPUSE And &H1) <> 0 Then
            ' When the low bits equal 3, DI input and serial exclude each other: either one
            ' present locks the other.
            If ((SETTYPE And &H1) <> 0) And ((SETTYPE And &H2) <> 0) And ((SETTYPE And &H4) = 0) Then
                GrBoxSerialUnit_RdBtnNot.Enabled = False
                GrBoxSerialUnit_RdBtnAdd.Enabled = False
            Else
                GrBoxSerialUnit_RdBtnNot.Enabled = True
                GrBoxSerialUnit_RdBtnAdd.Enabled = True
            End If
        Else
            GrBoxSerialUnit_RdBtnNot.Enabled = True
            GrBoxSerialUnit_RdBtnAdd.Enabled = True
        End If
        ' Example: with low bits 3 and both DI input and serial chosen, both pairs are disabled
        ' after this pass.
        If (tOPUSE And &H80) <> 0 Then
            If ((SETTYPE And &H1) <> 0) And ((SETTYPE And &H2) <> 0) And ((SETTYPE And &H4) = 0) Then
                GrBoxdiinputUnit_RdBtnnot.Enabled = False
                GrBoxdiinputUnit_RdBtnadd.Enabled = False
            Else
                GrBoxdiinputUnit_RdBtnnot.Enabled = True
                GrBoxdiinputUnit_RdBtnadd.Enabled = True
            End If
        Else
            GrBoxdiinputUnit_RdBtnnot.Enabled = True
            GrBoxdiinputUnit_RdBtnadd.Enabled = True
        End If
        'heater config
        If (tOPUSE And &H20) <> 0 Then
            ' Choosing the heater alarm shows the current box and locks transmission and external
            ' setting.
            GrBoxInfo_GrBoxheatercurrentUnit.Visible = True
            GrBoxdensouUnit_RdBtnnot.Enabled = False
            GrBoxdensouUnit_RdBtnadd.Enabled = False
            GrBoxgaibuUnit_RdBtnnot.Enabled = False
            GrBoxgaibuUnit_RdBtnadd.Enabled = False
        Else
            GrBoxInfo_GrBoxheatercurrentUnit.Visible = False
            ' Without the heater alarm, transmission and external setting are locked only when EV2
            ' and heating/cooling are both added and DataRD(84) is not 19.
            If ((tOPUSE And &H2) <> 0) And ((tOPUSE And &H100) <> 0) AndAlso DataRD(84) <> 19 Then
                GrBoxdensouUnit_RdBtnnot.Enabled = False
                GrBoxdensouUnit_RdBtnadd.Enabled = False
                GrBoxgaibuUnit_RdBtnnot.Enabled = False
                GrBoxgaibuUnit_RdBtnadd.Enabled = False
            Else
                GrBoxdensouUnit_RdBtnnot.Enabled = True
                GrBoxdensouUnit_RdBtnadd.Enabled = True
                GrBoxgaibuUnit_RdBtnnot.Enabled = True
                GrBoxgaibuUnit_RdBtnadd.Enabled = True
            End If
        End If

        ' A set &H200 locks the heater alarm and hides the 20A/100A choice.
        If ((tOPUSE And &H200) <> 0) AndAlso tOPUSE <> 0 Then
            GrBoxheaterUnit_RdBtnnot.Enabled = False
            GrBoxheaterUnit_RdBtnadd.Enabled = False
            GrBoxInfo_GrBoxheatercurrentUnit.Visible = False
        Else
            GrBoxheaterUnit_RdBtnnot.Enabled = True
            GrBoxheaterUnit_RdBtnadd.Enabled = True
            If (tOPUSE And &H20) <> 0 Then
                GrBoxInfo_GrBoxheatercurrentUnit.Visible = True
            Else
                GrBoxInfo_GrBoxheatercurrentUnit.Visible = False
            End If
        End If

        ' This is the last rule applied, so DC24V wins. While it is added, EV2 and heating/cooling
        ' stay locked whatever the blocks above decided.
        If (tOPUSE And &H800) <> 0 Then
            GrBoxAlrm2Unit_RdBtnNot.Enabled = False
            GrBoxAlrm2Unit_RdBtnAdd.Enabled = False
            GrBoxHtCoolUnit_RdBtnNot.Enabled = False
            GrBoxHtCoolUnit_RdBtnAdd.Enabled = False
            GrBoxP24Unit_RdBtnNot.Enabled = True
            GrBoxP24Unit_RdBtnAdd.Enabled = True
        Else
            ' Without DC24V, the EV2 and heating/cooling rules from above are applied once more.
            ' Their Enabled states set here are final.
            If (tOPUSE And &H2) <> 0 Then
                If ((SETTYPE And &H1) <> 0) And ((SETTYPE And &H2) <> 0) And ((SETTYPE And &H4) = 0) Then
                    GrBoxHtCoolUnit_RdBtnNot.Enabled = False
                    GrBoxHtCoolUnit_RdBtnAdd.Enabled = False
                ElseIf ((tOPUSE And &H400) <> 0) And ((tOPUSE And &H200) <> 0) _
                    AndAlso DataRD(84) <> 19 Then
                    GrBoxHtCoolUnit_RdBtnNot.Enabled = False
                    GrBoxHtCoolUnit_RdBtnAdd.Enabled = False
                Else
                    GrBoxHtCoolUnit_RdBtnNot.Enabled = True
                    GrBoxHtCoolUnit_RdBtnAdd.Enabled = True
                End If
                GrBoxP24Unit_RdBtnNot.Enabled = False
                GrBoxP24Unit_RdBtnAdd.Enabled = False
            Else
                GrBoxHtCoolUnit_RdBtnNot.Enabled = True
                GrBoxHtCoolUnit_RdBtnAdd.Enabled = True
            End If
            ' These tests run in the same order as the earlier heating/cooling block, but the
            ' &H400/&H200 lock reads tOPUSE here. Choosing heating/cooling also locks DC24V.
            If (tOPUSE And &H100) <> 0 Then
                If ((tOPUSE And &H2) <> 0) AndAlso CDbl(DataRD(84)) = 19 Then
                    GrBoxAlrm2Unit_RdBtnNot.Enabled = True
                    GrBoxAlrm2Unit_RdBtnAdd.Enabled = True
                ElseIf ((SETTYPE And &H1) <> 0) And ((SETTYPE And &H2) <> 0) And ((SETTYPE And &H4) = 0) Then
                    GrBoxAlrm2Unit_RdBtnNot.Enabled = False
                    GrBoxAlrm2Unit_RdBtnAdd.Enabled = False
                ElseIf ((tOPUSE And &H400) <> 0) And ((tOPUSE And &H200) <> 0) Then
                    GrBoxAlrm2Unit_RdBtnNot.Enabled = False
                    GrBoxAlrm2Unit_RdBtnAdd.Enabled = False
                Else
                    GrBoxAlrm2Unit_RdBtnNot.Enabled = True
                    GrBoxAlrm2Unit_RdBtnAdd.Enabled = True
                End If
                GrBoxP24Unit_RdBtnNot.Enabled = False
                GrBoxP24Unit_RdBtnAdd.Enabled = False
            Else
                ' Without heating/cooling, EV2 is freed. The DC24V pair keeps whatever the EV2
                ' test above set.
                GrBoxAlrm2Unit_RdBtnNot.Enabled = True
                GrBoxAlrm2Unit_RdBtnAdd.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Change commits the pending words and updates the shared state that other code reads. Cancel
    ''' only closes the dialog.
    ''' </summary>
    Private Sub SubOp_BtnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubOp_BtnChange.Click, SubOp_BtnCancel.Click
        Dim result As String
        Dim OPUSE_TEMP As Short
        Dim SETTYPE_TEMP As Short

        ' Both buttons share this handler and are told apart by control name.
        Select Case sender.name
            Case "SubOp_BtnChange"
                ' The choices are compared with the pending values, not the device values. With no
                ' difference, the dialog closes without asking.
                If tOPUSE <> OPUSENew Or tSETTYPE <> SETTYPENew Then
                    ' Example: if OPUSENew is &H1 and DI input was removed, tOPUSE is 0, the words
                    ' differ and the question is asked.
                    result = MsgBox(My.Resources.msgbox022, MsgBoxStyle.YesNo, My.Resources.msg000)
                    If result = vbNo Then
                        ' Answering No skips Close, so the dialog stays open with the choices
                        ' intact.
                        GoTo label_FunBtnS
                    End If

                    ' The previous pending values are kept so the transition tests below compare
                    ' old against new.
                    OPUSE_TEMP = OPUSENew
                    SETTYPE_TEMP = SETTYPENew
                    ' The new words go into the pending values and into DataRD(135) and
                    ' DataRD(136). Bit 512 of OckStat and bit &H2000 of MonStat2 are then set by
                    ' Or, which leaves their other bits unchanged.
                    OPUSENew = tOPUSE
                    SETTYPENew = tSETTYPE
                    DataRD(135) = OPUSENew
                    DataRD(136) = SETTYPENew
                    OckStat = OckStat Or 512
                    MonStat2 = MonStat2 Or &H2000
                    ' The graph is removed before any logging range changes below.
                    Graph.graph_remove()
                    ' When heating/cooling is newly added, logging channels 2 and 3 are reset to
                    ' their full range.
                    If (OPUSE_TEMP And &H100) = 0 AndAlso (OPUSENew And &H100) <> 0 Then
                        ' n is declared inside each branch, so each Dim is local to its block and
                        ' the names do not clash.
                        Dim n As Integer
                        For n = 2 To 3
                            Logging_SH(n) = Logging_range_max(n)
                            Logging_SL(n) = Logging_range_min(n)
                        Next
                        ' Adding heating/cooling sets option_MV2 and optionchanged. Removing it
                        ' sets optionchanged and option_addtono, and leaves the ranges of channels
                        ' 2 and 3 unchanged.
                        option_MV2 = True
                        optionchanged = True
                    ElseIf (OPUSE_TEMP And &H100) <> 0 AndAlso (OPUSENew And &H100) = 0 Then
                        optionchanged = True
                        option_addtono = True
                    End If

                    ' When the heater alarm is newly added, the maximum for channels 4 and 5
                    ' follows the current choice. Example: 100A gives Logging_range_max = 100 and
                    ' Logging_SH = 100, with Logging_SL at Logging_range_min. 20A gives 20.
                    If (OPUSE_TEMP And &H20) = 0 AndAlso (OPUSENew And &H20) <> 0 Then
                        Dim n As Integer
                        If (OPUSENew And &H40) <> 0 Then
                            For n = 4 To 5
                                Logging_range_max(n) = 100
                            Next
                        Else
                            For n = 4 To 5
                                Logging_range_max(n) = 20
                            Next
                        End If
                        ' The bounds are copied only after the maximum is set, so SH picks up the
                        ' new value.
                        For n = 4 To 5
                            Logging_SH(n) = Logging_range_max(n)
                            Logging_SL(n) = Logging_range_min(n)
                        Next
                        optionchanged = True
                        option_CT = True
                    ElseIf (OPUSENew And &H20) <> 0 AndAlso (OPUSE_TEMP And &H40) = 0 AndAlso (OPUSENew And &H40) <> 0 Then
                        ' This branch is reached only when the heater alarm was kept: the first
                        ' test failed while the new word has &H20. It handles a move from 20A to
                        ' 100A, so channels 4 and 5 get 100.
                        Dim n As Integer
                        For n = 4 To 5
                            Logging_range_max(n) = 100
                            Logging_SH(n) = Logging_range_max(n)
                            Logging_SL(n) = Logging_range_min(n)
                        Next
                        optionchanged = True
                        option_CT = True
                    ElseIf (OPUSENew And &H20) <> 0 AndAlso (OPUSE_TEMP And &H40) <> 0 AndAlso (OPUSENew And &H40) = 0 Then
                        ' With the heater alarm kept and the current moved from 100A to 20A,
                        ' channels 4 and 5 get 20.
                        Dim n As Integer
                        For n = 4 To 5
                            Logging_range_max(n) = 20
                            Logging_SH(n) = Logging_range_max(n)
                            Logging_SL(n) = Logging_range_min(n)
                        Next
                        optionchanged = True
                        option_CT = True
                    ElseIf (OPUSENew And &H20) <> 0 Then
                        ' With the heater alarm kept, channels 4 and 5 are also reset when output1
                        ' moves away from A (field 2).
                        If ((SETTYPENew And &H18) / &H8 <> 2) AndAlso ((SETTYPE_TEMP And &H18) / &H8 = 2) Then
                            ' Example: SETTYPE_TEMP &H10 gives field 2 (A) and SETTYPENew &H08
                            ' gives field 1, so the ranges are reset. The maximum comes from &H40,
                            ' as in the newly added case. Removing the heater alarm matches no
                            ' branch and leaves channels 4 and 5 as they were.
                            Dim n As Integer
                            If (OPUSENew And &H40) <> 0 Then
                                For n = 4 To 5
                                    Logging_range_max(n) = 100
                                Next
                            Else
                                For n = 4 To 5
                                    Logging_range_max(n) = 20
                                Next
                            End If
                            For n = 4 To 5
                                Logging_SH(n) = Logging_range_max(n)
                                Logging_SL(n) = Logging_range_min(n)
                            Next
                            optionchanged = True
                            option_CT = True

                        End If
                    End If

                    ' A confirmed DataRD(84) reset is applied only here, at commit.
                    If changeEV2typeflg Then
                        ' The flag is cleared and DataRD(84) is set to 0. MainDisp's text box for
                        ' entry 84 is rebuilt through MakeText, and MakeDataRD is then called with
                        ' 85 and 0.
                        changeEV2typeflg = False
                        DataRD(84) = 0
                        MainDisp.BCSText(84).Text = MakeText(85, DataRD(84), False)
                        MakeDataRD(85, 0)
                    End If
                    ' MoziShow and the graph refresh run for every committed change, after all the
                    ' shared values above are set.
                    MoziShow()
                    ' The graph input refresh runs only when bit 0 of UctPStat is set.
                    If UctPStat And &H1 Then
                        Graph.input_change()
                    End If
                End If
                ' Close runs after a commit and also when nothing differed. A No answer jumps past
                ' it to the label.
                Me.Close()
            Case "SubOp_BtnCancel"
                Me.Close()
        End Select

' The label sits at the very end, so the GoTo leaves the handler with nothing further done.
label_FunBtnS:
    End Sub

End Class
