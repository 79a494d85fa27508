''' <summary>
''' Lets the user pick one value for an item from a column layout of radio buttons and, on OK,
''' records a changed choice into shared state. The caller fills TxtnCom with the item number and
''' TxtValue with the current value before the form loads. Load reads both, decides how many buttons
''' to build and which resource captions they get, places them in columns, and checks the button
''' that matches the current value. Validating a button, or pressing Enter on it, writes its index
''' to TxtValue and its four-digit hex form to TxtKekka. BtnOk_Click compares that against the
''' starting value to decide whether to update OCK.Sdt and MonStat.
''' </summary>
Public Class SubDisp_Select
    ''' <summary>
    ''' Buttons built in Load; each one's TabIndex equals its array index, so key handlers can find
    ''' a button from its TabIndex.
    ''' </summary>
    Public MyOpt() As RadioButton
    ''' <summary>
    ''' Starting value read from TxtValue in Load, kept so BtnOk_Click can tell whether the
    ''' selection changed.
    ''' </summary>
    Dim DataSD As Short
    ''' <summary>
    ''' Item number read from TxtnCom; items 33, 85 and 107 get special handling in Load and
    ''' BtnOk_Click.
    ''' </summary>
    Dim nCom As Short
    '-----------------------------------------------------------------------------
    '   処理概要：不調項目選択ボタン（キャンセル）のクリック処理
    '   引数　　：ByVal sender As System.Object
    '   　　　　：ByVal e As System.EventArgs
    '   戻り値　：なし
    '   備考　　：
    '-----------------------------------------------------------------------------
    Private Sub SubSelect_BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' Cancel leaves MonStat and OCK.Sdt untouched; BtnOk_Click also receives this click, but
        ' its BtnCancel case only closes.
        Close()
    End Sub

    '-----------------------------------------------------------------------------
    '   処理概要：ラジオボタンのEnterキー処理
    '   引数　　：ByVal sender As System.Object
    '   　　　　：ByVal e As System.Windows.Forms.KeyPressEventArgs
    '   戻り値　：なし
    '   備考　　：
    '-----------------------------------------------------------------------------
    Private Sub OptButton_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.Handled = True Then
            Exit Sub
        End If

        Dim KeyAscii As Char = e.KeyChar
        ' Esc acts as Cancel and Enter as OK, so the form can be driven from the keyboard alone.
        Select Case KeyAscii
            Case ChrW(27)
                BtnCancel.PerformClick()
            Case ChrW(13)
                ' Validated only fires when focus leaves a button, so Enter calls it directly to
                ' load TxtValue and TxtKekka from the button that got the key before OK reads
                ' them.
                OptButton_Validated(MyOpt(sender.tabindex), Nothing)
                BtnOK.PerformClick()
        End Select

    End Sub

    '-----------------------------------------------------------------------------
    '   処理概要：ラジオボタンの選択値設定
    '   引数　　：ByVal sender As System.Object
    '   　　　　：ByVal e As System.EventArgs
    '   戻り値　：なし
    '   備考　　：
    '-----------------------------------------------------------------------------
    Sub OptButton_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Index As Short
        Dim sData As String

        Index = Val(sender.tabindex)
        ' The index is padded to four hex digits, e.g. tab index 10 gives Hex "A", then "0000A",
        ' and Right keeps "000A".
        sData = Microsoft.VisualBasic.Right("0000" & Hex(Index), 4)
        ' TxtValue is overwritten here with the selected index; BtnOk_Click reads it back as the
        ' new value.
        TxtValue.Text = Index.ToString()
        TxtKekka.Text = sData


    End Sub


    '-----------------------------------------------------------------------------
    '   処理概要：フォームの初期化
    '   引数　　：なし
    '   戻り値　：なし
    '   備考　　：
    '-----------------------------------------------------------------------------
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.Text = My.Resources.msg037
        ' Form and button captions come from resources rather than the designer.
        BtnCancel.Text = My.Resources.msg066

    End Sub

    '-----------------------------------------------------------------------------
    '   処理概要：ローカルデータの設定
    '   引数　　：ByVal sender As System.Object
    '   　　　　：ByVal e As System.EventArgs
    '   戻り値　：なし
    '   備考　　：
    '-----------------------------------------------------------------------------
    Private Sub SubDisp_Select_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim nChk As Integer
        Dim a As Single
        Dim b As Single
        Dim OptPos As Short
        Dim shtHi As Short
        Dim shtPos As Short
        Dim i As Short

        '共通アイテム参照パラメータ
        Dim shtMSG_REFit(31) As Short


        '共通アイテム参照パラメータ
        shtMSG_REFit(0) = 0
        ' Table of starting caption numbers, one per group. Load indexes it with bits of Com_Sbt
        ' and adds the button index to the result to build each Selmsg resource key.
        shtMSG_REFit(1) = 179
        shtMSG_REFit(2) = 185
        shtMSG_REFit(3) = 9
        shtMSG_REFit(4) = 45

        shtMSG_REFit(5) = 0
        shtMSG_REFit(6) = 0
        shtMSG_REFit(7) = 64
        shtMSG_REFit(8) = 93
        shtMSG_REFit(9) = 0

        shtMSG_REFit(10) = 0
        shtMSG_REFit(11) = 80
        shtMSG_REFit(12) = 197
        shtMSG_REFit(13) = 97
        shtMSG_REFit(14) = 167

        shtMSG_REFit(15) = 195
        shtMSG_REFit(16) = 173
        shtMSG_REFit(17) = 175
        shtMSG_REFit(18) = 177
        shtMSG_REFit(19) = 116

        shtMSG_REFit(20) = 118
        shtMSG_REFit(21) = 122
        shtMSG_REFit(22) = 125
        shtMSG_REFit(23) = 90
        shtMSG_REFit(24) = 95

        shtMSG_REFit(25) = 100
        shtMSG_REFit(26) = 128
        shtMSG_REFit(27) = 130
        shtMSG_REFit(28) = 135
        shtMSG_REFit(29) = 147

        shtMSG_REFit(30) = 102
        shtMSG_REFit(31) = 169

        '初期位置
        a = (MainDisp.Width - Width) / 2 + MainDisp.Left
        b = (MainDisp.Height - Height) / 2 + MainDisp.Top
        ' a and b centre the form over MainDisp; e.g. MainDisp 800 wide at Left 100 and this form
        ' 400 wide give a = 300. Negative results are clamped to 0 so the top-left corner never
        ' gets a negative coordinate.
        If b < 0 Then b = 0
        If a < 0 Then a = 0
        Top = CInt(b)
        Left = CInt(a)
        ' TxtnCom and TxtValue must be set before the form loads; an empty item number closes the
        ' form.
        If TxtnCom.Text = "" Then
            Close()
        End If

        '初期選択位置の設定
        shtHi = OCK.SHI.HightSet
        nCom = Val(TxtnCom.Text)
        DataSD = Val(TxtValue.Text)
        ' The &H1F00 mask keeps five bits of the item's Com_Sbt entry, and the result of RollRight
        ' with 8 indexes the 32-entry table above to give the first caption number.
        OptPos = shtMSG_REFit(Header.RollRight(Com_Sbt(nCom) And &H1F00, 8))
        Select Case nCom
            Case 33
                ' Item 33 shows two buttons captioned from number 182 unless OCK.PID equals
                ' Ecst._ATStat, in which case the table values stay.
                If OCK.PID <> Ecst._ATStat Then
                    OptPos = 182
                    shtHi = 1

                End If
                '充填量補正制御有
            Case 107    'パック詰め量不足
                ' Item 107 has three DataRD(83)/DataRD(84)/OPUSENew combinations, each giving two
                ' buttons. Captions start at 191 for the first two and at 193 for the third. Any
                ' other combination keeps the table values.
                If Val(DataRD(83)) = 18 AndAlso Val(DataRD(84)) <> 18 Then
                    OptPos = 191
                    shtHi = 1
                ElseIf (OPUSENew And 2) = 0 AndAlso Val(DataRD(83)) = 18 AndAlso Val(DataRD(84)) = 18 Then
                    OptPos = 191
                    shtHi = 1
                ElseIf (OPUSENew And 2) <> 0 AndAlso Val(DataRD(83)) <> 18 AndAlso Val(DataRD(84)) = 18 Then
                    OptPos = 193
                    shtHi = 1
                End If
                '充填量補正制御有
        End Select

        ' Holds shtHi + 1 buttons, indexes 0 to shtHi.
        ReDim MyOpt(shtHi)

        For i = 0 To shtHi
            MyOpt(i) = New RadioButton
            ' Columns hold 10 buttons when shtHi is 18 or 19, and 12 otherwise. shtPos is the row
            ' inside the column; e.g. i = 13 with 12 per column gives row 1.
            If shtHi = 18 Or shtHi = 19 Then
                shtPos = IIf(i < 10, i, IIf(i < 20, i - 10, i - 20))
            Else
                shtPos = IIf(i < 12, i, IIf(i < 24, i - 12, i - 24))
            End If

            With MyOpt(i)
                .Name = "MyOpt" & Format(i, "00")
                ' Rows are 25 pixels apart starting at 20, so row 1 sits at Top 45.
                .Top = 20 + 25 * shtPos
                .AutoSize = True
                If shtHi = 18 Or shtHi = 19 Then
                    ' CInt(True) is -1 and Abs turns it into 1, so each column boundary passed
                    ' adds 240; e.g. i = 25 with 12 per column gives Left 20 + 240 + 240 = 500.
                    .Left = 20 + 240 * Math.Abs(CInt(i > 9)) + 240 * Math.Abs(CInt(i > 19))
                Else
                    .Left = 20 + 240 * Math.Abs(CInt(i > 11)) + 240 * Math.Abs(CInt(i > 23))
                End If
                .Font = New Font("MS UI Gothic", 10)
                ' TabIndex must equal the array index, because OptButton_Validated and
                ' OptButton_KeyPress derive the button and value from it.
                .TabIndex = i
                With My.Resources.ResourceManager
                    ' Caption key is the start number plus the index in three digits, e.g. OptPos
                    ' 182 and i = 1 give "Selmsg183".
                    MyOpt(i).Text = .GetString("Selmsg" & Format(CShort(OptPos + i), "000"))
                End With
            End With

            ' 操作アイテムに登録
            GrBoxName.Controls.Add(MyOpt(i))

            ' イベントメソッドの追加
            AddHandler MyOpt(i).Validated, AddressOf OptButton_Validated
            ' Validated keeps TxtValue in step with the button the user leaves; KeyPress gives
            ' Esc/Enter handling.
            AddHandler MyOpt(i).KeyPress, AddressOf OptButton_KeyPress

        Next

        '不調項目選択
        If DataSD > shtHi Then
            'ほぐし前
            If nCom = 107 Then


                If shtHi = 1 Then


                    ' Maps the stored value onto the two buttons with the same DataRD/OPUSENew
                    ' tests used when choosing OptPos. In the first two cases, 0 and 2 check the
                    ' first button and other values check the second. In the third case, 0 and 1
                    ' check the first button.
                    If Val(DataRD(83)) = 18 AndAlso Val(DataRD(84)) <> 18 Then

                        If DataSD = 0 Or DataSD = 2 Then
                            MyOpt(0).Checked = True
                            nChk = 0
                        Else
                            MyOpt(1).Checked = True
                            nChk = 1
                        End If

                    ElseIf (OPUSENew And 2) = 0 AndAlso Val(DataRD(83)) = 18 AndAlso Val(DataRD(84)) = 18 Then


                        If DataSD = 0 Or DataSD = 2 Then
                            MyOpt(0).Checked = True
                            nChk = 0
                        Else
                            MyOpt(1).Checked = True
                            nChk = 1
                        End If
                    ElseIf (OPUSENew And 2) <> 0 AndAlso Val(DataRD(83)) <> 18 AndAlso Val(DataRD(84)) = 18 Then

                        If DataSD = 0 Or DataSD = 1 Then
                            MyOpt(0).Checked = True
                            nChk = 0
                        Else
                            MyOpt(1).Checked = True
                            nChk = 1
                        End If
                    Else


                        ' No DataRD combination matched, so the first button is the default.
                        MyOpt(0).Checked = True
                        nChk = 0
                    End If
                Else


                    MyOpt(0).Checked = True
                    nChk = 0
                End If


            Else
                ' A value beyond the last button cannot be shown directly, so the first button is
                ' checked.
                MyOpt(0).Checked = True
                nChk = 0
            End If
        Else
            ' Clamping negatives to 0 keeps MyOpt(DataSD) below within the array bounds.
            If DataSD < 0 Then DataSD = 0
            If nCom = 107 Then

                If shtHi = 1 Then

                    ' Same mapping as the out-of-range branch. If none of the three combinations
                    ' match, no button is checked and nChk stays 0.
                    If Val(DataRD(83)) = 18 AndAlso Val(DataRD(84)) <> 18 Then

                        If DataSD = 0 Or DataSD = 2 Then
                            MyOpt(0).Checked = True
                            nChk = 0
                        Else
                            MyOpt(1).Checked = True
                            nChk = 1
                        End If

                    ElseIf (OPUSENew And 2) = 0 AndAlso Val(DataRD(83)) = 18 AndAlso Val(DataRD(84)) = 18 Then


                        If DataSD = 0 Or DataSD = 2 Then
                            MyOpt(0).Checked = True
                            nChk = 0
                        Else
                            MyOpt(1).Checked = True
                            nChk = 1
                        End If
                    ElseIf (OPUSENew And 2) <> 0 AndAlso Val(DataRD(83)) <> 18 AndAlso Val(DataRD(84)) = 18 Then


                        If DataSD = 0 Or DataSD = 1 Then
                            MyOpt(0).Checked = True
                            nChk = 0
                        Else
                            MyOpt(1).Checked = True
                            nChk = 1
                        End If
                    End If
                Else
                    ' DataSD is now between 0 and shtHi, so it indexes a button directly.
                    MyOpt(DataSD).Checked = True
                    nChk = DataSD
                End If
            Else
                MyOpt(DataSD).Checked = True
                nChk = DataSD
            End If


        End If

        If nCom = 85 Then
            ' For item 85, the last button's visibility depends on SETTYPE bits 1 and 2 set with 4
            ' clear, or on OPUSE bits 2 and &H100 with DataRD(84).
            If (SETTYPE And 1) <> 0 AndAlso (SETTYPE And 2) <> 0 AndAlso (SETTYPE And 4) = 0 Then

                MyOpt(shtHi).Visible = True
            ElseIf (OPUSE And 2) <> 0 AndAlso (OPUSE And &H100) <> 0 Then
                If DataRD(84) <> 19 Then

                    MyOpt(shtHi).Visible = False

                End If
            End If

        End If


        ' Sets CausesValidation on the initially checked button, so leaving it raises Validated
        ' and refreshes TxtValue.
        MyOpt(nChk).CausesValidation = True


        If shtHi = 18 Or shtHi = 19 Then
            ' The group box is sized to the first column's last row plus 35; e.g. 10 per column
            ' gives MyOpt(9).Top 245 and a height of 280, and shtHi 1 gives 45 + 35 = 80.
            GrBoxName.Height = MyOpt(9).Top + 35
        Else
            GrBoxName.Height = MyOpt(Math.Min(shtHi, 11)).Top + 35
        End If
        '------------------------------------------------------------------------------------------
        'OK / Cancelボタン
        '------------------------------------------------------------------------------------------
        BtnOK.Top = GrBoxName.Height + 40
        ' Buttons sit 40 below the group box and the form is 100 taller than their Top, so the
        ' form height follows the number of rows.
        BtnCancel.Top = BtnOK.Top

        'フォーム表示高さの設定
        Height = BtnOK.Top + 100


    End Sub

    '-----------------------------------------------------------------------------
    '   処理概要：OKボタンのクリック処理
    '   引数　　：ByVal sender As System.Object
    '   　　　　：ByVal e As System.EventArgs
    '   戻り値　：なし
    '   備考　　：
    '-----------------------------------------------------------------------------
    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click, BtnCancel.Click
        ' This handler serves both buttons, so the sender's name picks the action.
        Select Case sender.name
            Case "BtnOK"

                'ほぐし前
                If nCom = 107 Then
                    ' For item 107, stored values 0 to 3 map onto only two buttons, so a change is
                    ' detected by the button moving, not by comparing DataSD with TxtValue.
                    If Val(DataRD(83)) = 18 AndAlso Val(DataRD(84)) <> 18 Then

                        ' DataSD 1 or 3 started on the second button, so choosing the first button
                        ' (value 0) is a change and is recorded as "0000".
                        If DataSD = 1 Or DataSD = 3 Then

                            'ＳＤが"0000"決定の時
                            If Val(TxtValue.Text) = 0 Then
                                ' Each record step sets MonStat bit 1024 and fills OCK.Sdt with
                                ' the item, the numeric value and its four-digit text.
                                MonStat = MonStat Or 1024
                                OCK.Sdt.shtKmk = Val(TxtnCom.Text)
                                OCK.Sdt.shtData = 0
                                OCK.Sdt.strData = "0000"
                                ' With MonStat bit 8 set, bits 2048 and 4096 are cleared and 512
                                ' is set; otherwise 2048 and 4096 are set.
                                If MonStat And 8 Then
                                    MonStat = MonStat And (Not (2048 Or 4096))
                                    MonStat = MonStat Or 512
                                Else
                                    MonStat = MonStat Or (2048 Or 4096)
                                End If
                            End If
                            'ＳＤが"0001"決定の時
                        Else


                            ' DataSD 0 or 2 started on the first button, so choosing the second
                            ' (value 1) is recorded as "0001".
                            If Val(TxtValue.Text) = 1 Then
                                MonStat = MonStat Or 1024
                                OCK.Sdt.shtKmk = Val(TxtnCom.Text)
                                OCK.Sdt.shtData = 1
                                OCK.Sdt.strData = "0001"
                                If MonStat And 8 Then
                                    MonStat = MonStat And (Not (2048 Or 4096))
                                    MonStat = MonStat Or 512
                                Else
                                    MonStat = MonStat Or (2048 Or 4096)
                                End If

                            End If
                        End If

                    ElseIf (OPUSENew And 2) = 0 AndAlso Val(DataRD(83)) = 18 AndAlso Val(DataRD(84)) = 18 Then


                        If DataSD = 1 Or DataSD = 3 Then

                            'ＳＤが"0000"決定の時
                            If Val(TxtValue.Text) = 0 Then
                                MonStat = MonStat Or 1024
                                OCK.Sdt.shtKmk = Val(TxtnCom.Text)
                                OCK.Sdt.shtData = 0
                                OCK.Sdt.strData = "0000"
                                If MonStat And 8 Then
                                    MonStat = MonStat And (Not (2048 Or 4096))
                                    MonStat = MonStat Or 512
                                Else
                                    MonStat = MonStat Or (2048 Or 4096)
                                End If
                            End If
                            'ＳＤが"0001"決定の時
                        Else

                            If Val(TxtValue.Text) = 1 Then
                                MonStat = MonStat Or 1024
                                OCK.Sdt.shtKmk = Val(TxtnCom.Text)
                                OCK.Sdt.shtData = 1
                                OCK.Sdt.strData = "0001"
                                If MonStat And 8 Then
                                    MonStat = MonStat And (Not (2048 Or 4096))
                                    MonStat = MonStat Or 512
                                Else
                                    MonStat = MonStat Or (2048 Or 4096)
                                End If
                            End If
                        End If

                        '充填量補正制御有
                    ElseIf (OPUSENew And 2) <> 0 AndAlso Val(DataRD(83)) <> 18 AndAlso Val(DataRD(84)) = 18 Then

                        ' In this combination the first button covers 0 and 1, so DataSD 2 or 3
                        ' started on the second; moving to the first records "0000".
                        If DataSD = 2 Or DataSD = 3 Then

                            'ＳＤが"0000"決定の時
                            If Val(TxtValue.Text) = 0 Then
                                MonStat = MonStat Or 1024
                                OCK.Sdt.shtKmk = Val(TxtnCom.Text)
                                OCK.Sdt.shtData = 0
                                OCK.Sdt.strData = "0000"
                                If MonStat And 8 Then
                                    MonStat = MonStat And (Not (2048 Or 4096))
                                    MonStat = MonStat Or 512
                                Else
                                    MonStat = MonStat Or (2048 Or 4096)
                                End If
                            End If
                            'ＳＤが"0002"決定の時
                        Else


                            ' Moving from the first button to the second records value 2 and
                            ' "0002", not the button index 1.
                            If Val(TxtValue.Text) = 1 Then
                                MonStat = MonStat Or 1024
                                OCK.Sdt.shtKmk = Val(TxtnCom.Text)
                                OCK.Sdt.shtData = 2
                                OCK.Sdt.strData = "0002"
                                If MonStat And 8 Then
                                    MonStat = MonStat And (Not (2048 Or 4096))
                                    MonStat = MonStat Or 512
                                Else
                                    MonStat = MonStat Or (2048 Or 4096)
                                End If

                            End If
                        End If
                    Else


                        ' No combination matched, so a plain comparison of the starting and new
                        ' values decides whether to record.
                        If DataSD <> Val(TxtValue.Text) Then
                            MonStat = MonStat Or 1024
                            OCK.Sdt.shtKmk = Val(TxtnCom.Text)
                            OCK.Sdt.shtData = Val(TxtValue.Text)
                            OCK.Sdt.strData = TxtKekka.Text


                            If MonStat And 8 Then
                                MonStat = MonStat And (Not (2048 Or 4096))
                                MonStat = MonStat Or 512
                            Else
                                MonStat = MonStat Or (2048 Or 4096)
                            End If

                        End If
                    End If
                ElseIf nCom = 33 Then
                    '充填量補正制御有
                    If DataSD <> Val(TxtValue.Text) Then   'OK->NGだけ
                        MonStat = MonStat Or 1024
                        OCK.Sdt.shtKmk = Val(TxtnCom.Text)
                        OCK.Sdt.shtData = Val(TxtValue.Text)
                        OCK.Sdt.strData = TxtKekka.Text
                        If MonStat And 8 Then
                            MonStat = MonStat And (Not (2048 Or 4096))
                            MonStat = MonStat Or 512
                        Else
                            MonStat = MonStat Or (2048 Or 4096)
                        End If
                    ElseIf DataSD = 2 AndAlso (MonStat And 8) <> 0 AndAlso (STATUS And 512) = 0 Then   'NGのまま
                        MonStat = MonStat Or 1024
                        OCK.Sdt.shtKmk = Val(TxtnCom.Text)
                        OCK.Sdt.shtData = Val(TxtValue.Text)
                        OCK.Sdt.strData = TxtKekka.Text
                        If MonStat And 8 Then
                            MonStat = MonStat And (Not (2048 Or 4096))
                            MonStat = MonStat Or 512
                        Else
                            MonStat = MonStat Or (2048 Or 4096)
                        End If
                    End If
                Else


                    ' All other items record only when the selected index differs from the
                    ' starting value, storing the index and its hex text from TxtKekka.
                    If DataSD <> Val(TxtValue.Text) Then
                        MonStat = MonStat Or 1024
                        OCK.Sdt.shtKmk = Val(TxtnCom.Text)
                        OCK.Sdt.shtData = Val(TxtValue.Text)
                        OCK.Sdt.strData = TxtKekka.Text
                        If MonStat And 8 Then
                            MonStat = MonStat And (Not (2048 Or 4096))
                            MonStat = MonStat Or 512
                        Else
                            MonStat = MonStat Or (2048 Or 4096)
                        End If
                    End If


                End If

            ' Cancel records nothing and falls through to Close.
            Case "BtnCancel"

        End Select

        ' Both buttons close the form after any recording.
        Close()

    End Sub

End Class
