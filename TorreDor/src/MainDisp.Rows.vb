' Builds the runtime controls of MainDisp's six tab pages, then adds a pattern-guide control and
' its captions to the third group box. BtnTxtlbl_Make creates 14 group boxes and 118 rows, each
' made of a button, a value box and a side label that share one index from 0 to 117, so the same
' index picks the group and row for all three. UctLoad creates uct inside tabgrb(2), so
' BtnTxtlbl_Make must run first. PaternLoad reads uct's bounds and the positions of value boxes 5
' to 31, so it needs both earlier steps to have run. All controls live in class-level arrays and
' fields shared with the rest of the form.
Imports System.Text
Imports System.Drawing.Drawing2D
Imports TorreDor.My.Resources

Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sizes and stacks the group boxes, then fills them in three passes over indices 0 to 117
    ''' (buttons, value boxes, side labels). Each pass places a control from the Top of the button
    ''' with the same index, so the button pass must come first.
    ''' </summary>
    Private Sub BtnTxtlbl_Make()
        Dim Ctr As Integer = 0

        ' Upper bound 117 gives 118 elements; every loop and Select range below assumes this
        ' count, so resizing means editing all of them together.
        ReDim BCSBut(117)
        ReDim BCSText(117)
        ReDim BCSLbl(117)
        ReDim tabgrb(13)

        For Ctr = 0 To 13
            tabgrb(Ctr) = New System.Windows.Forms.GroupBox
            With tabgrb(Ctr)
                .Name = "Tab_grb" & Ctr.ToString
                .Left = 5
                ' Groups 0 to 2 share the tabgrb00 title. From group 3 the resource key is shifted
                ' down by two, so Ctr 5 reads "tabgrb03" and Ctr 13 reads "tabgrb11".
                Select Case Ctr
                    Case 0, 1, 2
                        .Text = tabgrb00
                    Case Else
                        Dim str As String
                        str = Format(Ctr - 2, "00")
                        .Text = [My].Resources.ResourceManager.GetString("tabgrb" & str)

                End Select

            End With
        Next

        ' No Top is set here, so this box keeps the default Top of a new control.
        With tabgrb(0)
            .Width = TabPage1.Width - 10
            .Height = 45
        End With

        With tabgrb(1)
            .Top = 5
            .Width = TabPage1.Width - 10
            .Height = 119
            .Top = 5
        End With
        ' 20160902 >>>>
        With tabgrb(2)
            .Width = TabPage1.Width - 10
            ' Leaves 205 px of TabPage1's height for the remaining space below this box.
            .Height = TabPage1.Height - 5 - 200
            .Top = 5
        End With
        ' 20160902 <<<<<<
        With tabgrb(3)
            .Width = TabPage2.Width - 10
            .Height = 407
            .Top = 5
        End With

        With tabgrb(4)
            .Width = TabPage2.Width - 10
            .Height = 190
            ' Placed 10 px below tabgrb(3)'s Bottom, so tabgrb(3) must be sized and positioned
            ' before this line; the same chaining holds for groups 6, 7, 8 and 13.
            .Top = tabgrb(3).Bottom + 10
        End With

        With tabgrb(5)
            .Width = TabPage3.Width - 10
            .Height = 165
            .Top = 5
        End With
        With tabgrb(6)
            .Width = TabPage3.Width - 10
            .Height = 165
            .Top = tabgrb(5).Bottom + 10
        End With
        With tabgrb(7)
            .Width = TabPage3.Width - 10
            .Height = 70
            .Top = tabgrb(6).Bottom + 10
        End With
        With tabgrb(8)
            .Width = TabPage3.Width - 10
            .Height = 70
            .Top = tabgrb(7).Bottom + 10
        End With


        With tabgrb(9)
            .Width = TabPage4.Width - 10
            .Height = 240
            .Top = 5
        End With


        With tabgrb(10)
            .Width = TabPage5.Width - 10
            .Height = 335
            .Top = 5
        End With


        With tabgrb(11)
            .Width = TabPage6.Width - 10
            .Height = 410
            .Top = 5
        End With

        With tabgrb(12)
            .Width = TabPage1.Width - 10
            .Height = 176
            '20160902
            .Top = TabPage1.Bottom - 166 - 45
        End With

        With tabgrb(13)
            .Width = TabPage6.Width - 10
            .Height = 95
            .Top = tabgrb(11).Bottom + 10
        End With

        '******************************
        'タブへgrb1(ｸﾞﾙｰﾌﾟ)追加
        '******************************
        TabPage1.Controls.Add(tabgrb(0))
        TabPage1.Controls.Add(tabgrb(1))
        TabPage1.Controls.Add(tabgrb(2))

        TabPage2.Controls.Add(tabgrb(3))
        TabPage2.Controls.Add(tabgrb(4))

        TabPage3.Controls.Add(tabgrb(5))
        TabPage3.Controls.Add(tabgrb(6))
        TabPage3.Controls.Add(tabgrb(7))
        TabPage3.Controls.Add(tabgrb(8))

        TabPage4.Controls.Add(tabgrb(9))
        TabPage5.Controls.Add(tabgrb(10))
        TabPage6.Controls.Add(tabgrb(11))
        TabPage6.Controls.Add(tabgrb(13))

        ' tabgrb(12) goes on TabPage1 even though its index follows the TabPage6 groups.
        TabPage1.Controls.Add(tabgrb(12))

        For Ctr = 0 To 117
            BCSBut(Ctr) = New System.Windows.Forms.Button
            BCSText(Ctr) = New System.Windows.Forms.Label
            BCSLbl(Ctr) = New System.Windows.Forms.Label

            With BCSBut(Ctr)
                .AutoSize = False
                ' Names are one-based, so index 0 becomes "BCS_but001".
                .Name = "BCS_but" & Format(Ctr + 1, "000")

                .TextAlign = ContentAlignment.MiddleLeft
                ' Buttons 0 to 113 read keys btn001 to btn114. Buttons 114 and up skip nine keys,
                ' so index 114 reads btn124.
                If Ctr < 114 Then
                    .Text = [My].Resources.ResourceManager.GetString("btn" & Format(Ctr + 1, "000"))
                Else
                    .Text = [My].Resources.ResourceManager.GetString("btn" & Format(Ctr + 1 + 9, "000"))
                End If

                ' Index 117 is given the "btn127" key explicitly.
                If Ctr = 117 Then
                    .Text = [My].Resources.ResourceManager.GetString("btn" & "127")
                End If

                .Left = 10                       'ボタン左の位置
                .Width = 250                       '幅
                .Height = 22

                .TabIndex = Ctr
                ' Tag holds the zero-based index as text, the same value used in TabIndex.
                .Tag = Ctr.ToString
                .BackColor = Color.Transparent
                ' Called once per button with the same second argument for every button.
                rectanglebut(BCSBut(Ctr), "Button_BCx1")
            End With


            '接点表示用
            With BCSLbl(Ctr)
                .AutoSize = False
                .Name = "BCS_lbl" & Format(Ctr + 1, "000")
                .Width = 100                       '幅
                .Height = 22
                .TabIndex = Ctr
                .Tag = Ctr.ToString
            End With
        Next

        '******************************
        '各グループにラベル追加
        '******************************

        For Ctr = 0 To 117
            ' The first button in a group sits at Top 15 (20 in group 12). Each later one is 24 px
            ' lower per step from that first index, e.g. index 3 in group 1 gets (3-1)*24+15 = 63.
            Select Case Ctr
                Case 0
                    BCSBut(Ctr).Top = 15
                    tabgrb(0).Controls.Add(BCSBut(Ctr))
                Case 1
                    BCSBut(Ctr).Top = 15
                    tabgrb(1).Controls.Add(BCSBut(Ctr))
                Case 2, 3, 4
                    BCSBut(Ctr).Top = (Ctr - 1) * 24 + 15
                    tabgrb(1).Controls.Add(BCSBut(Ctr))
                Case 5
                    BCSBut(Ctr).Top = 15
                    tabgrb(2).Controls.Add(BCSBut(Ctr))
                    ' Row 5 and rows 6 to 31 are added to tabgrb(2) but hidden; their value boxes
                    ' below stay visible.
                    BCSBut(Ctr).Visible = False                      '非表示追加20160902
                Case 6 To 31
                    BCSBut(Ctr).Top = (Ctr - 5) * 24 + 15
                    tabgrb(2).Controls.Add(BCSBut(Ctr))
                    BCSBut(Ctr).Visible = False                      '非表示追加20160902
                Case 32
                    BCSBut(Ctr).Top = 15
                    tabgrb(3).Controls.Add(BCSBut(Ctr))
                Case 33 To 47
                    BCSBut(Ctr).Top = (Ctr - 32) * 24 + 15
                    tabgrb(3).Controls.Add(BCSBut(Ctr))
                Case 48
                    BCSBut(Ctr).Top = 15
                    tabgrb(4).Controls.Add(BCSBut(Ctr))
                Case 49 To 54
                    BCSBut(Ctr).Top = (Ctr - 48) * 24 + 15
                    tabgrb(4).Controls.Add(BCSBut(Ctr))
                Case 55
                    BCSBut(Ctr).Top = 15
                    tabgrb(5).Controls.Add(BCSBut(Ctr))
                Case 56 To 60
                    BCSBut(Ctr).Top = (Ctr - 55) * 24 + 15
                    tabgrb(5).Controls.Add(BCSBut(Ctr))
                Case 61
                    BCSBut(Ctr).Top = 15
                    tabgrb(6).Controls.Add(BCSBut(Ctr))
                Case 62 To 66
                    BCSBut(Ctr).Top = (Ctr - 61) * 24 + 15
                    tabgrb(6).Controls.Add(BCSBut(Ctr))
                Case 67
                    BCSBut(Ctr).Top = 15
                    tabgrb(7).Controls.Add(BCSBut(Ctr))
                Case 68
                    BCSBut(Ctr).Top = (Ctr - 67) * 24 + 15
                    tabgrb(7).Controls.Add(BCSBut(Ctr))
                Case 69
                    BCSBut(Ctr).Top = 15
                    tabgrb(8).Controls.Add(BCSBut(Ctr))
                Case 70
                    BCSBut(Ctr).Top = (Ctr - 69) * 24 + 15
                    tabgrb(8).Controls.Add(BCSBut(Ctr))
                Case 71
                    BCSBut(Ctr).Top = 15
                    tabgrb(9).Controls.Add(BCSBut(Ctr))
                Case 72 To 79
                    BCSBut(Ctr).Top = (Ctr - 71) * 24 + 15
                    tabgrb(9).Controls.Add(BCSBut(Ctr))
                Case 80
                    BCSBut(Ctr).Top = 15
                    tabgrb(10).Controls.Add(BCSBut(Ctr))
                Case 81 To 92
                    BCSBut(Ctr).Top = (Ctr - 80) * 24 + 15
                    tabgrb(10).Controls.Add(BCSBut(Ctr))
                Case 93
                    BCSBut(Ctr).Top = 15
                    tabgrb(11).Controls.Add(BCSBut(Ctr))
                ' Index 117 belongs to group 11 but is outside 94 to 107, so listing it before
                ' that range does not change the match. It sits at a fixed Top of 375 rather than
                ' continuing the 24 px sequence.
                Case 117
                    BCSBut(Ctr).Top = 375               ' ENDSTEP
                    tabgrb(11).Controls.Add(BCSBut(Ctr))
                Case 94 To 107
                    BCSBut(Ctr).Top = (Ctr - 93) * 24 + 15
                    tabgrb(11).Controls.Add(BCSBut(Ctr))

                Case 108
                    BCSBut(Ctr).Top = 20
                    tabgrb(12).Controls.Add(BCSBut(Ctr))
                Case 109 To 113
                    BCSBut(Ctr).Top = (Ctr - 108) * 24 + 20
                    tabgrb(12).Controls.Add(BCSBut(Ctr))

                Case 114
                    BCSBut(Ctr).Top = 15
                    tabgrb(13).Controls.Add(BCSBut(Ctr))
                Case 115 To 116
                    BCSBut(Ctr).Top = (Ctr - 114) * 24 + 15
                    tabgrb(13).Controls.Add(BCSBut(Ctr))


            End Select

            ' Marks every button as visible in BtnVisible, including the ones hidden in tabgrb(2)
            ' above.
            BtnVisible(Ctr) = True
            ' All 118 buttons share one Click handler.
            AddHandler BCSBut(Ctr).Click, AddressOf BCSButton_Click
        Next

        '******************************
        ' 各ラベル + BOX 追加
        '******************************

        For Ctr = 0 To 117
            With BCSText(Ctr)
                .Name = "BCS_Text" & Format(Ctr + 1, "000")
                .TabIndex = Ctr
                .Tag = Ctr.ToString
                .AutoSize = False

                .BackColor = Color.White
                .BorderStyle = BorderStyle.FixedSingle
                .Left = 265
                .Width = 354
                .Height = 20
                ' One pixel below the 22 px button, so the 20 px box lines up inside the button's
                ' row.
                .Top = BCSBut(Ctr).Top + 1

                ' Indices listed here keep the wide 354 px box with left-aligned text. All others
                ' shrink to 70x20 with right-aligned text.
                Select Case Ctr
                    Case 32, 44, 48, 57, 60, 63, 66, 71, 74, 80 To 84, 87, 89 To 90, 93 To 94, 96, 98 To 101, 106 To 107, 114, 117
                        .TextAlign = ContentAlignment.MiddleLeft
                    Case Else
                        .Size = New System.Drawing.Point(70, 20)
                        .TextAlign = ContentAlignment.MiddleRight
                End Select

                ' This Select must follow the size Select, because rows 5 to 31 override the 70 px
                ' width set there.
                Select Case Ctr
                    Case 0                         '左グループ
                        tabgrb(0).Controls.Add(BCSText(Ctr))

                    Case 1, 2, 3, 4                '運転モード
                        tabgrb(1).Controls.Add(BCSText(Ctr))

                    Case 5 To 31         '温度データ(2) - 9行
                        ' Splits tabgrb(2)'s width, less 70, into nine columns. For a 1000 px box,
                        ' (1000-70)\9 = 103 px per cell.
                        .Width = (tabgrb(2).Width - 70) \ 9    'ラベル1つ当たり1/9に
                        .Height = 30                   'ラベルの高さ
                        .Font = New Font("MS UI Gothic", 12)

                        ' Three consecutive indices share one column. For index 11, (11-5)\3 = 2,
                        ' so with a 103 px cell Left = 104*2+60 = 268.
                        .Left = ((tabgrb(2).Width - 70) \ 9 + 1) * ((Ctr - 5) \ 3) + 60

                        ' (Ctr-5) Mod 3 picks the row, each 31 px below the previous. This
                        ' simplifies to tabgrb(2).Height - 114 + 31*row, so index 11 (row 0) sits
                        ' 114 px above the box's bottom.
                        .Top = tabgrb(2).Height + 200 - 64 + 31 * ((Ctr - 5) Mod 3) - 250
                        ' Only this 27-cell grid gets a Click handler on its value boxes.
                        AddHandler BCSText(Ctr).Click, AddressOf BCSText_Click
                        tabgrb(2).Controls.Add(BCSText(Ctr))

                    Case 32 To 47        'パラメータ(3) - 16
                        tabgrb(3).Controls.Add(BCSText(Ctr))
                    Case 48 To 54        'パラメータ(4) - 7
                        tabgrb(4).Controls.Add(BCSText(Ctr))
                    Case 55 To 60        'タイマー信号(5) - 6
                        tabgrb(5).Controls.Add(BCSText(Ctr))

                    Case 61 To 66         '警報設定(6) - 	6
                        tabgrb(6).Controls.Add(BCSText(Ctr))
                    Case 67, 68 '外部入力(7)  - 2
                        tabgrb(7).Controls.Add(BCSText(Ctr))
                    Case 69, 70 '外部出力(8)-2
                        tabgrb(8).Controls.Add(BCSText(Ctr))
                    Case 71 To 79 '無電圧接点入力(9) - 9
                        tabgrb(9).Controls.Add(BCSText(Ctr))

                    Case 80 To 92 '通信方式(10) - 13
                        tabgrb(10).Controls.Add(BCSText(Ctr))
                    Case 93 To 107 'スタートステップ(11) - 15
                        tabgrb(11).Controls.Add(BCSText(Ctr))

                    Case 117             ' ENDSTEP 追加
                        tabgrb(11).Controls.Add(BCSText(Ctr))
                    Case 108 To 113         '共通(12) - 6 
                        tabgrb(12).Controls.Add(BCSText(Ctr))
                    Case 114 To 116 '256(13) 	- 3
                        tabgrb(13).Controls.Add(BCSText(Ctr))

                End Select

            End With
        Next

        '******************************
        '各ラベル追加
        '******************************

        For Ctr = 0 To 117
            With BCSLbl(Ctr)
                .TabIndex = Ctr
                .Tag = Ctr.ToString
                .AutoSize = False                '自動表示
                ' Uses the Right of the value box, which depends on the width chosen in the
                ' previous pass, so the 70 px boxes get their label much closer to the button.
                .Left = BCSText(Ctr).Right + 5
                ' 4 px below the button's Top, roughly centring the label text in the 22 px row.
                .Top = BCSBut(Ctr).Top + 4
                .Text = ""
                Select Case Ctr
                    Case 0                         '左グループ
                        tabgrb(0).Controls.Add(BCSLbl(Ctr))
                    Case 1 To 4                    '運転モード
                        tabgrb(1).Controls.Add(BCSLbl(Ctr))
                    ' These labels are added to tabgrb(2) but hidden, matching the hidden buttons
                    ' in the same rows.
                    Case 5 To 31         ' 0709 test 2行外し20160902
                        tabgrb(2).Controls.Add(BCSLbl(Ctr))
                        BCSLbl(Ctr).Visible = False                     '非表示に
                    Case 32 To 47        'パラメータ(3)
                        tabgrb(3).Controls.Add(BCSLbl(Ctr))
                    Case 48 To 54        'パラメータ(4)
                        tabgrb(4).Controls.Add(BCSLbl(Ctr))
                    Case 55 To 60        'タイマー信号(5)
                        tabgrb(5).Controls.Add(BCSLbl(Ctr))

                    Case 61 To 66         '警報設定(6)
                        tabgrb(6).Controls.Add(BCSLbl(Ctr))
                    Case 67, 68 '外部入力(7)
                        tabgrb(7).Controls.Add(BCSLbl(Ctr))
                    Case 69, 70 '外部出力(8)
                        tabgrb(8).Controls.Add(BCSLbl(Ctr))
                    Case 71 To 79 '無電圧接点入力(9)
                        tabgrb(9).Controls.Add(BCSLbl(Ctr))

                    Case 80 To 92 '通信方式(10)
                        tabgrb(10).Controls.Add(BCSLbl(Ctr))
                    Case 93 To 107         'スタートステップ(11)
                        tabgrb(11).Controls.Add(BCSLbl(Ctr))
                    Case 117              ' ENDSTEP 追加
                        tabgrb(11).Controls.Add(BCSLbl(Ctr))

                    Case 108 To 113         '共通(12)
                        tabgrb(12).Controls.Add(BCSLbl(Ctr))
                    Case 114 To 116 '256(13)
                        tabgrb(13).Controls.Add(BCSLbl(Ctr))
                End Select
            End With
        Next

    End Sub

    ''' <summary>
    ''' Creates the captions around uct and the STEP headers above the nine-column grid in
    ''' tabgrb(2). It reads uct's position and BCSText positions, so UctLoad and BtnTxtlbl_Make must
    ''' run first.
    ''' </summary>
    Private Sub PaternLoad()

        PT_Max = New Label
        With PT_Max
            .Name = "PT_Max"
            .Width = 200
            .Height = 22
            ' Both labels start 40 px left of uct; PT_Min sits 10 px above uct's bottom edge.
            .Left = uct.Left - 40
        End With

        PT_Min = New Label
        With PT_Min
            .Name = "PT_Min"
            .Width = 200
            .Height = 22
            .Top = uct.Top + uct.Height - 10
            .Left = uct.Left - 40
        End With

        ' PT_SV, PT_Time and PT_Wait stack 30 px apart at tops 315, 345 and 375, one beside each
        ' row of the grid.
        PT_SV = New Label
        With PT_SV
            .Name = "PT_SV"
            .Width = 79
            .Height = 30
            .Top = 315
            .Left = 20
            .Text = PT_0
        End With

        PT_Time = New Label
        With PT_Time
            .Name = "PT_Time"
            .Width = 79
            .Height = 30
            .Top = 345
            .Left = 20
            .Text = PT_1
        End With

        PT_Wait = New Label
        With PT_Wait
            .Name = "PT_Waiti"
            .Width = 79
            .Height = 30
            .Top = 375
            .Left = 20
            .Text = PT_2
        End With

        'ステップラベル設置
        ReDim Step_lbl(10)
        ' Elements 1 to 9 are filled; elements 0 and 10 of Step_lbl stay Nothing.
        For Cnt As Integer = 1 To 9

            Step_lbl(Cnt) = New Label

            With Step_lbl(Cnt)
                .Name = "Step_lbl" & Cnt
                .Width = 55
                .Height = 20

                ' Cnt*3+2 is the top-row cell of column Cnt-1. Cnt 1 uses BCSText(5) and Cnt 9
                ' uses BCSText(29), each header 22 px above its cell and 10 px further right.
                .Top = BCSText(Cnt * 3 + 2).Top - 22
                .Left = BCSText(Cnt * 3 + 2).Left + 10

                .Text = "STEP" & Cnt
            End With
            tabgrb(2).Controls.Add(Step_lbl(Cnt))
        Next

        Dim Ctr As Integer
        ReDim ziku_lbl(5)

        ' Six axis labels mark the edges of five equal bands over uct's height, less 4 px.
        For Ctr = 0 To 5
            ziku_lbl(Ctr) = New Label

            With ziku_lbl(Ctr)
                .Name = "ziku_lbl" & Ctr
                .Width = 50
                .Height = 22
                ' With uct.Height 204, the step is 200/5 = 40, so the labels sit at uct.Top-10,
                ' +30, +70 and so on up to +190. The fractional result of / is converted to the
                ' Integer Top.
                .Top = uct.Top + ((uct.Height - 4) / 5 * Ctr) - 10
                ' 54 px left of uct with width 50, so the right-aligned text ends 4 px before
                ' uct's left edge.
                .Left = uct.Left - 54

                .TextAlign = ContentAlignment.MiddleRight
            End With
            tabgrb(2).Controls.Add(ziku_lbl(Ctr))
        Next

        tabgrb(2).Controls.Add(PT_SV)                    ' ← 追加
        tabgrb(2).Controls.Add(PT_Time)                  ' ← 追加
        tabgrb(2).Controls.Add(PT_Wait)                  ' ← 追加
    End Sub

    ''' <summary>
    ''' Creates uct and places it in tabgrb(2) while form layout is suspended, so its properties
    ''' apply without repeated relayouts; ResumeLayout and Refresh then lay out and repaint once.
    ''' </summary>
    Private Sub UctLoad()
        SuspendLayout()
        uct = New uctPTNGuide

        With uct
            .Name = "uct"
            .TabIndex = 0
            .Font = New Font("MS UI Gothic", 8)
            ' Reads uct.Width before any width is assigned, so it uses the control's initial
            ' width. That puts uct 3 px from tabgrb(2)'s right edge and 25 px from its top.
            .Location = New Point((tabgrb(2).Width) - uct.Width - 3, 25)
            .BackColor = SystemColors.ButtonFace
            .pWidth(False) = 2
            .pSmooth(False) = Drawing2D.SmoothingMode.AntiAlias
        End With
        ' Added before uctParaSet is called, so that call runs on a control that already has a
        ' parent.
        tabgrb(2).Controls.Add(uct)
        uctParaSet()
        ResumeLayout()
        Refresh()
    End Sub

    ''' <summary>
    ''' Disposes uct only when it has been created. The field still refers to the disposed control
    ''' until UctLoad assigns a new one.
    ''' </summary>
    Friend Sub UctRemove()
        If Not IsNothing(uct) Then
            uct.Dispose()
        End If
    End Sub
End Class
