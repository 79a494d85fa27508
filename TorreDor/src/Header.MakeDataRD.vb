' Stores one edited setting value into the shared array DataRD and then brings the dependent
' entries back into line. Kmk is the 1-based item number, so the value goes to index Kmk − 1. A
' first Select decides whether and how the value is stored: items 34 and 50 get special handling
' when they change to or from zero, and item 33 = 2 is refused under one condition. A second
' Select then reads the stored value to clamp, mirror or reload related entries. Reloads take
' defaults from Com_Skc, which is indexed by item number, so each copy puts Com_Skc(J) into
' DataRD(J − 1). The sensor scaling that the item 72 branch leaves in OCK.UDS is reused by later
' branches, and the item 85 and 108 branches also switch the shared graph state.
#Region "Option & Imports"
Option Explicit On
Option Compare Binary

Imports MeldeBex
Imports System.Math

#End Region

Partial Module Header

#Region "Method"

    ' *********************************** RAM -> COM,SKC 反映処理 *************************************************

    Public Sub MakeDataRD(ByVal Kmk As Short, ByVal Data As Short)
        '-----------------------------------------------------------------------------------
        '　機能　：　COM,SKC値から画面表示
        '　引数　：　Kmk       - (INP)COM,SKC番号
        '-----------------------------------------------------------------------------------

        Select Case Kmk
            ' Item 34 lives in DataRD(33). The old value is tested before it is overwritten, so
            ' only a change from zero to non-zero, or from non-zero to zero, reaches the limit
            ' handling. Any other write just stores the value.
            Case 34
                If (Data <> 0) AndAlso (DataRD(33) = 0) Then                                'フリーズになった場合
                    DataRD(Kmk - 1) = CStr(Data)
                    ' The mask &H18 and the division by 8 give bits 3–4 of SETTYPENew as 0..3. For
                    ' example, &H10 gives 16 / 8 = 2, and the clamp is then skipped. Otherwise
                    ' DataRD(104) is pulled into the range DataRD(40)×10 .. DataRD(39)×10.
                    If ((SETTYPENew And &H18) / 2 ^ 3 <> 2) Then                            '設定点数 ≠ 2点設定の場合
                        ' The limits are held in units ten times smaller than DataRD(104). For
                        ' example, with DataRD(39) = "80" and DataRD(104) = "950", the value
                        ' becomes "800". The text entries are compared numerically through
                        ' implicit conversion.
                        If DataRD(104) > DataRD(39) * 10 Then                               'テストレベルL ＞ 計測上限の場合
                            DataRD(104) = CStr((DataRD(39) * 10))                           'テストレベルLに計測上限をセットする
                        ElseIf DataRD(104) < DataRD(40) * 10 Then                           'テストレベルL ＜ 計測下限の場合
                            DataRD(104) = CStr((DataRD(40) * 10))                           'テストレベルLに計測下限をセットする
                        End If
                    End If

                    ' 96 is &H60, so this reads bits 5–6 as 0..3 for the H side, in the same way
                    ' as the &H18 field above.
                    If ((SETTYPENew And 96) / 2 ^ 5) <> 2 Then                              '設定点数 ≠ 2点設定の場合
                        ' When DataRD(49) is zero, the H side has no range to clamp against.
                        ' DataRD(105) is then normalised: any positive value becomes "1000", and
                        ' zero or a negative value becomes "0".
                        If DataRD(49) = 0 Then
                            If DataRD(105) > 0 Then
                                DataRD(105) = "1000"
                            Else
                                DataRD(105) = "0"
                            End If
                        ElseIf DataRD(105) > DataRD(51) * 10 Then                           'テストレベルH ＞ 計測上限の場合
                            DataRD(105) = CStr((DataRD(51) * 10))                           'テストレベルHに計測上限をセットする
                        ElseIf DataRD(105) < DataRD(52) * 10 Then                           'テストレベルH ＜ 計測下限の場合
                            DataRD(105) = CStr((DataRD(52) * 10))                           'テストレベルHに計測下限をセットする
                        End If
                    End If
                ElseIf (Data = 0) AndAlso (DataRD(33) <> 0) Then                            'フリーズクリアになった場合
                    ' Going back to zero, the limits are not applied. Each side whose field is not
                    ' 2 is normalised instead: a positive value becomes "1000", and anything else
                    ' becomes "0".
                    DataRD(Kmk - 1) = CStr(Data)
                    If ((SETTYPENew And &H18) / 2 ^ 3 <> 2) Then
                        If DataRD(104) > 0 Then                                             'テストレベルL ＞ 0の場合
                            DataRD(104) = "1000"                                            'テストレベルLに計測上限をセットする
                        Else
                            DataRD(104) = "0"                                               'テストレベルLに0をセットする
                        End If
                    End If

                    ' Unlike the zero-to-non-zero path, this path does not look at DataRD(49). It
                    ' normalises DataRD(105) whenever the bits 5–6 field is not 2.
                    If ((SETTYPENew And &H60) / 2 ^ 5 <> 2) Then
                        If DataRD(105) > 0 Then                                             'テストレベルH ＞ 0の場合
                            DataRD(105) = "1000"                                            'テストレベルHに計測上限をセットする
                        Else
                            DataRD(105) = "0"                                               'テストレベルHに0をセットする
                        End If
                    End If
                Else
                    ' The value of item 34 changed between two non-zero values, or stayed zero, so
                    ' the test levels are left as they are.
                    DataRD(Kmk - 1) = CStr(Data)
                End If

            ' Item 50 lives in DataRD(49). It uses the same transition test as item 34, but only
            ' DataRD(105) and the bits 5–6 field are involved.
            Case 50

                If Data <> 0 AndAlso DataRD(49) = 0 Then                                    '位相下限 0-> その他の場合
                    DataRD(Kmk - 1) = CStr(Data)

                    ' On a change from zero to non-zero, DataRD(105) is clamped into DataRD(52)×10
                    ' .. DataRD(51)×10, unless the field equals 2.
                    If ((SETTYPENew And &H60) / 2 ^ 5 <> 2) Then                            '自動移相 ≠ 2点設定の場合
                        If DataRD(105) > DataRD(51) * 10 Then                               '位相上限 ＞ 計測上限の場合
                            DataRD(105) = CStr((DataRD(51) * 10))                           '位相上限に計測上限をセットする
                        ElseIf DataRD(105) < DataRD(52) * 10 Then                           '位相上限 ＜ 計測下限の場合
                            DataRD(105) = CStr((DataRD(52) * 10))                           '位相上限に計測下限をセットする
                        End If
                    End If

                ElseIf Data = 0 AndAlso DataRD(49) <> 0 Then                                '位相下限 ≠ 0 ->0の場合
                    ' On a change from non-zero to zero, DataRD(105) is normalised to "1000" or
                    ' "0" rather than clamped, so it does not depend on the limit values.
                    DataRD(Kmk - 1) = CStr(Data)

                    If ((SETTYPENew And &H60) / 2 ^ 5 <> 2) Then
                        If DataRD(105) > 0 Then                                             '位相上限 ＞ 0の場合
                            DataRD(105) = "1000"                                            '位相上限に計測上限をセットする
                        Else
                            DataRD(105) = "0"                                               '位相上限に0をセットする
                        End If
                    End If
                Else
                    ' No transition took place, so only the stored value changes.
                    DataRD(Kmk - 1) = CStr(Data)
                End If
            ' Every other item is stored directly, with one exception. When DataRD(134) > 5 and
            ' DataRD(114) = 1, the value 2 for item 33 is refused. The item 115 branch below keeps
            ' the same rule when that condition is switched on afterwards.
            Case Else
                ' 1点設定の時、測定条件変更する場合
                If (DataRD(134) > 5) AndAlso (DataRD(114) = 1) Then
                    ' On refusal, only a message is shown and DataRD(32) keeps its previous value.
                    ' The second Select has no case 33, so nothing else reacts.
                    If (Kmk = 33) AndAlso (Data = 2) Then
                        MsgBox(My.Resources.Resources.msgbox118, , My.Resources.Resources.msg000)
                    Else
                        DataRD(Kmk - 1) = CStr(Data)
                    End If
                Else
                    DataRD(Kmk - 1) = CStr(Data)
                End If
        End Select

        ' This second Select runs after the store and relies on DataRD(Kmk − 1) already holding
        ' the new value. It must stay after the first Select.
        Select Case Kmk
            ' When item 40 (DataRD(39)) changes, DataRD(104) is capped at the new value ×10. For
            ' example, DataRD(39) = "50" caps DataRD(104) at 500. Unlike item 34, this cap ignores
            ' SETTYPENew.
            Case 40
                ' 計測上限
                If DataRD(104) > DataRD(39) * 10 Then
                    DataRD(104) = CStr((DataRD(39) * 10))
                End If
            ' When item 41 (DataRD(40)) changes, DataRD(104) is raised to at least the new value
            ' ×10.
            Case 41
                ' 計測下限
                If DataRD(104) < DataRD(40) * 10 Then
                    DataRD(104) = CStr((DataRD(40) * 10))
                End If
            ' Items 52 and 53 apply the same cap and floor to DataRD(105), using DataRD(51) and
            ' DataRD(52).
            Case 52
                If DataRD(105) > DataRD(51) * 10 Then
                    DataRD(105) = CStr((DataRD(51) * 10))
                End If
            Case 53
                If DataRD(105) < DataRD(52) * 10 Then
                    DataRD(105) = CStr((DataRD(52) * 10))
                End If

            ' A change of sensor type reloads most of the settings and rebuilds the scaling in
            ' OCK.UDS. The graph update flag is raised so that the chart can follow the new input.
            Case 72                                                                             'センサタイプを変更する
                graphupdate_flg = True
                Dim I As Short

                I = CShort(DataRD(71))                                                          '選択オプションタイプを取ってくる
                DataRD(72) = CStr(InpSens(I * 4 + 1))                                           '最大定格
                DataRD(73) = CStr(InpSens(I * 4))                                               '最小定格

                ' This loop restores items 1..32 from Com_Skc, except items 7, 10, 13 … 31 (every
                ' third item from 7). Those items keep their current values.
                For J As Short = 1 To 32                                                        '初期化
                    If J <> 7 AndAlso J <> 10 AndAlso J <> 13 AndAlso J <> 16 AndAlso J <> 19 AndAlso J <> 22 AndAlso J <> 25 AndAlso J <> 28 AndAlso J <> 31 Then
                        DataRD(J - 1) = CStr(Com_Skc(J))
                    End If
                Next

                ' Further items that depend on the sensor are reset to their Com_Skc defaults,
                ' using the same item-to-index offset of one.
                DataRD(55) = CStr(Com_Skc(56))
                DataRD(56) = CStr(Com_Skc(57))
                DataRD(61) = CStr(Com_Skc(62))
                DataRD(62) = CStr(Com_Skc(63))
                DataRD(42) = CStr(Com_Skc(43))
                DataRD(43) = CStr(Com_Skc(44))
                DataRD(95) = CStr(Com_Skc(96))
                DataRD(69) = CStr(Com_Skc(70))
                DataRD(70) = CStr(Com_Skc(71))
                DataRD(85) = CStr(Com_Skc(86))
                DataRD(88) = CStr(Com_Skc(89))
                DataRD(37) = CStr(Com_Skc(38))
                DataRD(76) = CStr(Com_Skc(77))
                DataRD(77) = CStr(Com_Skc(78))
                DataRD(46) = CStr(Com_Skc(47))

                ' DataRD(45) is chosen by sensor group. Types 30–35 get 0. Types that fall in no
                ' group, meaning outside 0–35, leave DataRD(45) unchanged. The groups given 200 or
                ' 400 are exactly the types that get a decimal point of 1 below.
                Select Case I
                    Case 30, 31, 32, 33, 34, 35
                        DataRD(45) = "0"
                    Case 0, 2, 3, 4, 5, 6, 8, 9, 10, 13, 14
                        DataRD(45) = "20"
                    Case 1, 7, 11, 12
                        DataRD(45) = "200"
                    Case 15, 17, 18, 19, 20, 21, 23, 24, 25, 28, 29
                        DataRD(45) = "40"
                    Case 16, 22, 26, 27
                        DataRD(45) = "400"
                End Select

                'OCKUDSDATA設定
                OCK.UDS.sensor = I
                inputtype_graph = OCK.UDS.sensor

                ' Point is the number of decimals. Types 30–35 take it from DataRD(74), which is
                ' item 75. That is why the item 75 branch only raises the graph flag.
                Select Case I                                                                   '小数点位置を設定する
                    Case 30, 31, 32, 33, 34, 35
                        OCK.UDS.Point = CShort(DataRD(74))
                    Case 1, 7, 11, 12, 16, 22, 26, 27
                        OCK.UDS.Point = 1
                    Case Else
                        OCK.UDS.Point = 0
                End Select

                ' The ratings are divided by 10^Point to get display units. For example, raw
                ' values −200 and 1000 with Point 1 give RatedLow −20, RatedHeight 100 and
                ' InputSpan 120.
                OCK.UDS.RatedLow = CSng(InpSens(I * 4) / 10 ^ OCK.UDS.Point)                     '最小定格
                OCK.UDS.RatedHeight = CSng(InpSens(I * 4 + 1) / 10 ^ OCK.UDS.Point)             '最大定格
                OCK.UDS.InputSpan = OCK.UDS.RatedHeight - OCK.UDS.RatedLow                      'スパン

                ' DataRD(107) is item 108, the lock setting. When it is 1, the entries are filled
                ' from the sensor rating rather than from Com_Skc, the same way the lock-on branch
                ' of case 108 does.
                If DataRD(107) = 1 Then
                    Select Case I
                        Case 30, 31, 32, 33, 34, 35
                            DataRD(33) = "1000"
                            DataRD(49) = "1000"
                        Case Else
                            ' The span is scaled back to raw units. In the example above, 120 ×
                            ' 10^1 gives "1200". Types 30–35 use a fixed "1000" instead.
                            DataRD(33) = CStr(OCK.UDS.InputSpan * 10 ^ OCK.UDS.Point)
                            DataRD(49) = CStr(OCK.UDS.InputSpan * 10 ^ OCK.UDS.Point)
                    End Select

                    ' Items 1–6 and items 9, 12 … 30 are set to the raw minimum rating. For
                    ' example, with RatedLow −20 and Point 1, they become "-200".
                    For J As Short = 1 To 6
                        DataRD(J - 1) = CStr(OCK.UDS.RatedLow * 10 ^ OCK.UDS.Point)
                    Next

                    DataRD(8) = CStr(OCK.UDS.RatedLow * 10 ^ OCK.UDS.Point)
                    DataRD(11) = CStr(OCK.UDS.RatedLow * 10 ^ OCK.UDS.Point)
                    DataRD(14) = CStr(OCK.UDS.RatedLow * 10 ^ OCK.UDS.Point)
                    DataRD(17) = CStr(OCK.UDS.RatedLow * 10 ^ OCK.UDS.Point)
                    DataRD(20) = CStr(OCK.UDS.RatedLow * 10 ^ OCK.UDS.Point)
                    DataRD(23) = CStr(OCK.UDS.RatedLow * 10 ^ OCK.UDS.Point)
                    DataRD(26) = CStr(OCK.UDS.RatedLow * 10 ^ OCK.UDS.Point)
                    DataRD(29) = CStr(OCK.UDS.RatedLow * 10 ^ OCK.UDS.Point)

                    ' The exclusions leave J = 8, 11, 14 … 32. So items 8, 11 … 32 come from
                    ' Com_Skc, while items 10, 13 … 31 keep the values they had before this branch
                    ' ran.
                    For J As Short = 8 To 32
                        If (J <> 9) AndAlso (J <> 12) AndAlso (J <> 15) AndAlso (J <> 18) AndAlso (J <> 21) AndAlso (J <> 24) AndAlso (J <> 27) AndAlso (J <> 30) AndAlso (J <> 10) AndAlso (J <> 13) AndAlso (J <> 16) AndAlso (J <> 19) AndAlso (J <> 22) AndAlso (J <> 25) AndAlso (J <> 28) AndAlso (J <> 31) Then
                            DataRD(J - 1) = CStr(Com_Skc(J))
                        End If
                    Next

                Else
                    ' Without the lock, DataRD(33) and DataRD(49) get a fixed default per sensor
                    ' group. The group split is the same as the one used for DataRD(45) above.
                    Select Case I
                        Case 30, 31, 32, 33, 34, 35
                            DataRD(33) = "25"
                            DataRD(49) = "25"
                        Case 0, 2, 3, 4, 5, 6, 8, 9, 10, 13, 14
                            DataRD(33) = "10"
                            DataRD(49) = "10"
                        Case 1, 7, 11, 12
                            DataRD(33) = "100"
                            DataRD(49) = "100"
                        Case 15, 17, 18, 19, 20, 21, 23, 24, 25, 28, 29
                            DataRD(33) = "20"
                            DataRD(49) = "20"
                        Case 16, 22, 26, 27
                            DataRD(33) = "200"
                            DataRD(49) = "200"
                    End Select

                    ' Items 1..32 are restored from Com_Skc again, with the same exclusion of
                    ' items 7, 10 … 31.
                    For J As Short = 1 To 32
                        If J <> 7 AndAlso J <> 10 AndAlso J <> 13 AndAlso J <> 16 AndAlso J <> 19 AndAlso J <> 22 AndAlso J <> 25 AndAlso J <> 28 AndAlso J <> 31 Then
                            DataRD(J - 1) = CStr(Com_Skc(J))
                        End If
                    Next

                End If

                ' The raw maximum and minimum ratings are also stored through CSng, so they are
                ' kept as Single text.
                DataRD(78) = CStr(CSng(InpSens(I * 4 + 1)))                                     '最大定格
                DataRD(79) = CStr(CSng(InpSens(I * 4)))                                         '最小定格

                ' How DataRD(91) and DataRD(92) are reset depends on DataRD(90), item 91. For
                ' value 2 they are left unchanged here.
                Select Case DataRD(90)
                    Case 2                                                                      '流量
                    Case 3                                                                      '液位
                        Dim swmp_high, swmp_low As Single                                       '仮変数
                        ' The values MakeText returns for items 73 and 74 define the measuring
                        ' width. Their order is not fixed, so the absolute difference is taken.
                        swmp_high = MakeText(73, CShort(DataRD(72)), False)                     'セレクトされている計測上限
                        swmp_low = MakeText(74, CShort(DataRD(73)), False)                      'セレクトされている計測下限

                        ' For example, with Max 5.0, Min 1.0 and Point 1, DataRD(91) becomes 40
                        ' and DataRD(92) becomes −40.
                        If swmp_low < swmp_high Then
                            DataRD(91) = CStr((CSng(swmp_high - swmp_low) * 10 ^ OCK.UDS.Point))
                        Else
                            DataRD(91) = CStr((CSng(swmp_low - swmp_high) * 10 ^ OCK.UDS.Point))
                        End If
                        ' DataRD(92) is derived from the DataRD(91) value just written, so it must
                        ' follow that assignment.
                        DataRD(92) = CStr(-DataRD(91))

                    ' For any other value, the range is the raw sensor rating.
                    Case Else
                        DataRD(91) = CStr(CSng(InpSens(I * 4 + 1)))
                        DataRD(92) = CStr(CSng(InpSens(I * 4)))
                End Select

            ' When the upper rating, item 73, is lowered, every test level above it is pulled down
            ' to it. The dependent limits are then clamped again.
            Case 73                                                                             '計測上限変更時
                Dim Max, Min As Single                                                          '計測上下限
                Dim I As Short
                ' Val parses the leading number of each text entry. Entries equal to or below
                ' DataRD(72) are left alone.
                For I = 1 To 6
                    If Val(DataRD(72)) < Val(DataRD(I - 1)) Then                                'テストレベルL=<各テストレベルの場合
                        DataRD(I - 1) = DataRD(72)                                              'テストレベルLをセットする
                    End If
                Next
                ' Of items 9–30, only every third item from 9 is checked. These are the same items
                ' that the sensor change fills with the minimum rating.
                For I = 9 To 30
                    If (I = 9) Or (I = 12) Or (I = 15) Or (I = 18) Or (I = 21) Or (I = 24) Or (I = 27) Or (I = 30) Then
                        If Val(DataRD(72)) < Val(DataRD(I - 1)) Then                            'テストレベルL=<各テストレベルの場合
                            DataRD(I - 1) = DataRD(72)                                          'テストレベルLをセットする
                        End If
                    End If
                Next

                Max = MakeText(73, CShort(DataRD(72)), False)                                   'セレクトされている計測上限
                Min = MakeText(74, CShort(DataRD(73)), False)                                   'セレクトされている計測下限

                ' DataRD(95) is capped at Max when the range is in normal order. When Min ≥ Max,
                ' the range is inverted and DataRD(95) is kept between Max and Min.
                If Min < Max Then
                    If Val(DataRD(95)) > Max Then
                        DataRD(95) = CStr(Max)
                    End If
                Else
                    If Val(DataRD(95)) > Min Then
                        DataRD(95) = CStr(Min)
                    End If
                    If Val(DataRD(95)) < Max Then
                        DataRD(95) = CStr(Max)
                    End If
                End If

                ' In the mode where DataRD(90) = 3, DataRD(91) and DataRD(92) are clamped to
                ' ±width × 10^Point, so they never exceed the range just changed.
                If DataRD(90) = 3 Then
                    If Min < Max Then
                        If DataRD(91) > CSng(Max - Min) * 10 ^ OCK.UDS.Point Then
                            DataRD(91) = CStr((CSng(Max - Min) * 10 ^ OCK.UDS.Point))
                        End If
                        If DataRD(92) < -CSng(Max - Min) * 10 ^ OCK.UDS.Point Then
                            DataRD(92) = CStr((-CSng((Max - Min)) * 10 ^ OCK.UDS.Point))
                        End If
                    Else
                        If DataRD(91) > CSng(Min - Max) * 10 ^ OCK.UDS.Point Then
                            DataRD(91) = CStr((CSng(Min - Max) * 10 ^ OCK.UDS.Point))
                        End If
                        If DataRD(92) < -CSng(Min - Max) * 10 ^ OCK.UDS.Point Then
                            DataRD(92) = CStr((-CSng(Min - Max) * 10 ^ OCK.UDS.Point))
                        End If
                    End If
                End If

            ' This mirrors item 73 for the lower rating, item 74: test levels below DataRD(73) are
            ' raised to it.
            Case 74                                                                             '計測下限変更時
                Dim Max, Min As Single                                                          '計測上下限
                Dim I As Short
                For I = 1 To 6
                    If Val(DataRD(73)) > Val(DataRD(I - 1)) Then                                'テストレベルL=>各テストレベルの場合
                        DataRD(I - 1) = DataRD(73)                                              'テストレベルLをセットする
                    End If
                Next
                For I = 9 To 30
                    If (I = 9) Or (I = 12) Or (I = 15) Or (I = 18) Or (I = 21) Or (I = 24) Or (I = 27) Or (I = 30) Then
                        If Val(DataRD(73)) > Val(DataRD(I - 1)) Then                            'テストレベルL=>各テストレベルの場合
                            DataRD(I - 1) = DataRD(73)                                          'テストレベルLをセットする
                        End If
                    End If
                Next

                Max = MakeText(73, CShort(DataRD(72)), False)                                   'セレクトされている計測上限
                Min = MakeText(74, CShort(DataRD(73)), False)                                   'セレクトされている計測下限

                ' In normal order, DataRD(95) is raised to at least Min. In inverted order, it is
                ' capped at Min. Max is not enforced in this branch.
                If Min < Max Then
                    If Val(DataRD(95)) < Min Then
                        DataRD(95) = CStr(Min)
                    End If
                Else
                    If Val(DataRD(95)) > Min Then
                        DataRD(95) = CStr(Min)
                    End If
                End If

                If DataRD(90) = 3 Then
                    If Min < Max Then
                        If DataRD(91) > CSng(Max - Min) * 10 ^ OCK.UDS.Point Then
                            DataRD(91) = CStr((CSng(Max - Min) * 10 ^ OCK.UDS.Point))
                        End If
                        If DataRD(92) < -CSng(Max - Min) * 10 ^ OCK.UDS.Point Then
                            DataRD(92) = CStr((-CSng((Max - Min)) * 10 ^ OCK.UDS.Point))
                        End If
                    Else
                        If DataRD(91) > CSng(Min - Max) * 10 ^ OCK.UDS.Point Then
                            DataRD(91) = CStr((CSng(Min - Max) * 10 ^ OCK.UDS.Point))
                        End If
                        If DataRD(92) < -CSng(Min - Max) * 10 ^ OCK.UDS.Point Then
                            DataRD(92) = CStr((-CSng(Min - Max) * 10 ^ OCK.UDS.Point))
                        End If
                    End If
                End If

            ' A change of method resets items 56–61 to their Com_Skc defaults.
            Case 84                                                                             ' 調整法を変更する
                DataRD(55) = CStr(Com_Skc(56))                                                  ' ０％設定状況（下限）
                DataRD(56) = CStr(Com_Skc(57))                                                  ' ０％設定状況（上限）

                ' J runs over items 58..61, so indices 57..60 are reset.
                For J As Short = 58 To 61                                                       '比例上下限の初期化する
                    DataRD(J - 1) = CStr(Com_Skc(J))
                Next

                '2004/03/23 空気側３点を空気側５点に変更した場合、
                If (DataRD(83) <> 18) AndAlso (DataRD(106) = 1) Then
                    ' DataRD(106) holds two flags. When item 84 is not 18, this branch clears bit
                    ' 0, so 1 becomes 0 and 3 becomes 2. The item 85 branch clears bit 1 in the
                    ' same way.
                    DataRD(106) = CStr(0)                                                       ' シンプルＰＯＰ設定「無」「単体」
                Else
                    If (DataRD(83) <> 18) AndAlso (DataRD(106) = 3) Then
                        DataRD(106) = CStr(2)                                                   ' シンプルＰＯＰ設定「無」「作動」
                    End If
                End If

            ' A change of control action resets items 62–67 and clears bit 1 of DataRD(106), so 2
            ' becomes 0 and 3 becomes 1. It can also add or remove the third chart option.
            Case 85                                                                             '制御動作を変更する
                DataRD(61) = CStr(Com_Skc(62))                                                  ' ０％設定状況（下限）
                DataRD(62) = CStr(Com_Skc(63))                                                  ' ０％設定状況（上限）

                For J As Short = 64 To 67                                                       '比例上下限の初期化する
                    DataRD(J - 1) = CStr(Com_Skc(J))
                Next

                '2004/03/23 空気側３点を空気側５点に変更した場合、
                If (DataRD(84) <> 18) AndAlso (DataRD(106) = 2) Then
                    DataRD(106) = CStr(0)                                                       ' シンプルＰＯＰ設定「無」「単体」
                Else
                    If (DataRD(84) <> 18) AndAlso (DataRD(106) = 3) Then
                        DataRD(106) = CStr(1)                                                   ' シンプルＰＯＰ設定「無」「作動」
                    End If
                End If

                '' 表示設定
                If (OPUSENew And &H2) <> 0 Then
                    ' Only when bit &H2 of OPUSENew is set: a value of 19 shows chart option 3 if
                    ' it is not already shown, and any other value hides it if it is shown.
                    If (DataRD(84) = 19) Then
                        If (Not (Chart_option(3))) Then
                            Graph.graph_remove()
                            For V As Integer = 2 To 3
                                ' Before the chart is added, the logging scale of channels 2 and 3
                                ' is reset to its full range.
                                Logging_SH(V) = Logging_range_max(V)
                                Logging_SL(V) = Logging_range_min(V)
                            Next
                            ' OPUSENew is first replaced by OPUSE, then bit &H100 is set, and the
                            ' result is written back. Both variables end up equal, and any pending
                            ' difference in OPUSENew is dropped.
                            OPUSENew = OPUSE
                            OPUSENew = OPUSENew Or &H100
                            OPUSE = OPUSENew
                            Chart_option(3) = True
                            optionchanged = True
                            option_MV2 = True
                            ' The graph input is only refreshed when bit 0 of UctPStat is set.
                            If ((UctPStat And 1) <> 0) Then
                                Graph.input_change()
                            End If
                            KatameChk() ' 計装点数(No.25)によるNo.42-44の値の固定

                            ' An open SubDisp_Opset window is closed and shown again so that it is
                            ' rebuilt with the changed options.
                            If SubDisp_Opset.Visible = True Then
                                SubDisp_Opset.Close()
                                SubDisp_Opset.Show()
                            End If
                        End If
                    ElseIf (Chart_option(3)) Then ' 再表示
                        ' Hiding the option repeats the same sequence in reverse: the graph is
                        ' removed, Chart_option(3) is cleared, and bit &H100 is cleared in both
                        ' option words.
                        Graph.graph_remove()
                        option_addtono = False
                        optionchanged = True
                        Chart_option(3) = False
                        OPUSENew = OPUSE
                        ' &HFFFFFEFF clears only bit &H100 and keeps every other option bit.
                        OPUSENew = OPUSENew And &HFFFFFEFF
                        OPUSE = OPUSENew
                        If ((UctPStat And 1) <> 0) Then
                            Graph.input_change()
                        End If
                        KatameChk() ' 計装点数(No.25)によるNo.42-44の値の固定
                        If SubDisp_Opset.Visible = True Then
                            SubDisp_Opset.Close()
                            SubDisp_Opset.Show()
                        End If
                    End If
                End If

            ' Item 91 selects how the measuring range in DataRD(91) and DataRD(92) is derived.
            Case 91                                                                             '計装点数を変更する
                If DataRD(90) = 2 Then                                                          '設定点数＝２点設定の場合
                    DataRD(91) = "1000"                                                         '計測上限
                    DataRD(92) = "0"                                                            '計測下限
                    ' In mode 2 the range is fixed at 0–1000 and both unit labels show "%".
                    MainDisp.BCSLbl(91).Text = "%"                                              '単位
                    MainDisp.BCSLbl(92).Text = "%"                                              '単位
                Else
                    If DataRD(90) = 3 Then
                        Dim Max, Min As Single                                                  '計測範囲幅用(液位センサ）
                        Max = MakeText(73, CShort(DataRD(72)), False)
                        Min = MakeText(74, CShort(DataRD(73)), False)

                        If Min < Max Then
                            ' Mode 3 uses the width between the MakeText values, as in the sensor
                            ' change. For example, 5.0 and 1.0 with Point 1 give "40" and "-40".
                            DataRD(91) = CStr((Max - Min) * 10 ^ OCK.UDS.Point)
                        Else
                            DataRD(91) = CStr((Min - Max) * 10 ^ OCK.UDS.Point)
                        End If
                        DataRD(92) = CStr(-DataRD(91))                                          '計測下限
                    Else
                        ' Other modes use the ratings that the last sensor change stored in
                        ' OCK.UDS, scaled back to raw units.
                        DataRD(91) = CStr(OCK.UDS.RatedHeight * 10 ^ OCK.UDS.Point)             '最大定格
                        DataRD(92) = CStr(OCK.UDS.RatedLow * 10 ^ OCK.UDS.Point)                '最小定格
                    End If
                End If

            ' Whenever item 102 changes, item 103 is reset to its Com_Skc default.
            Case 102                                                                            '出力信号をセットする
                DataRD(102) = CStr(Com_Skc(103))                                                '設定値

            ' Item 108 is the lock. Turning it off restores defaults from Com_Skc. Turning it on
            ' sets fixed values based on the sensor rating.
            Case 108                                                                            'ロックかかっている場合

                If Data = 0 Then                                                                'ロックキーがオフの場合

                    '単位
                    If ((SETTYPENew And &H18) / 2 ^ 3 = 1) Then                                 '設定点数＝１点設定の場合
                        ' Com_Skc(39) is set before the bulk copy below, so DataRD(38) picks up 3
                        ' when the bits 3–4 field is 1, and 30 otherwise.
                        Com_Skc(39) = 3
                    Else
                        Com_Skc(39) = 30
                    End If

                    '単位
                    If ((SETTYPENew And &H60) / 2 ^ 5 = 1) Then                                 '設定点数＝１点設定の場合
                        Com_Skc(51) = 3
                    Else
                        Com_Skc(51) = 30
                    End If

                    ' Every entry from index 0 up to and including AdrNo is overwritten from the
                    ' next Com_Skc item.
                    For I As Integer = 0 To AdrNo
                        DataRD(I) = CStr(Com_Skc((I + 1)))                                      '各配列にコピーする
                    Next

                    'セルフオートゼロ=有,グラフ表示=無,試運転=有の場合グラフを再描画したときにグラフの残像が残ってしまう対応
                    If ((OPUSENew And &H2) <> 0) Then
                        ' If chart option 3 is shown, it is removed using the same sequence as the
                        ' hide path of item 85.
                        If Chart_option(3) = True Then
                            Graph.graph_remove()
                            option_addtono = False
                            optionchanged = True
                            Chart_option(3) = False
                            OPUSENew = OPUSE
                            OPUSENew = OPUSENew And &HFFFFFEFF
                            OPUSE = OPUSENew
                            If ((UctPStat And 1) <> 0) Then
                                Graph.input_change()
                            End If
                            KatameChk() ' 計装点数(No.25)によるNo.42-44の値の固定

                            If SubDisp_Opset.Visible = True Then
                                SubDisp_Opset.Close()
                                SubDisp_Opset.Show()
                            End If
                        End If
                    End If

                    ' The graph is flagged for redraw after the reload, whether or not the option
                    ' was removed.
                    graphupdate_flg = True                                                      'グラフ更新フラグを立てる
                Else
                    ' ロックキーオン状態
                    Dim I As Short

                    I = CShort(DataRD(71))                                                      '選択オプションタイプを取ってくる

                    ' Items 1–6 and items 9, 12 and 15 are set to the raw minimum rating.
                    For J As Short = 1 To 6                                                     '初期化
                        DataRD(J - 1) = CStr(OCK.UDS.RatedLow * 10 ^ OCK.UDS.Point)
                    Next
                    DataRD(8) = CStr(OCK.UDS.RatedLow * 10 ^ OCK.UDS.Point)
                    DataRD(11) = CStr(OCK.UDS.RatedLow * 10 ^ OCK.UDS.Point)
                    DataRD(14) = CStr(OCK.UDS.RatedLow * 10 ^ OCK.UDS.Point)

                    ' The remaining entries get fixed lock-on values. Note that DataRD(58) and
                    ' DataRD(64) are set to "10" rather than zero.
                    DataRD(34) = "0"
                    DataRD(35) = "0"

                    DataRD(81) = "0"
                    DataRD(82) = "0"
                    DataRD(83) = "0"
                    DataRD(84) = "0"
                    DataRD(57) = "0"
                    DataRD(63) = "0"

                    DataRD(60) = "0"
                    DataRD(66) = "0"

                    DataRD(59) = "0"
                    DataRD(65) = "0"
                    DataRD(58) = "10"
                    DataRD(64) = "10"

                    DataRD(55) = "0"
                    DataRD(56) = "0"
                    DataRD(61) = "0"
                    DataRD(62) = "0"

                    DataRD(39) = "100"
                    DataRD(40) = "0"

                    DataRD(42) = "0"
                    DataRD(43) = "0"
                    DataRD(44) = "1"
                    DataRD(47) = "0"

                    DataRD(69) = "0"
                    DataRD(70) = "0"
                    DataRD(87) = "0"

                    ' Types 30–35 use a fixed span of 1000. Other types use the raw span, for
                    ' example 1200 in the sensor change example.
                    Select Case I
                        Case 30, 31, 32, 33, 34, 35
                            DataRD(33) = CStr(1000)
                            DataRD(49) = CStr(1000)
                        Case Else
                            DataRD(33) = CStr(OCK.UDS.InputSpan * 10 ^ OCK.UDS.Point)           'スパン
                            DataRD(49) = CStr(OCK.UDS.InputSpan * 10 ^ OCK.UDS.Point)
                    End Select

                    DataRD(37) = "0"
                    DataRD(101) = CStr(0)

                    ' Setting DataRD(90) to 0 selects the rating-based range, which matches the
                    ' values written to DataRD(91) and DataRD(92) just after.
                    DataRD(90) = CStr(0)

                    DataRD(91) = CStr(OCK.UDS.RatedHeight * 10 ^ OCK.UDS.Point)                 '最大定格
                    DataRD(92) = CStr(OCK.UDS.RatedLow * 10 ^ OCK.UDS.Point)                    '最小定格

                    'セルフオートゼロ=有,グラフ表示=無,試運転=有の場合グラフを再描画したときにグラフの残像が残ってしまう対応
                    If ((OPUSENew And &H2) <> 0) Then
                        ' Chart option 3 is hidden in the same way as when the lock is turned off.
                        If Chart_option(3) = True Then
                            Graph.graph_remove()
                            option_addtono = False
                            optionchanged = True
                            Chart_option(3) = False
                            OPUSENew = OPUSE
                            OPUSENew = OPUSENew And &HFFFFFEFF
                            OPUSE = OPUSENew
                            If ((UctPStat And 1) <> 0) Then
                                Graph.input_change()
                            End If
                            KatameChk() ' 計装点数(No.25)によるNo.42-44の値の固定

                            If SubDisp_Opset.Visible = True Then
                                SubDisp_Opset.Close()
                                SubDisp_Opset.Show()
                            End If
                        End If
                    End If
                End If
            ' Items 1, 2 and 6 mirror each other. Writing any one of them copies its value to the
            ' other two.
            Case 1
                DataRD(1) = DataRD(0)
                DataRD(5) = DataRD(0)
            Case 2
                DataRD(0) = DataRD(1)
                DataRD(5) = DataRD(1)
            Case 3
                ' Items 3 and 9, 4 and 12, and 5 and 15 are pairs. Writing either item of a pair
                ' copies its value to the other.
                DataRD(8) = DataRD(2)
            Case 4
                DataRD(11) = DataRD(3)
            Case 5
                DataRD(14) = DataRD(4)
            Case 6
                DataRD(0) = DataRD(5)
                DataRD(1) = DataRD(5)
            Case 9
                DataRD(2) = DataRD(8)
            Case 12
                DataRD(3) = DataRD(11)
            Case 15
                DataRD(4) = DataRD(14)
            ' Item 75 is the decimal point read for types 30–35. Only the graph flag is raised
            ' here, and OCK.UDS.Point is not recomputed.
            Case 75
                graphupdate_flg = True
            Case 115
                ' This applies the rule from the first Select in the other direction. If the
                ' condition DataRD(134) > 5 and DataRD(114) = 1 becomes true while item 33 already
                ' holds 2, that value is reset to 0.
                If DataRD(134) > 5 AndAlso DataRD(114) = 1 AndAlso DataRD(32) = 2 Then
                    DataRD(32) = "0"                                                            '1点設定時はマグネット無しのO/S点数を有のOFFにする。
                End If
        End Select

    End Sub

#End Region

End Module
