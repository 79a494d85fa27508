' Turns a buffer of raw register values (DataRD) into what the main screen shows. KatameChk masks
' the newly received option and setting flags into OPUSE and SETTYPE. ParaChk reads the response
' status, sensor type and decimal count from fixed DataRD slots, then derives the rated and
' display ranges in OCK.UDS. DataShow walks the DataRD entries, formats each one through MakeText
' and sets the value text and unit label of the matching control pair. DataShow and MakeText read
' OCK.UDS.sensor, OCK.UDS.Point and OCK.PID, which ParaChk writes, so their output matches the
' current buffer only after ParaChk has run on it.
Option Strict Off
Option Explicit On
Imports MeldeBex

Partial Module Header

    ''' <summary>
    ''' Both targets are cleared first, so each IIf pair just copies one bit from the New value. The
    ''' net result is OPUSE = OPUSENew And &amp;HFE3 and SETTYPE = SETTYPENew And &amp;H7F. Bits
    ''' &amp;H4, &amp;H8 and &amp;H10 of OPUSENew are never carried over; for example, OPUSENew =
    ''' &amp;H1F gives OPUSE = &amp;H3.
    ''' </summary>
    Public Sub KatameChk()

        OPUSE = 0
        SETTYPE = 0
        '固定項目
        OPUSE = IIf(OPUSENew And &H1, OPUSE Or &H1, OPUSE And Not (&H1))
        OPUSE = IIf(OPUSENew And &H2, OPUSE Or &H2, OPUSE And Not (&H2))
        OPUSE = IIf(OPUSENew And &H20, OPUSE Or &H20, OPUSE And Not (&H20))
        OPUSE = IIf(OPUSENew And &H40, OPUSE Or &H40, OPUSE And Not (&H40))
        OPUSE = IIf(OPUSENew And &H80, OPUSE Or &H80, OPUSE And Not (&H80))
        OPUSE = IIf(OPUSENew And &H100, OPUSE Or &H100, OPUSE And Not (&H100))
        OPUSE = IIf(OPUSENew And &H200, OPUSE Or &H200, OPUSE And Not (&H200))
        OPUSE = IIf(OPUSENew And &H400, OPUSE Or &H400, OPUSE And Not (&H400))
        OPUSE = IIf(OPUSENew And &H800, OPUSE Or &H800, OPUSE And Not (&H800))

        '設定値
        SETTYPE = IIf(SETTYPENew And &H1, SETTYPE Or &H1, SETTYPE And Not (&H1))
        SETTYPE = IIf(SETTYPENew And &H2, SETTYPE Or &H2, SETTYPE And Not (&H2))
        SETTYPE = IIf(SETTYPENew And &H4, SETTYPE Or &H4, SETTYPE And Not (&H4))
        SETTYPE = IIf(SETTYPENew And &H8, SETTYPE Or &H8, SETTYPE And Not (&H8))
        SETTYPE = IIf(SETTYPENew And &H10, SETTYPE Or &H10, SETTYPE And Not (&H10))
        SETTYPE = IIf(SETTYPENew And &H20, SETTYPE Or &H20, SETTYPE And Not (&H20))
        SETTYPE = IIf(SETTYPENew And &H40, SETTYPE Or &H40, SETTYPE And Not (&H40))

    End Sub

    '***************************************************************************
    '   機能        :追加パラメータのチャック
    '---------------------------------------------------------------------------
    '   作成日     : 2014.04.04
    '***************************************************************************
    Public Sub ParaChk()

        '応答で動作設定を行う
        If DataRD(33) = 0 Then              '追加パラメータがない場合
            ' A zero in slot 33 decides the status outright. Otherwise slots 34 and 35 pick one of
            ' three codes by which of them is positive. Everything left over (both zero, or either
            ' one negative) falls to _NonCmd.
            OCK.PID = Ecst._OK
        ElseIf DataRD(34) = 0 And DataRD(35) > 0 Then '追加パラメータがあり、投入ファイルがない場合
            OCK.PID = Ecst._OutRange
        ElseIf DataRD(34) > 0 And DataRD(35) = 0 Then '追加パラメータがあり、投入ファイルがある場合
            OCK.PID = Ecst._NonItem
        ElseIf DataRD(34) > 0 And DataRD(35) > 0 Then '行数指定がある場合
            OCK.PID = Ecst._ATStat
        Else
            OCK.PID = Ecst._NonCmd                  '追加バラメータなし
        End If

        ' センサー種別：通信時セット
        Dim inptype As Short
        ' Slot 71 holds the sensor type, which is also the row index into InpSens. InpSens has
        ' four entries per type (rated low, rated high, display low, display high), each divided
        ' by 10^Point below. For example, type 2 reads InpSens(8) to InpSens(11), and with Point 1
        ' a stored 1000 becomes 100.0. InputSpan is then rated high minus rated low.
        inptype = DataRD(71)
        ' inputtype_graph gets the same type number that is stored in OCK.UDS.sensor.
        OCK.UDS.sensor = inptype
        ' ユーザー設定単位の設定をする。
        inputtype_graph = OCK.UDS.sensor

        ' 単位データの小数を取得
        Select Case inptype
            ' Types 30 to 35 take their decimal count from slot 74. The listed types are fixed at
            ' one decimal and all other types at zero. This count scales every range below and is
            ' reused by MakeText.
            Case 30, 31, 32, 33, 34, 35
                OCK.UDS.Point = DataRD(74)
            Case 1, 7, 11, 12, 16, 22, 26, 27
                OCK.UDS.Point = 1
            Case Else
                OCK.UDS.Point = 0
        End Select

        ' 入力レンジ (RatedLow)を計算する
        OCK.UDS.RatedLow = CSng(InpSens(inptype * 4) / 10 ^ OCK.UDS.Point)

        ' 入力レンジ (RatedHeight)を計算する
        OCK.UDS.RatedHeight = CSng(InpSens(inptype * 4 + 1) / 10 ^ OCK.UDS.Point)

        ' 表示レンジ (DispLow)を計算する
        OCK.UDS.DispLow = CSng(InpSens(inptype * 4 + 2) / 10 ^ OCK.UDS.Point)

        ' 表示レンジ (DispHeight)を計算する
        OCK.UDS.DispHeight = CSng(InpSens(inptype * 4 + 3) / 10 ^ OCK.UDS.Point)

        ' 入力スパン (InputSpan)を計算する
        OCK.UDS.InputSpan = CSng(OCK.UDS.RatedHeight - OCK.UDS.RatedLow)

        '------------------------------------------------------------------------------------

    End Sub


    '***************************************************************************
    '   機能        :データ設定
    '---------------------------------------------------------------------------
    '   作成日     : 2014.04.04
    '   変更内容   : 2014.10.16 Ver1.1でブランク機能に変更有り
    '***************************************************************************

    Friend Sub DataShow()
        Dim i As Integer

        ' Index i addresses DataRD, BCSText and BCSLbl together. The type tables and MakeText take
        ' the 1-based command number i + 1.
        For i = 0 To AdrNo - 1
            ' Unset entries are written back as 0, so the Short parameter of MakeText always
            ' receives a number.
            If DataRD(i) = Nothing Then DataRD(i) = 0
            If i = 38 Or i = 50 Then
                If DataRD(i) = 0 Then                               'ﾃﾞｰﾀがゼロの場合は分解能を表示する。
                    MainDisp.BCSText(i).Text = "0.5"
                Else
                    MainDisp.BCSText(i).Text = MakeText(i + 1, DataRD(i), False)
                End If
            ElseIf i = 6 Or i = 9 Or i = 12 Or i = 15 Or i = 18 Or i = 21 Or i = 24 Or i = 27 Or i = 30 Then
                ' The slots checked here are every third index from 6 to 30. Each uses -1 as its
                ' no-value marker.
                If DataRD(i) = -1 Then                               'ﾃﾞｰﾀが-1の場合は----を表示する。
                    MainDisp.BCSText(i).Text = "----"
                Else
                    MainDisp.BCSText(i).Text = MakeText(i + 1, DataRD(i), False)
                End If
            Else
                MainDisp.BCSText(i).Text = MakeText(i + 1, DataRD(i), False)
            End If


            ' The low three bits of the type byte choose the label rule. Values 0 and 2 leave the
            ' label unchanged, 1 picks a unit by sensor group, and 3 picks one from the higher
            ' bits.
            Select Case Com_Tbt(i + 1) And 7
                Case 0      'Numeric Int
                Case 1      'Numeric Dec
                    '2017.02.015 日本語（377）対応
                    If (i = 91 Or i = 92) AndAlso (DataRD(90) = 2) Then
                        ' For slots 91 and 92, a 2 in slot 90 overrides the sensor-based unit with
                        ' a percent sign.
                        MainDisp.BCSLbl(i).Text = "%"
                    Else
                        Select Case OCK.UDS.sensor
                            Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14    'Ver110
                                ' In each sensor group, bit &H40 of the type byte selects the
                                ' alternate unit resource.
                                MainDisp.BCSLbl(i).Text = _
                                IIf(Com_Tbt(i + 1) And &H40, My.Resources.msgtani006, My.Resources.msgtani001)
                            Case 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 44, 45, 46, 47, 48, 49, 50, 51  'Ver110
                                MainDisp.BCSLbl(i).Text = _
                                IIf(Com_Tbt(i + 1) And &H40, My.Resources.msgtani007, My.Resources.msgtani002)
                            Case 30, 31, 32, 33, 34, 35
                                If Com_Tbt(i + 1) And &H8 Then  'オレンジペンの場合、%と表記（㎎/㎥のオレンジペンがある為）
                                    MainDisp.BCSLbl(i).Text = "%"
                                Else
                                    MainDisp.BCSLbl(i).Text = _
                                    IIf(Com_Tbt(i + 1) And &H40, My.Resources.msgtani009, "")
                                End If
                            ' Types 36 to 43 and any unlisted type keep whatever label text was
                            ' already there.
                            Case Else '36, 37, 38, 39, 40, 41, 42, 43
                        End Select
                    End If

                Case 2      'ﾌｧﾝｸｼｮﾝ ｼｰｹﾝｽ
                Case 3
                    ' The code that RollRight extracts from bits 3 to 7 selects the unit. Codes 0,
                    ' 1, 8 and any unlisted code leave the label unchanged.
                    Select Case RollRight(Com_Tbt(i + 1) And &HF8, 3)
                        Case 0
                        Case 2      'デジタル時間
                            MainDisp.BCSLbl(i).Text = My.Resources.msgtani010
                        Case 3      '温度
                            MainDisp.BCSLbl(i).Text = My.Resources.msgtani005
                        Case 4      '圧力
                            MainDisp.BCSLbl(i).Text = My.Resources.msgtani004
                        Case 5      '電力
                            MainDisp.BCSLbl(i).Text = "A"
                        Case 6      '割合
                            MainDisp.BCSLbl(i).Text = "%"
                        Case 7      '数値
                            MainDisp.BCSLbl(i).Text = My.Resources.msgtani008
                        Case 1, 8
                        Case 10
                            MainDisp.BCSLbl(i).Text = My.Resources.msgtani012
                        Case 12
                            MainDisp.BCSLbl(i).Text = My.Resources.msgtani013
                    End Select
            End Select
        Next i

        ' Text box 117 is refreshed from the last entry of the full buffer, through command
        ' AdrNo_all, only when slot 134 is empty, from 7 to 999, or above 1003. For values of 6 or
        ' less, or 1000 to 1003, the box keeps its previous text. For example, 500 refreshes it
        ' but 1002 does not.
        If DataRD(134) = "" OrElse (6 < DataRD(134) AndAlso DataRD(134) < 1000) OrElse 1003 < DataRD(134) Then
            If DataRD(AdrNo_all - 1) = Nothing Then DataRD(AdrNo_all - 1) = 0
            MainDisp.BCSText(117).Text = MakeText(AdrNo_all, DataRD(AdrNo_all - 1), False)
        End If

        'フィルター初期表示用
        MainDisp.pvtanilbl.Text = MainDisp.BCSLbl(0).Text
        ' Both filter unit labels copy the label of slot 0, so they depend on the loop above
        ' having run.
        MainDisp.svtanilbl.Text = MainDisp.BCSLbl(0).Text
        ' Whether slot 93 is zero or nonzero selects one of two time-unit resources.
        If DataRD(93) = 0 Then
            MainDisp.timetanilbl.Text = My.Resources.msgtani011
        Else
            MainDisp.timetanilbl.Text = My.Resources.msgtani012
        End If


    End Sub

    ''' <summary>
    ''' Bits 8 to 12 of Com_Sbt(nCom) pick the mode. Mode 0 formats Data as a number or a time. Any
    ''' other mode is an index into Head, whose entry is the base number of a list of SelmsgNNN
    ''' resource strings.
    ''' </summary>
    Friend Function MakeText(ByVal nCom As Short, ByVal Data As Short, Optional ByVal GrpBit As Boolean = False) As String

        ' Head has 32 entries, one per possible 5-bit mode. Its value is the first resource number
        ' of that mode's choice list, so Data 2 with base 45 reads Selmsg047.
        Dim Head() As Short = {0, 179, 185, 9, 45, 0, 0, 64, 93, 0, _
                               0, 80, 197, 97, 167, 195, 173, 175, 177, 116, _
                               118, 122, 125, 90, 95, 100, 128, 130, 135, 147, _
                               102, 169}
        Dim StrData() As String = {"selmsg"}
        Dim [sbyte] As Short
        Dim Text As String
        Dim idx As Short
        Dim pdata As Short
        '*************************************************************************************

        [sbyte] = RollRight(Com_Sbt(nCom) And &H1F00, 8)
        ' Text starts as vbNullString, so unmatched cases such as numeric subtypes 5 to 7 return
        ' no text.
        Text = vbNullString
        Select Case [sbyte]
            Case 0          'その他

                ' The low three bits choose the scaling: 0 is a plain integer or a time, while 1,
                ' 4 and 3 divide by 10, 100 and 1000.
                Select Case Com_Sbt(nCom) And &H7
                    Case 0
                        '---------------- Start --------------
                        For i As Integer = 0 To 14
                            '通信コマンドから単位を取り出す
                            If nCom = time_type_com_no(i) Then


                                ' Commands listed in time_type_com_no hold minutes, shown as
                                ' hh:mm; for example, Data 135 gives 135 \ 60 = 2 and 135 Mod 60 =
                                ' 15, which formats as "02:15".
                                Dim format_width1 As String = "00"
                                Dim format_width2 As String = "00"
                                Dim time_hour As String = Format$(Data \ 60, format_width1)
                                Dim time_minute As String = Format$(Data Mod 60, format_width2)
                                Text = time_hour & ":" & time_minute

                                Exit For
                            ElseIf i = 13 Then

                                ' Reaching i = 13 without a match sets the plain number as a
                                ' fallback. Iteration 14 can still overwrite it with hh:mm if the
                                ' last table entry matches. Every command not in the table
                                ' therefore ends as the plain integer.
                                Dim format_width2 As String = ""
                                Dim cd_time_minute As String = Format$(Data, format_width2)

                                Text = cd_time_minute

                            Else

                            End If
                        Next i

                    Case 1 'Kosu
                        ' For example, Data 253 is shown as 25.3.
                        Text = Format$(Data / 10, "0.0")
                    Case 4
                        Text = Format$(Data / 100, "0.00")
                    Case 3
                        Text = Format$(Data / 1000, "0.000")
                        '
                    Case 2
                        Dim format_width2 As String
                        ' Bits 3 to 7 choose which sensor-dependent scaling applies to this value.
                        idx = RollRight(Com_Sbt(nCom) And &HF8, 3)
                        Select Case idx

                            Case 10, 29  'ローカル変更（全体設定の中にセンサーをモニタさせるため）

                                Select Case OCK.UDS.sensor
                                    ' The listed types show one decimal, and all other types show
                                    ' the raw integer.
                                    Case 1, 7, 11, 12, 16, 22, 26, 27, 30, 31, 32, 33, 34, 35
                                        Text = Format$(Data / 10, "0.0")
                                    Case Else
                                        Text = Format$(Data, "")
                                End Select

                            Case 14, 15, 16
                                pdata = OCK.UDS.Point
                                ' The value is divided by 10^Point and formatted with the pattern
                                ' arrTen holds for that count. For example, with Point 2, Data
                                ' 1234 becomes 12.34 before formatting.
                                format_width2 = arrTen(pdata)

                                Select Case OCK.UDS.sensor
                                    Case 30, 31, 32, 33, 34, 35
                                        Text = Format$(Data / (10 ^ pdata), format_width2)
                                    Case Else
                                        ' In this group every type outside 30 to 35 shows one
                                        ' decimal, including types whose Point is 0 in ParaChk.
                                        Text = Format$(Data / 10, "0.0")

                                End Select

                            Case 9, 17, 19
                                pdata = OCK.UDS.Point
                                format_width2 = arrTen(pdata)

                                Select Case OCK.UDS.sensor
                                    Case 30, 31, 32, 33, 34, 35
                                        Text = Format$(Data / (10 ^ pdata), format_width2)
                                    Case 1, 7, 11, 12, 16, 22, 26, 27
                                        Text = Format$(Data / 10, "0.0")
                                    Case Else
                                        Text = Format$(Data, "")
                                End Select

                            Case 20, 21

                                ' A 2 in slot 90 forces one decimal, whatever the sensor's Point.
                                If DataRD(90) = 2 Then
                                    Text = Format$(Data / 10, "0.0")
                                Else
                                    pdata = OCK.UDS.Point
                                    format_width2 = arrTen(pdata)
                                    Text = Format$(Data / (10 ^ pdata), format_width2)
                                End If

                            Case 27
                                Select Case OCK.UDS.sensor
                                    Case 30, 31, 32, 33, 34, 35
                                        ' Here types 30 to 35 always get two decimals, not the
                                        ' count from slot 74.
                                        pdata = 2
                                        Text = Format$(Data / (10 ^ pdata), "0.00")
                                    Case 1, 7, 11, 12, 16, 22, 26, 27
                                        pdata = OCK.UDS.Point
                                        Text = Format$(Data / 10, "0.0")
                                    Case Else
                                        pdata = 0
                                        Text = Format$(Data, "")
                                End Select

                            ' Any other index uses the sensor's decimal count from ParaChk.
                            Case Else
                                pdata = OCK.UDS.Point
                                format_width2 = arrTen(pdata)
                                Text = Format$(Data / (10 ^ pdata), format_width2)

                        End Select
                    Case Else
                        '____________________________________________________
                End Select

            Case Else
                ' This is the base resource number for the mode; commands 33 and 107 may replace
                ' it below.
                idx = Head([sbyte])
                Select Case nCom
                    Case 33
                        ' Command 33 switches to base 182 unless ParaChk stored _ATStat as the
                        ' status.
                        If OCK.PID <> Ecst._ATStat Then
                            'コラムはシークセットエラーとしておく
                            idx = 182
                        End If
                    Case 107
                        ' For command 107 the base depends on whether slots 83 and 84 hold 18 and
                        ' on bit &H2 of OPUSENew. Val reads the slots as numbers whatever their
                        ' stored type. The first two tests both give 191.
                        If Val(DataRD(83)) = 18 AndAlso Val(DataRD(84)) <> 18 Then          'ﾋﾟ第1
                            idx = 191                                                   'ｽ300度
                        ElseIf (OPUSENew And &H2) = 0 AndAlso Val(DataRD(83)) = 18 AndAlso Val(DataRD(84)) = 18 Then
                            idx = 191                                                   'ﾋﾟ第1
                        ElseIf (OPUSENew And &H2) <> 0 AndAlso Val(DataRD(83)) <> 18 AndAlso Val(DataRD(84)) = 18 Then
                            idx = 193                                                   'ｽ第2
                        Else
                            idx = 169                                                   'ﾃｽﾄ
                        End If

                End Select

                Select Case nCom
                    Case 107
                        ' This second pass repeats the same three tests. In the matched cases slot
                        ' 106 chooses the base or base + 1 instead of adding Data; for example,
                        ' base 191 with slot 106 = 1 reads Selmsg192.
                        If Val(DataRD(83)) = 18 AndAlso Val(DataRD(84)) <> 18 Then          'ﾋﾟ第1
                            If Val(DataRD(106)) = 0 Or Val(DataRD(106)) = 2 Then
                                If My.Resources.ResourceManager.GetString("Selmsg" & Format$(idx, "000")) Is Nothing Then
                                    Text = ""
                                Else
                                    Text = My.Resources.ResourceManager.GetString("Selmsg" & Format$(idx, "000"))
                                End If
                            Else
                                If My.Resources.ResourceManager.GetString("Selmsg" & Format$(idx + 1, "000")) Is Nothing Then
                                    Text = ""
                                Else
                                    Text = My.Resources.ResourceManager.GetString("Selmsg" & Format$(idx + 1, "000"))
                                End If
                            End If

                        ElseIf (OPUSENew And &H2) = 0 AndAlso Val(DataRD(83)) = 18 AndAlso Val(DataRD(84)) = 18 Then            'ﾋﾟ第1
                            If Val(DataRD(106)) = 0 Or Val(DataRD(106)) = 2 Then
                                If My.Resources.ResourceManager.GetString("Selmsg" & Format$(idx, "000")) Is Nothing Then
                                    Text = ""
                                Else
                                    Text = My.Resources.ResourceManager.GetString("Selmsg" & Format$(idx, "000"))
                                End If
                            Else
                                If My.Resources.ResourceManager.GetString("Selmsg" & Format$(idx + 1, "000")) Is Nothing Then
                                    Text = ""
                                Else
                                    Text = My.Resources.ResourceManager.GetString("Selmsg" & Format$(idx + 1, "000"))
                                End If
                            End If

                        ElseIf (OPUSENew And &H2) <> 0 AndAlso Val(DataRD(83)) <> 18 AndAlso Val(DataRD(84)) = 18 Then          'ｽ第2
                            ' In this third case the slot 106 values that keep the base are 0 and
                            ' 1, rather than 0 and 2.
                            If Val(DataRD(106)) = 0 Or Val(DataRD(106)) = 1 Then
                                If My.Resources.ResourceManager.GetString("Selmsg" & Format$(idx, "000")) Is Nothing Then
                                    Text = ""
                                Else
                                    Text = My.Resources.ResourceManager.GetString("Selmsg" & Format$(idx, "000"))
                                End If
                            Else
                                If My.Resources.ResourceManager.GetString("Selmsg" & Format$(idx + 1, "000")) Is Nothing Then
                                    Text = ""
                                Else
                                    Text = My.Resources.ResourceManager.GetString("Selmsg" & Format$(idx + 1, "000"))
                                End If
                            End If
                        Else
                            ' When none of the three tests match, base 169 plus Data is used, the
                            ' same way as for other commands.
                            If My.Resources.ResourceManager.GetString("Selmsg" & Format$(idx + Data, "000")) Is Nothing Then
                                Text = ""
                            Else
                                Text = My.Resources.ResourceManager.GetString("Selmsg" & Format$(idx + Data, "000"))
                            End If

                        End If

                    Case Else
                        ' A resource name that does not exist yields empty text rather than an
                        ' error.
                        If My.Resources.ResourceManager.GetString("Selmsg" & Format$(idx + Data, "000")) Is Nothing Then
                            Text = ""

                            'Text(idx + Data,lang)　で取得を試み、エラーならブランクとする。

                        Else
                            Text = My.Resources.ResourceManager.GetString("Selmsg" & Format$(idx + Data, "000"))
                        End If

                End Select
        End Select
        Return Text

    End Function

End Module
