' Starts the application and then runs it as one polling state machine on the UI thread. Main
' blocks a second instance with a named mutex. It loads channel and graph settings from Trace.dat
' and the item table from DadrBCS.dat, optionally loads a .b2td file named on the command line,
' and waits for the splash screen. It then loops over CommState until MonStat bit &H1 is cleared:
' each pass runs one state, such as opening and checking the port, reading a product number
' (DOPRS), writing items (DOALLSET), reading all blocks (DOREAD), redrawing (DOSHOW) or idling in
' DOCONF, where status bits pick the next state. The states share module-wide bit fields (MonStat,
' MonStat2, ComStat, OckStat, RunStat) and flags that the forms also change, and DataRD holds one
' string per item, with item n stored at DataRD(n - 1).
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports MeldeBex

Imports Microsoft.VisualBasic.FileIO

Partial Module Header

    ''' <summary>
    ''' Entry point and whole life of the program; it leaves only through End, on a startup failure,
    ''' when the mutex is already taken, or once MonStat bit &amp;H1 is cleared. Every wait inside
    ''' it is a busy loop around Application.DoEvents, so forms and timers run re-entrantly between
    ''' steps and may change the shared status bits that the next step reads.
    ''' </summary>
    Sub Main()
        '起動引数数
        Dim iArgCnt As Short
        'コマンドラインの個々の引数
        Dim strArg As String
        'SDファイルフルパス
        Dim strPath As String
        'SD時ファイル名
        Dim strFile As String
        'SD時拡張子
        Dim strExt As String
        ' Loop counter shared by every For in Main; each loop sets it from its start value, so
        ' nothing carries over between states.
        Dim i As Integer
        ' Holds dialog results as text; they are compared with numbers or with vbYes and vbNo, 6
        ' being Yes.
        Dim result As String
        Dim tani As String
        ' Four-digit upper-case hex code of the item reported as changed, built from DataRD(129),
        ' together with its index in Com_Kmk as returned by Array.IndexOf, which is -1 when no
        ' item has that code.
        Dim __putout_adress As String
        Dim __putout_adress_kmknumber As Integer

        'myMutexの作成
        objMutex = New System.Threading.Mutex(False, "TELRELOR-BCx01M")

        '________________________________________________
        ' 重複動作防止
        '________________________________________________
        'Muteを要求する
        If objMutex.WaitOne(0, False) = False Then
            '要求が却下された場合

            'すでに起動していると判断する
            MsgBox(My.Resources.msgbox000, MsgBoxStyle.Critical, My.Resources.msg000)

            'myMutexを解放する
            objMutex.Close()
            ' WaitOne(0, False) returns at once, and False means another instance already owns the
            ' named mutex. The handle is closed without a release because it was never acquired,
            ' and End stops this process, so only the first instance, which keeps ownership,
            ' continues.
            Beep()
            'プログラムを終了する
            End
        End If

        ' 通信ポートクラスのインスタンス生成
        BCSPort = New STDComm

        ' My.Resources looks strings up by CurrentUICulture, so copying the current regional
        ' culture into it chooses the message language that matches the user's format settings;
        ' the ja-JP test on the item 72 and 108 messages reads this same value.
        Dim ci As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
        Thread.CurrentThread.CurrentUICulture = ci

        ' Later steps use relative names (Setdata, csvdata, Logging, Trace.dat, DadrBCS.dat) that
        ' resolve against the current directory, so the drive and directory are switched to the
        ' program folder first.
        ChDrive(My.Application.Info.DirectoryPath)
        ChDir(My.Application.Info.DirectoryPath)

        ' Dir with FileAttribute.Directory returns an empty string when nothing of that name
        ' exists, and only then is the folder created.
        If Dir("Setdata", FileAttribute.Directory) = "" Then MkDir(My.Application.Info.DirectoryPath & "\" & "Setdata")
        If Dir("csvdata", FileAttribute.Directory) = "" Then MkDir(My.Application.Info.DirectoryPath & "\" & "csvdata")

        ' Upper index of the six graph channels, 0 to 5; it bounds the loops that copy ranges into
        ' Logging_SH and Logging_SL.
        Graph_number = 5

        ' Default units, ranges and decimal places per channel. Channels 0 and 1 are in ℃ from
        ' -250 to 1420 with no decimals, channels 2 and 3 in % from 0 to 100, and channels 4 and 5
        ' in A from 0 to 20 with one decimal. The display states later overwrite channels 0 and 1
        ' and the maxima of 4 and 5 from device data.
        Logging_tani_strs = New String(5) {"℃", "℃", "%", "%", "A", "A"}
        ' The numeric literals are converted to strings, so Logging_range_max(0) holds "1420";
        ' later code stores CType(..., String) values into the same arrays.
        Logging_range_max = New String(5) {1420, 1420, 100, 100, 20, 20}
        Logging_range_min = New String(5) {-250, -250, 0, 0, 0, 0}
        Logging_syousuten = New Short(5) {0, 0, 1, 1, 1, 1}

        ' Folder of the executable; the Logging folder is created under it.
        path = System.Windows.Forms.Application.StartupPath

        If Dir("Logging", FileAttribute.Directory) = "" Then MkDir(path & "\" & "Logging")

        ' ポート設定項目を読み込む
        If File.Exists("Trace.dat") Then
            ' The file is read whole as Shift-JIS text. A missing Trace.dat ends the program after
            ' msgbox005, because the settings below have no other source.
            Dim reader As New StreamReader("Trace.dat", System.Text.Encoding.GetEncoding("Shift-JIS"))
            Dim depotdd As String = reader.ReadToEnd()
            reader.Dispose()
            ' Turning each CR LF into a comma lets values be split the same way whether they sit
            ' on separate lines or on one comma-separated line. Example: "1,2" CR LF "3" becomes
            ' "1,2,3", three fields. Fields are taken by position: 0 to 4 hold single settings, 5
            ' to 10 colours, 11 to 16 lows, 17 to 22 highs, and 23 is optional.
            depotdd = depotdd.Replace(Chr(13) & Chr(10), ",")
            strBff = depotdd.Split(","c)
            ' Indices 0 to 22 are read with no length test, so the file must hold at least 23
            ' fields.
            ptSelect = strBff(0)
            wide = strBff(1)
            ChartToubun = strBff(2)
            display = strBff(3)
            logtime = strBff(4)
            ' Each per-channel setting sits at a fixed offset: field 5 + i is the colour of
            ' channel i, 11 + i its low limit and 17 + i its high limit. For channel 2 these are
            ' fields 7, 13 and 19.
            For i = 0 To 5
                Graph_Colour(i) = strBff(i + 5)
            Next
            For i = 0 To 5
                Logging_SL(i) = strBff(i + 11)
            Next
            For i = 0 To 5
                Logging_SH(i) = strBff(i + 17)
            Next
            ' VB treats an empty string as equal to Nothing, so an empty field 23 gives 0. Such a
            ' field is left, for example, by a final CR LF after 23 values. A missing field 23 gives
            ' 0 too.
            If strBff.Length > 23 AndAlso strBff(23) <> Nothing Then
                inputtype_graph_old = strBff(23)
            Else
                inputtype_graph_old = 0
            End If

        Else
            ' 読み込めなかったら終了してもらう
            MsgBox(My.Resources.msgbox005, MsgBoxStyle.Critical)
            End
        End If

        ' Graph_SH and Graph_SL start at zero for all six channels on every start, whatever
        ' Trace.dat contains.
        For i = 0 To 5
            Graph_SH(i) = 0
            Graph_SL(i) = 0
        Next

        If File.Exists("DadrBCS.dat") Then
            ' DadrBCS.dat is the item table. Each CSV record is one item, and its position gives
            ' the item index, with the first record at 0, so Com_Kmk(131) comes from the 132nd
            ' record. Every record needs at least nine fields.
            Dim reader As TextFieldParser = New TextFieldParser("DadrBCS.dat")

            reader.SetDelimiters(",")
            Dim rows As String()
            ' This block-local ptSelect, not the value read from Trace.dat, is the row counter; as
            ' a new Short it starts at 0.
            Dim ptSelect As Short

            Do Until reader.EndOfData
                rows = reader.ReadFields()
                ' Columns 0 and 1 are stored as read, column 1 being the code later matched
                ' against four-digit hex text such as "0055". Columns 2 to 8 go through Val, so a
                ' blank or non-numeric cell becomes 0 instead of raising an error.
                Com_Mno(ptSelect) = rows(0)
                ' 項目メニュー
                Com_Kmk(ptSelect) = rows(1)
                ' 処理
                Com_Sbt(ptSelect) = Val(rows(2))
                ' 伝送符号
                Com_Tbt(ptSelect) = Val(rows(3))
                ' アドレス最小
                Com_Min(ptSelect) = Val(rows(4))
                ' アドレス最大
                Com_Max(ptSelect) = Val(rows(5))
                ' シーケンス文字数
                Com_Skc(ptSelect) = Val(rows(6))
                ' リトライ回数
                Com_Wrn(ptSelect) = Val(rows(7))
                ' オプション設定データー
                Com_ODt(ptSelect) = Val(rows(8))

                ' The counter grows by one per record with no upper limit, so the Com_ arrays must
                ' be sized for every record in the file.
                ptSelect = ptSelect + 1
            Loop
            reader.Dispose()
        Else
            ' 読み込めなかったら終了してもらう
            MsgBox(My.Resources.msgbox005, MsgBoxStyle.Critical)
            End
        End If

        ' GetCommandLineArgs includes the executable path as element 0, so a count of 2 means
        ' exactly one user argument. My.Application.CommandLineArgs omits the executable, so its
        ' element 0 is that same argument.
        Dim argv() As String = System.Environment.GetCommandLineArgs()

        For Each strArg In argv
            iArgCnt = iArgCnt + 1
        Next
        strPath = Nothing
        strFile = Nothing
        strExt = Nothing

        If iArgCnt = 2 Then
            strPath = My.Application.CommandLineArgs(0)

            strFile = System.IO.Path.GetFileName(strPath)
            strExt = System.IO.Path.GetExtension(strFile)
            ' Only an existing file with extension .b2td is loaded; any other argument is ignored
            ' and startup continues as if there were none. A failed ReadFile ends the program.
            If System.IO.File.Exists(strPath) = True AndAlso strExt = ".b2td" Then
                If ReadFile(strPath) = True Then
                    ' Items 136 and 137 of the loaded file become the current option and set-type
                    ' words. OckStat bits &H4000 and &H200 mark that a file was opened, and &H4000
                    ' makes startup skip the port probe. MonStat bit &H800 later combines with
                    ' &H400 in DOCONF to ask about saving and downloading before a write.
                    OPUSENew = DataRD(135)
                    SETTYPENew = DataRD(136)
                    OckStat = OckStat Or &H4200
                    MonStat = MonStat Or &H800
                Else
                    End
                End If
            End If
        End If

        ' The splash form's timer is enabled before the form is shown. This loop never sets
        ' opening_flag itself; it only pumps messages so that form handlers, such as that timer,
        ' can run.
        SplashScreen1.opentimer.Enabled = True
        SplashScreen1.Show()
        SplashScreen1.Select()
        SplashScreen1.Refresh()
        Do
            Application.DoEvents()
        Loop Until opening_flag
        Comchk.getcomproperty()
        Comchk.savecomset1()

        ' Bit &H1 keeps the main loop alive, and the DOALLSET waits end the program as soon as it
        ' is cleared; bit &H2 is set together with it.
        MonStat = MonStat Or &H3
        '通信ケーブル接続　試行開始↓
        If OckStat And &H4000 Then
            If (MonStat And &H4) = 0 Then
                'Dispフォーム表示処理
                MainDisp.Show()
                MainDisp.Select()
                MainDisp.Refresh()
                MonStat = MonStat Or &H4
                MonStat = MonStat And (Not &H8)
                MainDisp.ComOffline()
                CommState = CState.DOSHOW
            End If
        Else
            CommState = CState.DOOPEN
        End If

        ' Main state loop. Each pass handles the current CommState once and then pumps messages,
        ' so a state that leaves CommState unchanged simply runs again on the next pass. The loop
        ' ends when MonStat bit &H1 is cleared.
        Do
            Select Case CommState
                Case CState.DOOPEN
                    ' DOOPEN does nothing but advance to DOCOMSET.
                    CommState = CState.DOCOMSET
                Case CState.DOCOMSET
                    Application.DoEvents()
                    StepEnd = False
                    ' Settings are loaded before Protocol_Update1 and before the handle check.
                    ' ComStat &H4000 records whether ComHandleChk succeeded and MonStat &H80
                    ' whether SetComChk did; DOSPEED reads &H80 together with ComStat &H2000 to
                    ' choose the next step.
                    Comchk.LoadComSet()
                    Comchk.Protocol_Update1()
                    If Comchk.ComHandleChk() = True Then
                        ComStat = ComStat Or &H4000
                        If Comchk.SetComChk() = True Then
                            MonStat = MonStat Or &H80
                        Else
                            MonStat = MonStat And (Not &H80)
                        End If
                    Else
                        ComStat = ComStat And (Not &H4000)
                    End If

                    ' The main form is shown offline here only if startup has not shown it yet.
                    ' Clearing MonStat bit &H8 keeps it offline, because the online branches are
                    ' the ones that set &H8.
                    If (MonStat And &H4) = 0 Then
                        'Dispフォーム表示処理
                        MainDisp.Show()
                        MainDisp.Select()
                        MainDisp.Refresh()
                        MonStat = MonStat Or &H4
                        MonStat = MonStat And (Not &H8)
                        MainDisp.ComOffline()
                    End If
                    CommState = CState.DOSPEED

                Case CState.DOINIT
                    ' Bits 3 and 4 of SETTYPENew choose item 39's value, and bits 5 and 6 choose
                    ' item 51's. The masked value divided by its lowest bit equals 1 only for the
                    ' pattern 01. Example: &H08 gives 8 / 8 = 1, so 3, while &H18 gives 24 / 8 = 3
                    ' and &H00 gives 0, both giving 30.
                    If (SETTYPENew And &H18S) / &H8S = &H1S Then
                        Com_Skc(39) = 3
                    Else
                        Com_Skc(39) = 30
                    End If
                    If (SETTYPENew And &H60S) / &H20S = &H1S Then
                        Com_Skc(51) = 3
                    Else
                        Com_Skc(51) = 30
                    End If
                    ' Resets DataRD to column 6 of the item table, shifted by one: DataRD(i) takes
                    ' item i + 1, so DataRD(38) receives the value chosen above for item 39. The
                    ' index runs to AdrNo, covering AdrNo + 1 items.
                    For i = 0 To AdrNo
                        DataRD(i) = CStr(Com_Skc(i + 1))
                    Next
                    CommState = CState.DOSHOW
                Case CState.DOSPEED
                    ' DOSPEED branches on ComStat &H2000 and MonStat &H80. With both set, the
                    ' checked settings go to OCK, are saved, and DOPRS follows. With &H80 clear,
                    ' two Yes/No questions decide: Yes then Yes opens the manual settings dialog,
                    ' Yes then No runs DOC5CHK, and No runs DONONC5. With &H2000 clear, an error
                    ' is shown and DOINIT resets the item values.
                    If (ComStat And &H2000) Then
                        If (MonStat And &H80) Then
                            Comchk.Com2OCK()
                            Comchk.savecomset1()
                            CommState = CState.DOPRS
                        Else
                            ' The style 36 is YesNo (4) plus Question (32), combined here with
                            ' Critical; a result of 6 is Yes.
                            result = MsgBox(My.Resources.msgbox037, 36 Or MsgBoxStyle.Critical, My.Resources.msg000)
                            If (result = 6) Then
                                result = MsgBox(My.Resources.msgbox075, 36 Or MsgBoxStyle.Critical, My.Resources.msg000)
                                If (result = 6) Then
                                    ' The main form is disabled while the non-modal settings
                                    ' dialog is open. Both flags are cleared first, so the wait
                                    ' below cannot end on a value left from an earlier run.
                                    MainDisp.Enabled = False
                                    comsetend = False : gooutcheckcom_flg = False
                                    SubDisp_Com.Show()
                                    SubDisp_Com.Select()
                                    SubDisp_Com.Refresh()
                                    ' This waits for SubDisp_Com to set comsetend. When
                                    ' gooutcheckcom_flg is set, the dialog was closed without OK
                                    ' and has already set CommState to DOINIT.
                                    Do
                                        Application.DoEvents()
                                    Loop Until comsetend = True
                                    If gooutcheckcom_flg = False Then
                                        ' After OK, the entered settings are loaded and tried with
                                        ' ComChk_manualset. On success they are copied to OCK,
                                        ' saved, the protocol data is refreshed again, and DOPRS
                                        ' follows. On failure the message depends on ComStat
                                        ' &H2000, and the flow falls back to DOINIT with
                                        ' shokichi_flg set.
                                        Comchk.LoadComSet()
                                        Comchk.Protocol_Update1()
                                        If Comchk.ComChk_manualset() = True Then
                                            Comchk.Com2OCK()
                                            Comchk.savecomset1()
                                            Comchk.Protocol_Update1()
                                            MainDisp.Enabled = True
                                            CommState = CState.DOPRS
                                        Else
                                            If (ComStat And &H2000) Then
                                                MsgBox(My.Resources.msgbox024 + vbCrLf + My.Resources.msgbox025 + vbCrLf + My.Resources.msgbox027, MsgBoxStyle.Critical, My.Resources.msg000)
                                            Else
                                                result = MsgBox(My.Resources.msgbox026 + vbCrLf + My.Resources.msgbox028, MsgBoxStyle.Critical, My.Resources.msg000)
                                            End If
                                            MainDisp.Enabled = True
                                            shokichi_flg = True
                                            CommState = CState.DOINIT
                                        End If
                                    End If
                                Else
                                    CommState = CState.DOC5CHK
                                End If
                            Else
                                CommState = CState.DONONC5
                            End If
                        End If
                    Else
                        result = MsgBox(My.Resources.msgbox026 + vbCrLf + My.Resources.msgbox028, MsgBoxStyle.Critical, My.Resources.msg000)
                        shokichi_flg = True
                        CommState = CState.DOINIT
                    End If
                Case CState.DONONC5
                    ' DONONC5 tries the ComChk_NonC5 probe. Success saves the settings and
                    ' continues with DOPRS. Failure shows the same messages as the manual path and
                    ' goes to DOINIT with shokichi_flg set, a flag that DOPRS and DOSHOW consult
                    ' later.
                    If (Comchk.ComChk_NonC5()) = True Then
                        Comchk.Com2OCK()
                        Comchk.savecomset1()
                        Comchk.Protocol_Update1()
                        CommState = CState.DOPRS
                    Else
                        If (ComStat And &H2000) Then
                            MsgBox(My.Resources.msgbox024 + vbCrLf + My.Resources.msgbox025 + vbCrLf + My.Resources.msgbox027, MsgBoxStyle.Critical, My.Resources.msg000)
                        Else
                            result = MsgBox(My.Resources.msgbox026 + vbCrLf + My.Resources.msgbox028, MsgBoxStyle.Critical, My.Resources.msg000)
                        End If
                        shokichi_flg = True
                        CommState = CState.DOINIT
                    End If
                Case CState.DOC5CHK
                    ' DOC5CHK shows a wait form and disables the main form around the ComChk_C5
                    ' probe. MonStat bit &H40 is cleared before the probe; if it is set after a
                    ' failure, msgbox038 replaces the general messages and the bit is cleared
                    ' again. The wait form is disposed on both paths.
                    SubDisp_WaitDisp.Show()
                    SubDisp_WaitDisp.Refresh()
                    MainDisp.Enabled = False
                    MainDisp.GrBox_ComState.Visible = True
                    MainDisp.GrBox_ComState.Refresh()
                    MonStat = MonStat And Not (&H40S)
                    If (Comchk.ComChk_C5() = True) Then
                        Comchk.Com2OCK()
                        Comchk.savecomset1()
                        Comchk.Protocol_Update1()
                        SubDisp_WaitDisp.Dispose()
                        MainDisp.Enabled = True
                        CommState = CState.DOPRS
                        MainDisp.GrBox_ComState.Visible = False
                    Else
                        MainDisp.GrBox_ComState.Visible = False
                        If (MonStat And &H40) Then
                            MsgBox(My.Resources.msgbox024 + vbCrLf + My.Resources.msgbox038, MsgBoxStyle.Critical, My.Resources.msg000)
                            MonStat = MonStat And (Not &H40)
                        Else
                            If (ComStat And &H2000) Then
                                MsgBox(My.Resources.msgbox024 + vbCrLf + My.Resources.msgbox025 + vbCrLf + My.Resources.msgbox027, MsgBoxStyle.Critical, My.Resources.msg000)
                            Else
                                result = MsgBox(My.Resources.msgbox026 + vbCrLf + My.Resources.msgbox028, MsgBoxStyle.Critical, My.Resources.msg000)
                            End If
                        End If
                        SubDisp_WaitDisp.Dispose()
                        MainDisp.Enabled = True
                        CommState = CState.DOINIT
                    End If
                Case CState.DOPRS
                    '製品情報の読み込み
                    Comchk.ComInfo()
                    ' Reads address "0000" with a retry argument of 3, up to three times, stopping
                    ' at the first reply that ComErrMk maps to Ecst._OK. GetOK keeps the last
                    ' result for the test after the loop.
                    For i = 0 To 2
                        OCK.Sdt.strRecv _
                            = Comchk.SendDT(OCK.Sdt.strAdr, OCK.Sdt.strSub,
                                                    OCK.Sdt.strCommand.Read, "0000", "", 3, OCK.Sdt.strDatanum, OCK.Sdt.strBytenum)
                        OCK.GetOK = CType(Comchk.ComErrMk(OCK.Sdt.strRecv), Ecst)
                        If (OCK.GetOK = Ecst._OK) Then Exit For
                    Next
                    If (OCK.GetOK = Ecst._OK) Then
                        ' The reply is taken from BCSPort.GetNData and parsed as hex through
                        ' Val("&H" & ...). Only the value 1736 lets the session continue; any
                        ' other value beeps and offers Retry or Cancel.
                        RD_PRS_number = Val("&H" & BCSPort.GetNData(Nothing, 1))
                        If 1736 = RD_PRS_number Then
                            ' A matching product clears ComStat &H1000, so DOCONF stops calling
                            ' Monitor_Idle. Items 131 and 132 are then read into STATUS and
                            ' STATUS2 (DataRD(130) and DataRD(131)), which later states test bit
                            ' by bit. A failed second read leaves the previous STATUS2 in place
                            ' without a message.
                            ComStat = (ComStat And (Not &H1000))
                            OCK.Sdt.strKoumoku = Com_Kmk(131)
                            OCK.strRecv _
                            = Comchk.SendDT(OCK.Sdt.strAdr, OCK.Sdt.strSub,
                                                    OCK.Sdt.strCommand.Read, OCK.Sdt.strKoumoku, "", 4, OCK.Sdt.strDatanum, OCK.Sdt.strBytenum)
                            OCK.GetOK = CType(Comchk.ComErrMk(OCK.strRecv), Ecst)
                            If (OCK.GetOK = Ecst._OK) Then
                                DataRD(130) = Val("&H" & BCSPort.GetNData(Nothing, 1))
                                STATUS = DataRD(130)
                                OCK.Sdt.strKoumoku = Com_Kmk(132)
                                OCK.strRecv _
                                = Comchk.SendDT(OCK.Sdt.strAdr, OCK.Sdt.strSub,
                                                    OCK.Sdt.strCommand.Read, OCK.Sdt.strKoumoku, "", 4, OCK.Sdt.strDatanum, OCK.Sdt.strBytenum)
                                OCK.GetOK = CType(Comchk.ComErrMk(OCK.strRecv), Ecst)
                                If (OCK.GetOK = Ecst._OK) Then
                                    DataRD(131) = Val("&H" & BCSPort.GetNData(Nothing, 1))
                                    STATUS2 = DataRD(131)
                                End If
                            Else
                                ' A failed STATUS read aborts the connection: MonStat2 &H1 and
                                ' MonStat &H100 and &H200 are cleared, the buttons return to
                                ' offline, and DOINIT follows.
                                MsgBox(My.Resources.msgbox024 + vbCrLf +
                                     My.Resources.msgbox025 + vbCrLf +
                                     My.Resources.msgbox027, MsgBoxStyle.Critical, My.Resources.msg000)
                                MonStat2 = (MonStat2 And (Not &H1))
                                MonStat = (MonStat And (Not &H100))
                                MonStat = (MonStat And (Not &H200))
                                onoffenable_flg = False
                                MainDisp.onlinebut.Enabled = True
                                MainDisp.offlinebut.Enabled = False
                                MainDisp.ComOffline()
                                shokichi_flg = True
                                CommState = CState.DOINIT
                                Exit Select
                            End If
                            ' With doonline_flg False, ComStat &H8, which DOPORT sets when its
                            ' dialog returns OK, triggers the msgbox040 question and is cleared. A
                            ' No closes the port, clears ComStat &H1 and stays offline in DOCONF.
                            If doonline_flg = False Then
                                If (ComStat And &H8) Then
                                    ComStat = (ComStat And (Not &H8))
                                    result = MsgBox(My.Resources.msgbox040, 36 Or MsgBoxStyle.Question, My.Resources.msg000)
                                    If (result = vbNo) Then
                                        BCSPort.PortClose()
                                        ComStat = (ComStat And (Not &H1))
                                        CommState = CState.DOCONF
                                        shokichi_flg = False
                                        Exit Select
                                    Else
                                        ' OptionChk returning True clears OckStat &H200. When it
                                        ' returns False, the user can stop, which closes the port,
                                        ' or continue: after an optional save, OPtemp and SEtemp
                                        ' replace OPUSENew and SETTYPENew and items 136 and 137,
                                        ' the file bits MonStat &H800 and OckStat &H10 are
                                        ' cleared, and every item is read.
                                        If Comchk.OptionChk() = True Then
                                            OckStat = OckStat And (Not &H200)
                                        Else
                                            result = MsgBox(My.Resources.msgbox079, 36 Or MsgBoxStyle.Question, My.Resources.msg000)
                                            If (result = vbNo) Then
                                                BCSPort.PortClose()
                                                ComStat = (ComStat And (Not &H1))
                                                CommState = CState.DOCONF
                                                shokichi_flg = False
                                                Exit Select
                                            Else
                                                result = MsgBox(My.Resources.msgbox078, 36 Or MsgBoxStyle.Question, My.Resources.msg000)
                                                If (result = vbYes) Then
                                                    filesave()
                                                End If
                                                MonStat = (MonStat And (Not &H800))
                                                OckStat = (OckStat And (Not &H10))
                                                OPUSENew = OPtemp
                                                SETTYPENew = SEtemp
                                                DataRD(135) = OPUSENew
                                                DataRD(136) = SETTYPENew
                                                KmkSet = 0
                                                CommState = CState.DOREAD
                                                graphupdate_flg = True
                                                shokichi_flg = False
                                                Exit Select
                                            End If
                                        End If
                                    End If
                                End If
                                ' Every path that reaches this point, with or without the
                                ' question, reads all items from KmkSet 0 in DOREAD and marks the
                                ' graph for rebuilding.
                                KmkSet = 0
                                CommState = CState.DOREAD
                                graphupdate_flg = True
                                shokichi_flg = False
                                Exit Select
                            Else
                                ' doonline_flg is set by the Retry answer further below. A failed
                                ' OptionChk asks msgbox077: No leaves the form offline, and Yes
                                ' adopts OPtemp and SEtemp as above and sets kishuchigau_online,
                                ' which makes DOREAD set up the optional channels and DOSHOW
                                ' switch the form online.
                                If Comchk.OptionChk() = True Then
                                    OckStat = OckStat And (Not &H200)
                                Else
                                    result = MsgBox(My.Resources.msgbox077, 36 Or MsgBoxStyle.Question, My.Resources.msg000)
                                    If (result = vbNo) Then
                                        BCSPort.PortClose()
                                        ComStat = (ComStat And (Not &H1))
                                        CommState = CState.DOCONF
                                        MainDisp.ComOffline()
                                        Exit Select
                                    Else
                                        result = MsgBox(My.Resources.msgbox078, 36 Or MsgBoxStyle.Question, My.Resources.msg000)
                                        If (result = vbYes) Then
                                            filesave()
                                        End If
                                        MonStat = (MonStat And (Not &H800))
                                        OckStat = (OckStat And (Not &H10))
                                        OPUSENew = OPtemp
                                        SETTYPENew = SEtemp
                                        DataRD(135) = OPUSENew
                                        DataRD(136) = SETTYPENew
                                        KmkSet = 0
                                        CommState = CState.DOREAD
                                        optionchanged = True
                                        kishuchigau_online = True
                                        graphupdate_flg = True
                                        shokichi_flg = False
                                        Exit Select
                                    End If
                                End If
                                ' STATUS &H200 together with a pending write (MonStat &H400) shows
                                ' msgbox062 and msgbox063 and drops bits &H400, &H800 and &H1000,
                                ' where &H1800 covers the last two.
                                If (STATUS And &H200) Then
                                    If (MonStat And &H400) Then
                                        MsgBox(My.Resources.msgbox062 + vbCrLf +
                                                    My.Resources.msgbox063, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                        MonStat = (MonStat And (Not &H400))
                                        MonStat = (MonStat And (Not &H1800))
                                    End If
                                End If

                                ' shokichi_flg is set by the failure paths that fell back to
                                ' DOINIT. Here it asks msgbox040: Yes clears the pending bits and
                                ' reads everything again with reread_flg set, which DOSHOW uses to
                                ' go online afterwards. No clears the flag and goes online with
                                ' the current values kept.
                                If shokichi_flg = True Then
                                    result = MsgBox(My.Resources.msgbox040, 36 Or MsgBoxStyle.Question, My.Resources.msg000)
                                    If (result = vbNo) Then
                                        shokichi_flg = False
                                    Else
                                        MonStat = MonStat And (Not (&H400 Or &H1800))
                                        KmkSet = 0
                                        CommState = CState.DOREAD
                                        reread_flg = True
                                        graphupdate_flg = True
                                        Exit Select
                                    End If
                                End If
                                ' Going online sets MonStat &H8, the bit DOCONF tests, and clears
                                ' MonStat2 &H400. It enables the poll timer tmMain and switches
                                ' the buttons and status text before moving to DOCONF.
                                MonStat = (MonStat Or &H8)
                                MonStat2 = (MonStat2 And (Not &H400))
                                MainDisp.tmMain.Enabled = True
                                MainDisp.onlinebut.Enabled = False
                                MainDisp.offlinebut.Enabled = True
                                onoffenable_flg = False
                                MainDisp.ToolStripStatusonline.Text = My.Resources.msg047
                                MainDisp.ToolStripStatusonline.BackColor = ONLINEColor
                                MainDisp.rectanglebut(MainDisp.onlinebut, "Button_BCx1")
                                MainDisp.rectanglebut(MainDisp.offlinebut, "Button_BCx_gray1")
                                MainDisp.traceon()

                                CommState = CState.DOCONF
                            End If

                        Else
                            Beep()
                            MainDisp.ComOffline()
                            ' The style value 1 Or 4 gives RetryCancel buttons (5), and Critical
                            ' Or Question gives 48, the exclamation icon, so the answers are
                            ' vbRetry (4) or Cancel (2). Retry after the online button prepares
                            ' DOONLINE; otherwise DOOPEN restarts the whole probe. Cancel falls
                            ' back to DOINIT.
                            result = MsgBox(My.Resources.msgbox039, 1 Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, My.Resources.msg000)
                            If (result = vbRetry) Then
                                If onlinebutclick_flg = True Then
                                    onlinebutclick_flg = True
                                    doonline_flg = True
                                    onlining_error = False
                                    download_menu_flg = False
                                    MainDisp.uplbl.Text = ""
                                    MainDisp.uplbl.BackColor = Color.White
                                    If SubDisp_Opset.Visible = True Then SubDisp_Opset.Close()
                                    CommState = CState.DOONLINE
                                Else
                                    CommState = CState.DOOPEN
                                End If
                            Else
                                If result = 2 Then
                                    shokichi_flg = True
                                    CommState = CState.DOINIT
                                End If
                            End If
                        End If
                    Else

                        MsgBox(My.Resources.msgbox024 + vbCrLf + My.Resources.msgbox025, MsgBoxStyle.Critical, My.Resources.msg000)
                        shokichi_flg = True
                        CommState = CState.DOINIT
                    End If
                Case CState.DOPORT
                    '製品情報の読み込み(製品情報が異なる場合エラーとする)
                    Comchk.ComInfo()
                    ' DOPORT runs the port dialog modally. MonStat2 &H8 is cleared first; DOONLINE
                    ' later tests that bit to choose between SetComChk and a fresh load followed
                    ' by SetComChk1. Cancel disposes the dialog and returns to DOSHOW without
                    ' touching the port.
                    MonStat2 = (MonStat2 And (Not &H8))

                    Dim SubDisp_Com1 As New SubDisp_Com

                    If (SubDisp_Com1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then

                        ComStat = ComStat Or &H8
                    Else
                        CommState = CState.DOSHOW
                        SubDisp_Com1.Dispose()
                        Exit Select
                    End If

                    SubDisp_Com1.Dispose()
                    If (ComStat And &H8) Then
                        ' Here Protocol_Update1 and savecomset1 run before LoadComSet, whereas
                        ' DOCOMSET calls LoadComSet first.
                        Comchk.Protocol_Update1()
                        Comchk.savecomset1()
                        Comchk.LoadComSet()
                        If Comchk.ComHandleChk() = True Then
                            ComStat = ComStat Or &H4000
                            If Comchk.SetComChk1() = True Then
                                MonStat = MonStat Or &H80
                            Else
                                MonStat = MonStat And (Not &H80)
                            End If
                        Else
                            ComStat = ComStat And (Not &H4000)
                        End If
                        If (ComStat And &H4000) Then
                            If (MonStat And &H80) Then
                                CommState = CState.DOPRS
                                ' And &H7FFF keeps only the low 15 bits, which clears bit &H8000
                                ' and any higher bit; for example &H8001 becomes &H0001.
                                MonStat2 = (MonStat2 And &H7FFF)
                            Else
                                MsgBox(My.Resources.msgbox024 + vbCrLf +
                                                    My.Resources.msgbox025 + vbCrLf +
                                                    My.Resources.msgbox027, MsgBoxStyle.Critical, My.Resources.msg000)
                                CommState = CState.DOSHOW
                            End If
                        Else
                            result = MsgBox(My.Resources.msgbox026 + vbCrLf + My.Resources.msgbox028, MsgBoxStyle.Critical, My.Resources.msg000)
                            CommState = CState.DOSHOW
                        End If
                    End If

                Case CState.DOONLINE
                    ' DOONLINE needs a valid handle; without one the buttons return to offline and
                    ' DOCONF follows. The check then depends on MonStat2 &H8: when set, SetComChk
                    ' runs on the current settings, and when clear, the settings are reloaded and
                    ' SetComChk1 runs.
                    If Comchk.ComHandleChk() = True Then
                        ComStat = ComStat Or &H4000

                        If (MonStat2 And &H8) Then
                            If Comchk.SetComChk() = True Then
                                MonStat = MonStat Or &H80
                            Else
                                MonStat = MonStat And (Not &H80)
                            End If
                        Else
                            Comchk.Protocol_Update1()
                            Comchk.LoadComSet()
                            If Comchk.SetComChk1() = True Then
                                MonStat = MonStat Or &H80
                            Else
                                MonStat = MonStat And (Not &H80)
                            End If
                        End If

                    Else
                        ComStat = ComStat And (Not &H4000)
                        onoffenable_flg = False
                        MainDisp.onlinebut.Enabled = True
                        MainDisp.offlinebut.Enabled = False
                        CommState = CState.DOCONF
                        Exit Select
                    End If

                    ' Continues only when the check succeeded (MonStat &H80) and the port is open
                    ' (ComStat &H1). Without MonStat2 &H1 the flow goes to DOPRS. With
                    ' download_menu_flg, the status is read first, in up to three tries, and
                    ' STATUS &H200 refuses the download with msgbox114 or msgbox115 depending on
                    ' &H400, closing the port.
                    If (MonStat And &H80) <> 0 AndAlso (ComStat And &H1) <> 0 Then
                        If (MonStat2 And &H1) Then
                            If download_menu_flg = True Then

                                For i = 0 To 2
                                    OCK.Sdt.strKoumoku = Com_Kmk(131)
                                    OCK.Sdt.strRecv _
                                        = Comchk.SendDT(OCK.Sdt.strAdr, OCK.Sdt.strSub,
                                                OCK.Sdt.strCommand.Read, OCK.Sdt.strKoumoku, "", 3, OCK.Sdt.strDatanum, OCK.Sdt.strBytenum)
                                    OCK.GetOK = CType(Comchk.ComErrMk(OCK.Sdt.strRecv), Ecst)
                                    If (OCK.GetOK = Ecst._OK) Then Exit For
                                Next
                                If (OCK.GetOK = Ecst._OK) Then
                                    DataRD(130) = Val("&H" & BCSPort.GetNData(Nothing, 1))
                                    STATUS = DataRD(130)

                                    If (STATUS And &H200) Then
                                        If (STATUS And &H400) Then
                                            MsgBox(My.Resources.msgbox114, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                        Else
                                            MsgBox(My.Resources.msgbox115, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                        End If
                                        download_flag = False
                                        MainDisp.ToolStripStateMsg.Text = ""
                                        MainDisp.ToolStripStateMsg.BackColor = Color.Transparent
                                        If Comchk.ComHandleChk() = True Then
                                            BCSPort.PortClose()
                                            ComStat = ComStat And (Not &H1)
                                        End If
                                        MonStat2 = (MonStat2 And (Not &H1))

                                        download_menu_flg = False
                                        MainDisp.onlinebut.Enabled = True
                                        MainDisp.offlinebut.Enabled = False
                                        CommState = CState.DOCONF
                                    Else
                                        ' Only a clear STATUS &H200, or a request without
                                        ' download_menu_flg, reaches DOALLSET starting from KmkSet
                                        ' 0; a refused request or a failed status read ends
                                        ' offline in DOCONF.
                                        KmkSet = 0
                                        CommState = CState.DOALLSET
                                    End If
                                Else
                                    MsgBox(My.Resources.msgbox024 + vbCrLf +
                                                My.Resources.msgbox025, MsgBoxStyle.Critical, My.Resources.msg000)
                                    MainDisp.ToolStripStateMsg.Text = ""
                                    MainDisp.ToolStripStateMsg.BackColor = Color.Transparent
                                    download_flag = False
                                    If Comchk.ComHandleChk() = True Then
                                        BCSPort.PortClose()
                                        ComStat = ComStat And (Not &H1)
                                    End If
                                    MonStat2 = (MonStat2 And (Not &H1))

                                    download_menu_flg = False
                                    MainDisp.onlinebut.Enabled = True
                                    MainDisp.offlinebut.Enabled = False
                                    CommState = CState.DOCONF

                                End If
                            Else
                                KmkSet = 0
                                CommState = CState.DOALLSET
                            End If
                        Else
                            CommState = CState.DOPRS

                        End If

                    Else
                        ' The check failed or the port is closed: the status bar shows NG on red,
                        ' msgbox029 appears with a single OK button and style 48, the exclamation
                        ' icon, and the form goes offline.
                        MainDisp.ToolStripStateMsg.BackColor = COMERRColor
                        MainDisp.ToolStripStateMsg.Text = My.Resources.msgbox024
                        MainDisp.ToolStripStateCom.Text = "NG"
                        MainDisp.ToolStripStateCom.BackColor = Color.Red
                        result = MsgBox(My.Resources.msgbox029, MsgBoxStyle.Critical Or MsgBoxStyle.Question, My.Resources.msg000)
                        MainDisp.ComOffline()
                        onoffenable_flg = False
                        CommState = CState.DOCONF
                    End If
                Case CState.DOALLSET
                    ' Polling stops during DOALLSET. MonStat &H20 is set before AllKmkSet and
                    ' waited on afterwards, and &H10 plays the same part for AllData_RD.
                    MainDisp.tmMain.Stop()
                    MonStat = MonStat Or &H20
                    MonStat = MonStat And (Not &H10)
                    Select Case KmkSet
                        ' KmkSet 0 covers the whole set. With download_flag, the wait bar is sized
                        ' to 117 steps while AllKmkSet runs and then reset to 140.
                        Case 0
                            Count = 0
                            If download_flag = True Then
                                Subdisp_Wait.WaitBar.Maximum = 117
                                Subdisp_Wait.Label3.Text = My.Resources.msg050
                                Subdisp_Wait.Show()
                                Subdisp_Wait.Refresh()
                                MainDisp.Enabled = False
                            End If
                            resetcom_errormemory()
                            Comchk.AllKmkSet(KmkSet)
                            If download_flag = True Then
                                For i = 0 To 5
                                    ' Pumps messages for about 600 ms, 6 times 100 ms, before the
                                    ' wait bar closes.
                                    Application.DoEvents()
                                    Thread.Sleep(100)
                                Next
                                Subdisp_Wait.Close()
                                Subdisp_Wait.WaitBar.Maximum = 140
                                MainDisp.Enabled = True
                            End If
                            ' Spins until MonStat &H20 is cleared outside this loop. If &H1 is
                            ' cleared meanwhile, the program ends at once with End, without
                            ' reaching Monitor_end.
                            Do
                                Application.DoEvents()
                                If (MonStat And &H1) = 0 Then End
                            Loop While (MonStat And &H20)
                            For i = 0 To 2
                                Application.DoEvents()
                                Thread.Sleep(100)
                            Next
                            ' In a single-line If every statement between Then and Else is
                            ' conditional. RunStat &H2000 calls ReadCancel and sets ReadStat False
                            ' and RDFStat 0; otherwise ReadStat becomes True and RDFStat 2.
                            If (RunStat And &H2000) Then ReadCancel() : ReadStat = False : RDFStat = 0 Else ReadStat = True : RDFStat = 2

                            RunStat = (RunStat And (Not &H100))
                            ' There are three endings. OckStat &H80 clears its own bit and the
                            ' download state. download_flag does the same and also closes the
                            ' port. Otherwise every item is read back with AllData_RD(0) under the
                            ' wait bar, waiting on MonStat &H10.
                            If (OckStat And &H80) Then
                                MonStat2 = (MonStat2 And (Not &H1))
                                download_flag = False
                                MainDisp.ToolStripStateMsg.Text = ""
                                MainDisp.ToolStripStateMsg.BackColor = Color.Transparent
                                onlining_error = False
                                OckStat = (OckStat And (Not &H80))
                                Application.UseWaitCursor = False
                            ElseIf download_flag = True Then
                                MonStat2 = (MonStat2 And (Not &H1))
                                download_flag = False
                                MainDisp.ToolStripStateMsg.Text = ""
                                MainDisp.ToolStripStateMsg.BackColor = Color.Transparent
                                onlining_error = False
                                OckStat = (OckStat And (Not &H80))
                                Application.UseWaitCursor = False
                                If Comchk.ComHandleChk() = True Then
                                    BCSPort.PortClose()
                                    ComStat = ComStat And (Not &H1)
                                End If
                            Else
                                MonStat = (MonStat Or &H10)
                                Subdisp_Wait.Show()
                                Subdisp_Wait.Refresh()
                                MainDisp.Enabled = False
                                Count = 0
                                Comchk.AllData_RD(KmkSet)
                                MonStat2 = MonStat2 And (Not &H1)
                                Do
                                    Application.DoEvents()
                                Loop While (MonStat And &H10)
                                For i = 0 To 2
                                    Application.DoEvents()
                                    Thread.Sleep(100)
                                Next

                                If (RunStat And &H2000) Then ReadCancel() : ReadStat = False : RDFStat = 0 Else ReadStat = True : RDFStat = 2

                                Subdisp_Wait.Close()
                                MainDisp.Enabled = True
                                RunStat = (RunStat And (Not &H100))

                            End If
                        Case Else
                            resetcom_errormemory()
                            Comchk.AllKmkSet(KmkSet)
                            MonStat2 = (MonStat2 And (Not &H1))
                            ' The test KmkSet < AdrNo_all + 1 means KmkSet <= AdrNo_all. After a
                            ' single write, items 72 and 140 are read back under a wait bar (53
                            ' steps for 72, while 140 keeps the current maximum). Item 139 also
                            ' reads item 126, items 118 and 119 read nothing back, and every other
                            ' item reads itself.
                            If (KmkSet < AdrNo_all + 1) Then

                                Select Case KmkSet
                                    Case 72
                                        MonStat = (MonStat Or &H10)
                                        Subdisp_Wait.WaitBar.Maximum = 53
                                        Subdisp_Wait.Label3.Text = My.Resources.msg049
                                        Subdisp_Wait.Show()
                                        Subdisp_Wait.Refresh()
                                        MainDisp.Enabled = False
                                        Count = 0
                                        Comchk.AllData_RD(KmkSet)
                                        For i = 0 To 5
                                            Application.DoEvents()
                                            Thread.Sleep(100)
                                        Next
                                        Subdisp_Wait.Close()
                                        MainDisp.Enabled = True
                                        Subdisp_Wait.WaitBar.Maximum = 140
                                        Do
                                            Application.DoEvents()
                                        Loop While (MonStat And &H10)
                                        For i = 0 To 2
                                            Application.DoEvents()
                                            Thread.Sleep(100)
                                        Next
                                        RunStat = (RunStat And (Not &H100))
                                    Case 118, 119
                                    Case 139
                                        Comchk.AllData_RD(KmkSet)
                                        Comchk.OneKmkRD(126)
                                    Case 140
                                        MonStat = (MonStat Or &H10)
                                        Subdisp_Wait.Label3.Text = My.Resources.msg049
                                        Subdisp_Wait.Show()
                                        Subdisp_Wait.Refresh()
                                        MainDisp.Enabled = False
                                        Count = 0
                                        Comchk.AllData_RD(KmkSet)
                                        For i = 0 To 5
                                            Application.DoEvents()
                                            Thread.Sleep(100)
                                        Next
                                        Subdisp_Wait.Close()
                                        MainDisp.Enabled = True
                                        Do
                                            Application.DoEvents()
                                        Loop While (MonStat And &H10)
                                        For i = 0 To 2
                                            Application.DoEvents()
                                            Thread.Sleep(100)
                                        Next
                                        RunStat = (RunStat And (Not &H100))
                                    Case Else
                                        Comchk.AllData_RD(KmkSet)
                                End Select

                            End If
                    End Select

                    ' ComStat &H200 puts msgbox009 in the error label and starts SD_tm2s; the bit
                    ' is cleared, so each occurrence is shown once.
                    If (ComStat And &H200) Then
                        MainDisp.lblmError.Text = My.Resources.msgbox009
                        MainDisp.lblmError.Visible = True
                        MainDisp.SD_tm2s.Start()
                        ComStat = (ComStat And (Not &H200))
                    End If

                    ' A download started from the menu ends offline with the online button
                    ' enabled. Otherwise the form stays online: a second PortOpen is made only
                    ' when the first returns False, and the poll timer restarts before DOSHOW.
                    If download_menu_flg = True Then
                        download_menu_flg = False

                        MainDisp.onlinebut.Enabled = True
                        MainDisp.offlinebut.Enabled = False
                        CommState = CState.DOCONF
                    Else
                        onoffenable_flg = False
                        MainDisp.onlinebut.Enabled = False
                        MainDisp.offlinebut.Enabled = True

                        If BCSPort.PortOpen() Then

                        Else
                            BCSPort.PortOpen()
                        End If
                        MainDisp.tmMain.Start()
                        CommState = CState.DOSHOW
                    End If
                Case CState.DOREAD
                    ' RunStat &H40 disables the two setting forms during the read; they are
                    ' enabled again only after a complete read.
                    If (RunStat And &H40) Then
                        Subdisp_set.Enabled = False
                        SubDisp_Select.Enabled = False
                    End If
                    ' The wait bar gets 14 steps, matching the count_block target below. It is
                    ' shown only when it is not already visible, so a repeated pass leaves it as
                    ' it is.
                    If Subdisp_Wait.Visible = False Then
                        Subdisp_Wait.WaitBar.Maximum = 14
                        Subdisp_Wait.Label3.Text = My.Resources.msg049
                        Subdisp_Wait.Show()
                        Subdisp_Wait.Refresh()
                        MainDisp.Enabled = False
                    End If
                    Comchk.alldataread_block()
                    ' Item 141 is read separately unless DataRD(134) is 0 to 6 or 1000 to 1003.
                    ' Val turns a blank into 0, so only the explicit empty-string test sends a
                    ' blank to the extra read. Examples: "5" and "1002" skip it, while "7", "1004"
                    ' and "" read it.
                    If ((Val(DataRD(134)) > 6) AndAlso (Val(DataRD(134)) < 1000)) OrElse (Val(DataRD(134)) > 1003) OrElse DataRD(134) = "" Then
                        Comchk.OneKmkRD(141)

                    End If
                    Comchk.copyblocktodataRD()

                    Comchk.Protocol_Update1()
                    ' The results are applied only when count_block is 14. Otherwise CommState
                    ' stays DOREAD, and the next loop pass repeats the read with the wait bar
                    ' still shown.
                    If count_block = 14 Then

                        ' graphupdate_flg removes the graph lines here and later rebuilds them
                        ' with Graph.input_change when UctPStat is non-zero; the flag is cleared
                        ' after one use.
                        If graphupdate_flg = True Then Graph.graph_remove()

                        KatameChk()
                        ParaChk()
                        MoziShow()
                        DataShow()

                        ' Channels 0 and 1 take the display range from OCK.UDS.DispLow to
                        ' DispHeight. Channels 4 and 5 get a maximum of 100 when OPUSE bit &H40 is
                        ' set, otherwise 20. The loop then copies all six ranges into Logging_SH
                        ' and Logging_SL, replacing the values from Trace.dat.
                        Logging_range_max(0) = CType(OCK.UDS.DispHeight, String)
                        Logging_range_min(0) = CType(OCK.UDS.DispLow, String)
                        Logging_range_max(1) = CType(OCK.UDS.DispHeight, String)
                        Logging_range_min(1) = CType(OCK.UDS.DispLow, String)

                        If (OPUSE And &H40) Then
                            Logging_range_max(5) = CType(100, String)
                            Logging_range_max(4) = CType(100, String)
                        Else
                            Logging_range_max(5) = CType(20, String)
                            Logging_range_max(4) = CType(20, String)
                        End If
                        For i = 0 To Graph_number
                            Logging_SH(i) = Logging_range_max(i)
                            Logging_SL(i) = Logging_range_min(i)
                        Next
                        For i = 0 To 5

                            ' Six axis labels step evenly in fifths from HightSet down to LowSet,
                            ' with OCK.UDS.Point decimals. Example: HightSet 1000, LowSet 0 and
                            ' Point 1 give 1000.0, 800.0, 600.0, 400.0, 200.0 and 0.0.
                            MainDisp.ziku_lbl(i).Text = Format((OCK.SHI.HightSet - (OCK.SHI.HightSet - OCK.SHI.LowSet) / 5 * i), "F" & OCK.UDS.Point)

                        Next

                        tani = MakeHani(123)
                        ' The unit text of channels 0 and 1 follows the sensor code: 0 to 14 get
                        ' msgtani001, 15 to 29 and 44 to 51 get msgtani002, and 30 to 35 get none.
                        ' Any other code, such as 40, keeps the previous unit.
                        Select Case OCK.UDS.sensor
                            Case 0 To 14
                                Logging_tani_strs(0) = My.Resources.msgtani001
                                Logging_tani_strs(1) = My.Resources.msgtani001
                            Case 15 To 29, 44 To 51
                                Logging_tani_strs(0) = My.Resources.msgtani002
                                Logging_tani_strs(1) = My.Resources.msgtani002
                            Case 30 To 35
                                Logging_tani_strs(0) = ""
                                Logging_tani_strs(1) = ""

                        End Select


                        ' The decimal places of channels 0 and 1 follow the device's display
                        ' precision.
                        Logging_syousuten(0) = OCK.UDS.Point
                        Logging_syousuten(1) = OCK.UDS.Point

                        ' kishuchigau_online also prepares the optional channels. OPUSENew &H100
                        ' gives channels 2 and 3 their ranges and sets option_MV2. &H20 gives
                        ' channels 4 and 5 a maximum of 100 or 20, chosen by &H40, and sets
                        ' option_CT.
                        If kishuchigau_online = True Then
                            If (OPUSENew And &H100) Then
                                For i = 2 To 3
                                    Logging_SH(i) = Logging_range_max(i)
                                    Logging_SL(i) = Logging_range_min(i)
                                Next
                                option_MV2 = True
                            End If

                            If (OPUSENew And &H20) Then
                                If (OPUSENew And &H40) Then
                                    For i = 4 To 5
                                        Logging_range_max(i) = CType(100, String)
                                    Next
                                Else
                                    For i = 4 To 5
                                        Logging_range_max(i) = CType(20, String)
                                    Next
                                End If
                                For i = 4 To 5
                                    Logging_SH(i) = Logging_range_max(i)
                                    Logging_SL(i) = Logging_range_min(i)
                                Next
                                option_CT = True
                            End If
                        End If

                        If graphupdate_flg = True AndAlso UctPStat <> 0 Then
                            Graph.input_change()
                        End If

                        ' Channels 0 and 1 are clamped to the display range; item n's text comes
                        ' from MakeText(n, DataRD(n - 1)). Example: with DispLow -200 and
                        ' DispHeight 1370, a value of 1400 is logged as 1370 and -250 as -200.
                        If CSng(MakeText(123, DataRD(122), False)) > OCK.UDS.DispHeight Then
                            Logging_data(1) = CType(OCK.UDS.DispHeight, String)
                        ElseIf CSng(MakeText(123, DataRD(122), False)) < OCK.UDS.DispLow Then
                            Logging_data(1) = CType(OCK.UDS.DispLow, String)
                        Else
                            Logging_data(1) = CType(CSng(MakeText(123, DataRD(122), False)), String)
                        End If

                        If CSng(MakeText(120, DataRD(119), False)) > OCK.UDS.DispHeight Then
                            Logging_data(0) = CType(OCK.UDS.DispHeight, String)
                        ElseIf CSng(MakeText(120, DataRD(119), False)) < OCK.UDS.DispLow Then
                            Logging_data(0) = CType(OCK.UDS.DispLow, String)
                        Else
                            Logging_data(0) = CType(CSng(MakeText(120, DataRD(119), False)), String)
                        End If
                        ' Channel 2 is always filled. Channel 3 is filled only with OPUSENew &H100
                        ' and channels 4 and 5 only with &H20; otherwise they are Nothing.
                        Logging_data(2) = CType(CSng(MakeText(121, DataRD(120), False)), String)

                        If (OPUSENew And &H100) Then
                            Logging_data(3) = CType(CSng(MakeText(122, DataRD(121), False)), String)
                        Else
                            Logging_data(3) = Nothing
                        End If


                        If (OPUSENew And &H20) Then
                            Logging_data(4) = CType(CSng(MakeText(128, DataRD(127), False)), String)
                            Logging_data(5) = CType(CSng(MakeText(129, DataRD(128), False)), String)
                        Else
                            Logging_data(4) = Nothing
                            Logging_data(5) = Nothing
                        End If

                        If graphupdate_flg = True Then
                            graphupdate_flg = False
                        End If

                        ' After about 600 ms of message pumping, the wait bar closes and its
                        ' maximum is set to 138. count_block returns to 0 for the next block read.
                        For i = 0 To 5
                            Application.DoEvents()
                            Thread.Sleep(100)
                        Next
                        Subdisp_Wait.Close()
                        Subdisp_Wait.WaitBar.Maximum = 138
                        MainDisp.Enabled = True
                        count_block = 0
                        CommState = CState.DOSHOW

                        ' After a full read, MonStat &H400 and &H800 are cleared so that no
                        ' pending write or file prompt outlives it. OckStat &H40, which makes
                        ' DOCONF start this read, is cleared too.
                        MainDisp.Show()
                        MainDisp.Select()
                        MainDisp.Refresh()
                        MonStat = MonStat And Not (&H400)
                        MonStat = MonStat And Not (&H800)
                        MainDisp.Textbox_File(0).Text = ""
                        If (RunStat And &H40) Then
                            Subdisp_set.Enabled = True
                            SubDisp_Select.Enabled = True

                        End If
                        If (OckStat And &H40S) Then
                            OckStat = OckStat And Not (&H40S)
                        End If
                    End If
                ' DOREAD_CHANGEDADD handles one device-side change per pass. With STATUS &H8000
                ' set, item 130 is read to obtain the changed item's code in DataRD(129), that
                ' item is read back, and item 130 is read again. While the new code is not "0000",
                ' CommState stays here and the next pass handles the following item.
                Case CState.DOREAD_CHANGEDADD
                    If (RunStat And &H40) Then
                        Subdisp_set.Enabled = False
                    End If
                    If (RunStat And &H40) Then
                        Subdisp_set.Enabled = True
                    End If
                    If (ComStat And &H100) Then

                        ComStat = (ComStat And (Not &H100))
                    End If


                    If (STATUS And &H8000S) = &H8000S Then
                        Comchk.OneKmkRD_changedkmk(130)

                        ' Hex and Right pad the number to four digits so it can match Com_Kmk
                        ' entries; for example 85 gives "55", then "000055", then "0055". The > 0
                        ' test also rejects the -1 that IndexOf returns for an unknown code.
                        __putout_adress = Right("0000" & Hex(DataRD(129)), 4)
                        __putout_adress_kmknumber = Array.IndexOf(Com_Kmk, __putout_adress)

                        If __putout_adress_kmknumber > 0 AndAlso __putout_adress <> "0000" Then
                            ' A change of item 72 or 75 marks the graph for rebuilding at the next
                            ' DOSHOW.
                            If __putout_adress_kmknumber = 72 Or __putout_adress_kmknumber = 75 Then
                                graphupdate_flg = True
                            End If
                            ' The old DataRD(84) is kept before item 85 is read again, so its
                            ' transition can be detected afterwards.
                            If __putout_adress_kmknumber = 85 Then
                                DataRDcom_0085_temp = DataRD(84)
                            End If
                            Comchk.OneKmkRD(__putout_adress_kmknumber)

                            ' A change of item 45 also reads item 115 when DataRD(134) is 4.
                            If __putout_adress_kmknumber = 45 Then
                                If DataRD(134) = 4 Then
                                    Comchk.OneKmkRD(115)
                                End If
                            End If
                            If __putout_adress_kmknumber = 85 Then

                                ' Only a transition counts. Item 85 moving to 19 reads item 136
                                ' and, with OPUSENew &H100, restores the ranges of channels 2 and
                                ' 3 and enables Chart_option(3). Moving away from 19 reads item
                                ' 136 and, with &H100 now clear, disables Chart_option(3). In
                                ' every case item 107 is read afterwards.
                                If Val(DataRDcom_0085_temp) <> 19 AndAlso DataRD(84) = 19 Then
                                    Comchk.OneKmkRD(136)
                                    If (OPUSENew And &H100) Then
                                        'グラフ入力ラインの削除
                                        Graph.graph_remove()

                                        For i = 2 To 3
                                            Logging_SH(i) = Logging_range_max(i)
                                            Logging_SL(i) = Logging_range_min(i)
                                        Next
                                        Chart_option(3) = True
                                        optionchanged = True
                                        option_MV2 = True
                                        'グラフの表示設定
                                        If (UctPStat And 1) Then
                                            Graph.input_change()
                                        End If
                                    End If

                                ElseIf Val(DataRDcom_0085_temp) = 19 AndAlso DataRD(84) <> 19 Then
                                    Comchk.OneKmkRD(136)
                                    If (OPUSENew And &H100) = 0 Then
                                        'グラフ入力ラインの削除
                                        Graph.graph_remove()

                                        Chart_option(3) = False
                                        'グラフの表示設定
                                        If (UctPStat And 1) Then
                                            Graph.input_change()
                                        End If
                                    End If

                                End If

                                Comchk.OneKmkRD(107)

                            End If
                            If __putout_adress_kmknumber = 84 Then

                                Comchk.OneKmkRD(107)

                            End If

                            ' Item 130 is read again. The code "0000" means no more changes, so
                            ' the poll timer resumes if the form is online (MonStat &H8) and
                            ' DOSHOW redraws.
                            Comchk.OneKmkRD_changedkmk(130)

                            __putout_adress = Right("0000" & Hex(DataRD(129)), 4)

                            If __putout_adress = "0000" Then
                                If (MonStat And &H8) Then MainDisp.tmMain.Start()
                                CommState = CState.DOSHOW
                            End If
                        Else
                            ' With STATUS &H8000 clear, "0001" is written to item 138. Only a
                            ' successful write leaves this state; a failed one is repeated on the
                            ' next pass.
                            resetcom_errormemory()
                            If Comchk.OneKmkSet(138, Com_Kmk(138), "0001", False, False, 255, 0, 0) Then
                                If (MonStat And &H8) Then MainDisp.tmMain.Start()
                                CommState = CState.DOSHOW
                            End If
                        End If
                    Else
                        If (MonStat And &H8) Then MainDisp.tmMain.Start()
                        CommState = CState.DOSHOW
                    End If

                ' DOCHECK counts its passes in shinkocheck. Starting from 0, two passes load the
                ' normal settings and the third loads the USB-mode ones, after which the count
                ' restarts.
                Case CState.DOCHECK
                    If Comchk.ComHandleChk() = True Then

                        If shinkocheck = 2 Then
                            shinkocheck = 0
                            Comchk.LoadComSet_USBmode_shinko()
                            Comchk.Protocol_Update_USBmode()
                        Else
                            shinkocheck = shinkocheck + 1
                            Comchk.LoadComSet()
                            Comchk.Protocol_Update1()
                        End If
                        If Comchk.SetComChk1() = True Then
                            Comchk.ComInfo()
                            ' When OptionChk returns True the check continues; when it returns
                            ' False, msgbox074 and msgbox080 are shown and the form goes offline.
                            If Comchk.OptionChk() = True Then
                            Else
                                result = MsgBox(My.Resources.msgbox074 + vbCrLf +
                                                My.Resources.msgbox080, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                MainDisp.ComOffline()
                                CommState = CState.DOCONF
                                Exit Select
                            End If

                            ' writting_comerror and reading_comerror each report only once: the
                            ' flag is cleared, the message shown, and the form returns online in
                            ' DOCONF with the timer running.
                            If writting_comerror = True Then
                                writting_comerror = False
                                MsgBox(My.Resources.msgbox066, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                MonStat2 = (MonStat2 And (Not &H1))
                                download_flag = False
                                MainDisp.ToolStripStateMsg.Text = ""
                                MainDisp.ToolStripStateMsg.BackColor = Color.Transparent
                                onlining_error = False
                                OckStat = (OckStat And (Not &H80))
                                onoffenable_flg = False
                                MainDisp.onlinebut.Enabled = False
                                MainDisp.offlinebut.Enabled = True
                                MainDisp.tmMain.Start()
                                CommState = CState.DOCONF
                                Exit Select
                            End If
                            If reading_comerror = True Then
                                reading_comerror = False
                                MsgBox(My.Resources.msgbox067, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                MonStat2 = (MonStat2 And (Not &H1))
                                download_flag = False
                                MainDisp.ToolStripStateMsg.Text = ""
                                MainDisp.ToolStripStateMsg.BackColor = Color.Transparent
                                onlining_error = False
                                OckStat = (OckStat And (Not &H80))
                                onoffenable_flg = False
                                MainDisp.onlinebut.Enabled = False
                                MainDisp.offlinebut.Enabled = True
                                MainDisp.tmMain.Start()
                                CommState = CState.DOCONF
                                Exit Select
                            End If


                            ' STATUS is read with OCK.Sdt.Retry retries. A failed read exits
                            ' without changing CommState, so DOCHECK runs again on the next pass.
                            OCK.Sdt.strKoumoku = Com_Kmk(131)
                            OCK.strRecv _
                            = Comchk.SendDT(OCK.Sdt.strAdr, OCK.Sdt.strSub,
                                                    OCK.Sdt.strCommand.Read, OCK.Sdt.strKoumoku, "", OCK.Sdt.Retry, OCK.Sdt.strDatanum, OCK.Sdt.strBytenum)

                            OCK.GetOK = CType(Comchk.ComErrMk(OCK.strRecv), Ecst)
                            If (OCK.GetOK = Ecst._OK) Then
                                DataRD(130) = Val("&H" & BCSPort.GetNData(Nothing, 1))
                                STATUS = DataRD(130)

                                If (STATUS And &H8000S) Then
                                    Comchk.OneKmkRD_changedkmk(130)

                                    Dim strold As String
                                    strold = Right("0000" & Hex(DataRD(129)), 4)
                                    __putout_adress_kmknumber = Array.IndexOf(Com_Kmk, strold)

                                    ' When the changed item is item 140, STATUS2 decides. With bit
                                    ' &H40 clear, "0001" is written to item 138, all blocks are
                                    ' read as in DOREAD, the download and error state is cleared,
                                    ' and the form goes online. With &H40 set or a failed STATUS2
                                    ' read, nothing changes and DOCHECK repeats.
                                    If strold = Com_Kmk(140) Then
                                        OCK.Sdt.strKoumoku = Com_Kmk(132)
                                        OCK.strRecv _
                                        = Comchk.SendDT(OCK.Sdt.strAdr, OCK.Sdt.strSub,
                                                    OCK.Sdt.strCommand.Read, OCK.Sdt.strKoumoku, "", OCK.Sdt.Retry, OCK.Sdt.strDatanum, OCK.Sdt.strBytenum)

                                        OCK.GetOK = CType(Comchk.ComErrMk(OCK.strRecv), Ecst)
                                        'OK ステータス
                                        If (OCK.GetOK = Ecst._OK) Then
                                            DataRD(131) = Val("&H" & BCSPort.GetNData(Nothing, 1))
                                            STATUS2 = DataRD(131)

                                            If ((STATUS2 And &H40) = 0) Then

                                                '全データリードの直前に　ALL Set
                                                resetcom_errormemory()
                                                If Comchk.OneKmkSet(138, Com_Kmk(138), "0001", False, False, 255, 0, 0) Then

                                                    If Subdisp_Wait.Visible = False Then
                                                        Subdisp_Wait.WaitBar.Maximum = 14
                                                        Subdisp_Wait.Label3.Text = My.Resources.msg049
                                                        Subdisp_Wait.Show()
                                                        Subdisp_Wait.Refresh()
                                                        MainDisp.Enabled = False
                                                    End If

                                                    graphupdate_flg = True

                                                    Comchk.alldataread_block()

                                                    If ((Val(DataRD(134)) > 6) AndAlso (Val(DataRD(134)) < 1000)) OrElse (Val(DataRD(134)) > 1003) OrElse DataRD(134) = "" Then
                                                        Comchk.OneKmkRD(141)

                                                    End If
                                                    Comchk.copyblocktodataRD()
                                                    Comchk.Protocol_Update1()
                                                    If count_block = 14 Then

                                                        KatameChk()
                                                        ParaChk()
                                                        MoziShow()
                                                        DataShow()

                                                        If graphupdate_flg = True Then Graph.graph_remove()

                                                        Logging_range_max(0) = CType(OCK.UDS.DispHeight, String)
                                                        Logging_range_min(0) = CType(OCK.UDS.DispLow, String)
                                                        Logging_range_max(1) = CType(OCK.UDS.DispHeight, String)
                                                        Logging_range_min(1) = CType(OCK.UDS.DispLow, String)

                                                        If (OPUSENew And &H40) Then
                                                            Logging_range_max(5) = CType(100, String)
                                                            Logging_range_max(4) = CType(100, String)
                                                        Else
                                                            Logging_range_max(5) = CType(20, String)
                                                            Logging_range_max(4) = CType(20, String)
                                                        End If
                                                        For i = 0 To Graph_number
                                                            Logging_SH(i) = Logging_range_max(i)
                                                            Logging_SL(i) = Logging_range_min(i)
                                                        Next
                                                        For i = 0 To 5

                                                            MainDisp.ziku_lbl(i).Text = Format((OCK.SHI.HightSet - (OCK.SHI.HightSet - OCK.SHI.LowSet) / 5 * i), "F" & OCK.UDS.Point)

                                                        Next

                                                        tani = MakeHani(123)
                                                        Select Case OCK.UDS.sensor
                                                            Case 0 To 14
                                                                Logging_tani_strs(0) = My.Resources.msgtani001
                                                                Logging_tani_strs(1) = My.Resources.msgtani001
                                                            Case 15 To 29, 44 To 51
                                                                Logging_tani_strs(0) = My.Resources.msgtani002
                                                                Logging_tani_strs(1) = My.Resources.msgtani002
                                                            Case 30 To 35
                                                                Logging_tani_strs(0) = ""
                                                                Logging_tani_strs(1) = ""

                                                        End Select


                                                        Logging_syousuten(0) = OCK.UDS.Point
                                                        Logging_syousuten(1) = OCK.UDS.Point

                                                        If graphupdate_flg = True AndAlso UctPStat <> 0 Then
                                                            Graph.input_change()
                                                        End If

                                                        If CSng(MakeText(123, DataRD(122), False)) > OCK.UDS.DispHeight Then
                                                            Logging_data(1) = CType(OCK.UDS.DispHeight, String)
                                                        ElseIf CSng(MakeText(123, DataRD(122), False)) < OCK.UDS.DispLow Then
                                                            Logging_data(1) = CType(OCK.UDS.DispLow, String)
                                                        Else
                                                            Logging_data(1) = CType(CSng(MakeText(123, DataRD(122), False)), String)
                                                        End If

                                                        If CSng(MakeText(120, DataRD(119), False)) > OCK.UDS.DispHeight Then
                                                            Logging_data(0) = CType(OCK.UDS.DispHeight, String)
                                                        ElseIf CSng(MakeText(120, DataRD(119), False)) < OCK.UDS.DispLow Then
                                                            Logging_data(0) = CType(OCK.UDS.DispLow, String)
                                                        Else
                                                            Logging_data(0) = CType(CSng(MakeText(120, DataRD(119), False)), String)
                                                        End If
                                                        Logging_data(2) = CType(CSng(MakeText(121, DataRD(120), False)), String)

                                                        If (OPUSENew And &H100) Then
                                                            Logging_data(3) = CType(CSng(MakeText(122, DataRD(121), False)), String)
                                                        Else
                                                            Logging_data(3) = Nothing
                                                        End If


                                                        If (OPUSENew And &H20) Then
                                                            Logging_data(4) = CType(CSng(MakeText(128, DataRD(127), False)), String)
                                                            Logging_data(5) = CType(CSng(MakeText(129, DataRD(128), False)), String)
                                                        Else
                                                            Logging_data(4) = Nothing
                                                            Logging_data(5) = Nothing
                                                        End If

                                                        If graphupdate_flg = True Then
                                                            graphupdate_flg = False
                                                        End If

                                                        For i = 0 To 5
                                                            Application.DoEvents()
                                                            Thread.Sleep(100)
                                                        Next
                                                        Subdisp_Wait.Close()
                                                        Subdisp_Wait.WaitBar.Maximum = 138
                                                        MainDisp.Enabled = True
                                                        count_block = 0

                                                        MainDisp.Refresh()
                                                        MainDisp.tmMain.Start()
                                                        CommState = CState.DOSHOW
                                                    End If

                                                    MonStat2 = (MonStat2 And (Not &H1))
                                                    download_flag = False
                                                    MainDisp.ToolStripStateMsg.Text = ""
                                                    MainDisp.ToolStripStateMsg.BackColor = Color.Transparent
                                                    onlining_error = False
                                                    OckStat = (OckStat And (Not &H80))
                                                    onoffenable_flg = False
                                                    MainDisp.onlinebut.Enabled = False
                                                    MainDisp.offlinebut.Enabled = True
                                                    Exit Select
                                                Else

                                                    ' A failed write of item 138 shows msgbox009 only
                                                    ' when the error label is not already visible, and
                                                    ' DOCHECK repeats.
                                                    If MainDisp.lblmError.Visible = False Then
                                                        MainDisp.lblmError.Text = My.Resources.msgbox009
                                                        MainDisp.lblmError.Visible = True
                                                        MainDisp.SD_tm2s.Start()
                                                    End If
                                                    Exit Select
                                                End If
                                            End If
                                        Else
                                            Exit Select
                                        End If

                                        Exit Select
                                    End If
                                    ' Any other known item is uploaded. The upload label and wait
                                    ' cursor stay on while that item and then item 130 are read.
                                    ' When no further change is pending ("0000"), the display
                                    ' refreshes and the form returns online; a further code leaves
                                    ' CommState at DOCHECK for the next item.
                                    If __putout_adress_kmknumber > 0 AndAlso strold <> "0000" Then
                                        MainDisp.uploadlbl.Visible = True ''＊＊"upload"20230324追記
                                        Application.UseWaitCursor = True
                                        Comchk.OneKmkRD(__putout_adress_kmknumber)
                                        Comchk.OneKmkRD_changedkmk(130)

                                        Dim __new_putout_adress As String

                                        __new_putout_adress = Right("0000" & Hex(DataRD(129)), 4)

                                        If __new_putout_adress = "0000" Then
                                            MonStat2 = (MonStat2 And (Not &H1))
                                            download_flag = False
                                            MainDisp.ToolStripStateMsg.Text = ""
                                            MainDisp.ToolStripStateMsg.BackColor = Color.Transparent
                                            onlining_error = False
                                            OckStat = (OckStat And (Not &H80))
                                            ParaChk()
                                            MoziShow()
                                            DataShow()
                                            MainDisp.uploadlbl.Visible = False ''＊＊"upload"20230324追記
                                            Application.UseWaitCursor = False
                                            onoffenable_flg = False
                                            MainDisp.onlinebut.Enabled = False
                                            MainDisp.offlinebut.Enabled = True
                                            MainDisp.tmMain.Start()
                                            CommState = CState.DOCONF

                                            Exit Select
                                        End If
                                    Else
                                        ' An unknown or "0000" code, like a clear STATUS &H8000
                                        ' below, ends DOCHECK at once: the download and error
                                        ' flags are cleared and the form returns online.
                                        MonStat2 = (MonStat2 And (Not &H1))
                                        download_flag = False
                                        MainDisp.ToolStripStateMsg.Text = ""
                                        MainDisp.ToolStripStateMsg.BackColor = Color.Transparent
                                        onlining_error = False
                                        OckStat = (OckStat And (Not &H80))
                                        ParaChk()
                                        MoziShow()
                                        DataShow()
                                        MainDisp.uploadlbl.Visible = False ''＊＊"upload"20230324追記
                                        Application.UseWaitCursor = False
                                        onoffenable_flg = False
                                        MainDisp.onlinebut.Enabled = False
                                        MainDisp.offlinebut.Enabled = True
                                        MainDisp.tmMain.Start()
                                        CommState = CState.DOCONF
                                        Exit Select
                                    End If

                                Else
                                    MonStat2 = (MonStat2 And (Not &H1))
                                    download_flag = False
                                    MainDisp.ToolStripStateMsg.Text = ""
                                    MainDisp.ToolStripStateMsg.BackColor = Color.Transparent
                                    onlining_error = False
                                    OckStat = (OckStat And (Not &H80))
                                    onoffenable_flg = False
                                    MainDisp.onlinebut.Enabled = False
                                    MainDisp.offlinebut.Enabled = True
                                    MainDisp.tmMain.Start()
                                    CommState = CState.DOCONF
                                    Exit Select
                                End If
                            Else

                                Exit Select


                            End If

                        End If
                    End If
                ' DOSHOW rebuilds the whole display from DataRD and OCK on every visit, with the
                ' same steps as the end of DOREAD, then moves to DOCONF. A wait cursor left on is
                ' turned off first.
                Case CState.DOSHOW
                    Application.DoEvents()
                    If Application.UseWaitCursor = True Then
                        Application.UseWaitCursor = False
                    End If

                    KatameChk()
                    ParaChk()
                    MoziShow()
                    DataShow()

                    If graphupdate_flg = True Then Graph.graph_remove()

                    Logging_range_max(0) = CType(OCK.UDS.DispHeight, String)
                    Logging_range_min(0) = CType(OCK.UDS.DispLow, String)
                    Logging_range_max(1) = CType(OCK.UDS.DispHeight, String)
                    Logging_range_min(1) = CType(OCK.UDS.DispLow, String)

                    If (OPUSENew And &H40) Then
                        Logging_range_max(5) = CType(100, String)
                        Logging_range_max(4) = CType(100, String)
                    Else
                        Logging_range_max(5) = CType(20, String)
                        Logging_range_max(4) = CType(20, String)
                    End If
                    For i = 0 To Graph_number
                        Logging_SH(i) = Logging_range_max(i)
                        Logging_SL(i) = Logging_range_min(i)
                    Next

                    'グラフ用の表示項目設定はOCKから
                    For i = 0 To 5

                        MainDisp.ziku_lbl(i).Text = Format((OCK.SHI.HightSet - (OCK.SHI.HightSet - OCK.SHI.LowSet) / 5 * i), "F" & OCK.UDS.Point)

                    Next

                    tani = MakeHani(123)
                    Select Case OCK.UDS.sensor
                        Case 0 To 14
                            Logging_tani_strs(0) = My.Resources.msgtani001
                            Logging_tani_strs(1) = My.Resources.msgtani001

                        Case 15 To 29, 44 To 51
                            Logging_tani_strs(0) = My.Resources.msgtani002
                            Logging_tani_strs(1) = My.Resources.msgtani002

                        Case 30 To 35
                            Logging_tani_strs(0) = ""
                            Logging_tani_strs(1) = ""

                    End Select


                    Logging_syousuten(0) = OCK.UDS.Point
                    Logging_syousuten(1) = OCK.UDS.Point

                    If graphupdate_flg = True AndAlso UctPStat <> 0 Then
                        Graph.input_change()
                    End If


                    If CSng(MakeText(123, DataRD(122), False)) > OCK.UDS.DispHeight Then
                        Logging_data(1) = CType(OCK.UDS.DispHeight, String)
                    ElseIf CSng(MakeText(123, DataRD(122), False)) < OCK.UDS.DispLow Then
                        Logging_data(1) = CType(OCK.UDS.DispLow, String)
                    Else
                        Logging_data(1) = CType(CSng(MakeText(123, DataRD(122), False)), String)
                    End If

                    If CSng(MakeText(120, DataRD(119), False)) > OCK.UDS.DispHeight Then
                        Logging_data(0) = CType(OCK.UDS.DispHeight, String)
                    ElseIf CSng(MakeText(120, DataRD(119), False)) < OCK.UDS.DispLow Then
                        Logging_data(0) = CType(OCK.UDS.DispLow, String)
                    Else
                        Logging_data(0) = CType(CSng(MakeText(120, DataRD(119), False)), String)
                    End If
                    Logging_data(2) = CType(CSng(MakeText(121, DataRD(120), False)), String)

                    If (OPUSENew And &H100) Then
                        Logging_data(3) = CType(CSng(MakeText(122, DataRD(121), False)), String)
                    Else
                        Logging_data(3) = Nothing
                    End If


                    If (OPUSENew And &H20) Then
                        Logging_data(4) = CType(CSng(MakeText(128, DataRD(127), False)), String)
                        Logging_data(5) = CType(CSng(MakeText(129, DataRD(128), False)), String)
                    Else
                        Logging_data(4) = Nothing
                        Logging_data(5) = Nothing
                    End If

                    If graphupdate_flg = True Then
                        graphupdate_flg = False
                    End If

                    MainDisp.Refresh()
                    RunStat = (RunStat Or &H200)
                    ' If the main form is not yet marked shown (MonStat &H4), messages are pumped
                    ' for about 400 ms and bits &H10 and &H20 are cleared. While the loop still
                    ' runs, &H4 is set, and the form goes online if the port handle checks out.
                    If (MonStat And &H4) = 0 Then
                        For i = 0 To 3
                            Application.DoEvents()
                            Thread.Sleep(100)
                        Next
                        MonStat = MonStat And Not (&H30)
                        RunStat = (RunStat And (Not &H100))
                        If (MonStat And &H1) Then
                            MonStat = (MonStat Or &H4)
                            If Comchk.ComHandleChk() = True Then
                                MonStat = MonStat Or &H8

                                MainDisp.onlinebut.Enabled = False
                                MainDisp.offlinebut.Enabled = True
                                MainDisp.ToolStripStatusonline.Text = My.Resources.msg047
                                MainDisp.ToolStripStatusonline.BackColor = ONLINEColor
                                MainDisp.rectanglebut(MainDisp.onlinebut, "Button_BCx1")
                                MainDisp.rectanglebut(MainDisp.offlinebut, "Button_BCx_gray1")
                                MainDisp.traceon()
                            End If
                        End If
                    End If

                    ' kishuchigau_online, or a confirmed re-read (shokichi_flg with reread_flg),
                    ' switches the form online as DOPRS does and clears those flags, so this
                    ' happens once.
                    If kishuchigau_online = True Then
                        MonStat = MonStat Or &H8
                        MonStat2 = (MonStat2 And (Not &H400))
                        MainDisp.tmMain.Enabled = True
                        MainDisp.onlinebut.Enabled = False
                        MainDisp.offlinebut.Enabled = True
                        MainDisp.ToolStripStatusonline.Text = My.Resources.msg047
                        MainDisp.ToolStripStatusonline.BackColor = ONLINEColor
                        MainDisp.rectanglebut(MainDisp.onlinebut, "Button_BCx1")
                        MainDisp.rectanglebut(MainDisp.offlinebut, "Button_BCx_gray1")
                        MainDisp.traceon()
                        shokichi_flg = False
                        kishuchigau_online = False
                    ElseIf shokichi_flg = True AndAlso reread_flg = True Then
                        MonStat = MonStat Or &H8
                        MonStat2 = (MonStat2 And (Not &H400))
                        MainDisp.tmMain.Enabled = True
                        MainDisp.onlinebut.Enabled = False
                        MainDisp.offlinebut.Enabled = True
                        MainDisp.ToolStripStatusonline.Text = My.Resources.msg047
                        MainDisp.ToolStripStatusonline.BackColor = ONLINEColor
                        MainDisp.rectanglebut(MainDisp.onlinebut, "Button_BCx1")
                        MainDisp.rectanglebut(MainDisp.offlinebut, "Button_BCx_gray1")
                        MainDisp.traceon()
                        shokichi_flg = False
                        reread_flg = False
                    End If

                    CommState = CState.DOCONF
                ' Case Else is the idle state. Any CommState without a Case of its own lands here,
                ' but the work below runs only for DOCONF. MainDisp.uctParaSet runs on every pass
                ' while DataRD(101) is 2.
                Case Else
                    Application.DoEvents()
                    If Application.UseWaitCursor = True Then
                        Application.UseWaitCursor = False
                    End If
                    If DataRD(101) = 2 Then
                        MainDisp.uctParaSet()
                    End If
                    ' MonStat &H30 is cleared on each idle pass. Online (MonStat &H8), status
                    ' polls and write requests are processed; offline, only local edits are
                    ' applied.
                    If CommState = CState.DOCONF Then
                        MonStat = MonStat And Not (&H30)
                        If (MonStat And &H8) Then
                            ' ComStat &H1000, which DOPRS clears when the product number matches,
                            ' makes each idle pass call Monitor_Idle.
                            If (ComStat And &H1000) Then
                                Comchk.Monitor_Idle()
                            End If
                            ' With MonStat &H200 set, STATUS &H200 and MultiStat bit 1 clear read
                            ' item 33 once and set that bit. When STATUS &H200 later drops while
                            ' the bit is set, the bit is cleared, and if no change is pending
                            ' (STATUS &H8000 clear) item 33 is read again and buttons 0 to 116 are
                            ' re-enabled when button 33 was disabled.
                            If (MonStat And &H200) Then
                                If (STATUS And &H200) Then
                                    If (MultiStat And 1) = 0 Then   '初回読込
                                        MultiStat = MultiStat Or 1
                                        MonStat = MonStat Or &H10
                                        Comchk.OneKmkRD(33)
                                        CommState = CState.DOSHOW
                                        MonStat = MonStat And (Not &H200)
                                        Exit Select
                                    End If
                                ElseIf (MultiStat And 1) Then    '書込時の読込中　読込失フラグあれば
                                    MultiStat = (MultiStat And Not 1)
                                    If (STATUS And &H8000S) = 0 Then  '設定状態

                                        Comchk.OneKmkRD(33)
                                        CommState = CState.DOSHOW

                                        If MainDisp.BCSBut(33).Enabled = False Then
                                            For i = 1 To 117
                                                MainDisp.BCSBut(i - 1).Enabled = True
                                            Next
                                        End If

                                    End If
                                End If

                                ' A pending change is handled by item. Item 72 is read under a
                                ' 53-step wait bar. Item 140 writes item 138 and reads all blocks
                                ' as in DOCHECK. Any other item goes to DOREAD_CHANGEDADD with the
                                ' poll timer stopped. OCK.Sdt.shtKmk takes the numeric value of
                                ' the hex code, so "0055" becomes 85.
                                If (STATUS And &H8000S) = &H8000S Then
                                    Comchk.OneKmkRD_changedkmk(130)

                                    Dim strold As String
                                    strold = Right("0000" & Hex(DataRD(129)), 4)
                                    __putout_adress_kmknumber = Array.IndexOf(Com_Kmk, strold)

                                    If __putout_adress_kmknumber > 0 AndAlso strold <> "0000" Then
                                        OCK.Sdt.shtKmk = Val("&H" & Right("0000" & Hex(DataRD(129)), 4))
                                        MonStat = MonStat Or &H10
                                        If strold = Com_Kmk(72) Then
                                            graphupdate_flg = True
                                            MainDisp.tmMain.Stop()
                                            If Subdisp_Wait.Visible = False Then
                                                Subdisp_Wait.WaitBar.Maximum = 53
                                                Subdisp_Wait.Label3.Text = My.Resources.msg049
                                                Subdisp_Wait.Show()
                                                Subdisp_Wait.Refresh()
                                                MainDisp.Enabled = False
                                            End If
                                            Comchk.AllData_RD(72)
                                            For i = 0 To 5
                                                Application.DoEvents()
                                                Thread.Sleep(100)
                                            Next
                                            Subdisp_Wait.Close()
                                            MainDisp.Enabled = True
                                            Subdisp_Wait.WaitBar.Maximum = 140
                                            MainDisp.tmMain.Start()
                                            CommState = CState.DOSHOW
                                        ElseIf strold = Com_Kmk(140) Then
                                            resetcom_errormemory()
                                            If Comchk.OneKmkSet(138, Com_Kmk(138), "0001", False, False, 255, 0, 0) Then

                                                If Subdisp_Wait.Visible = False Then
                                                    Subdisp_Wait.WaitBar.Maximum = 14
                                                    Subdisp_Wait.Label3.Text = My.Resources.msg049
                                                    Subdisp_Wait.Show()
                                                    Subdisp_Wait.Refresh()
                                                    MainDisp.Enabled = False
                                                End If

                                                Comchk.alldataread_block()

                                                If ((Val(DataRD(134)) > 6) AndAlso (Val(DataRD(134)) < 1000)) OrElse (Val(DataRD(134)) > 1003) OrElse DataRD(134) = "" Then
                                                    Comchk.OneKmkRD(141)

                                                End If
                                                Comchk.copyblocktodataRD()
                                                Comchk.Protocol_Update1()
                                                If count_block = 14 Then
                                                    KatameChk()
                                                    ParaChk()
                                                    MoziShow()
                                                    DataShow()

                                                    If graphupdate_flg = True Then Graph.graph_remove()

                                                    Logging_range_max(0) = CType(OCK.UDS.DispHeight, String)
                                                    Logging_range_min(0) = CType(OCK.UDS.DispLow, String)
                                                    Logging_range_max(1) = CType(OCK.UDS.DispHeight, String)
                                                    Logging_range_min(1) = CType(OCK.UDS.DispLow, String)

                                                    If (OPUSENew And &H40) Then
                                                        Logging_range_max(5) = CType(100, String)
                                                        Logging_range_max(4) = CType(100, String)
                                                    Else
                                                        Logging_range_max(5) = CType(20, String)
                                                        Logging_range_max(4) = CType(20, String)
                                                    End If
                                                    For i = 0 To Graph_number
                                                        Logging_SH(i) = Logging_range_max(i)
                                                        Logging_SL(i) = Logging_range_min(i)
                                                    Next
                                                    For i = 0 To 5

                                                        MainDisp.ziku_lbl(i).Text = Format((OCK.SHI.HightSet - (OCK.SHI.HightSet - OCK.SHI.LowSet) / 5 * i), "F" & OCK.UDS.Point)

                                                    Next

                                                    tani = MakeHani(123)
                                                    Select Case OCK.UDS.sensor
                                                        Case 0 To 14
                                                            Logging_tani_strs(0) = My.Resources.msgtani001
                                                            Logging_tani_strs(1) = My.Resources.msgtani001
                                                        Case 15 To 29, 44 To 51
                                                            Logging_tani_strs(0) = My.Resources.msgtani002
                                                            Logging_tani_strs(1) = My.Resources.msgtani002
                                                        Case 30 To 35
                                                            Logging_tani_strs(0) = ""
                                                            Logging_tani_strs(1) = ""

                                                    End Select


                                                    Logging_syousuten(0) = OCK.UDS.Point
                                                    Logging_syousuten(1) = OCK.UDS.Point

                                                    If graphupdate_flg = True AndAlso UctPStat <> 0 Then
                                                        Graph.input_change()
                                                    End If


                                                    If CSng(MakeText(123, DataRD(122), False)) > OCK.UDS.DispHeight Then
                                                        Logging_data(1) = CType(OCK.UDS.DispHeight, String)
                                                    ElseIf CSng(MakeText(123, DataRD(122), False)) < OCK.UDS.DispLow Then
                                                        Logging_data(1) = CType(OCK.UDS.DispLow, String)
                                                    Else
                                                        Logging_data(1) = CType(CSng(MakeText(123, DataRD(122), False)), String)
                                                    End If

                                                    If CSng(MakeText(120, DataRD(119), False)) > OCK.UDS.DispHeight Then
                                                        Logging_data(0) = CType(OCK.UDS.DispHeight, String)
                                                    ElseIf CSng(MakeText(120, DataRD(119), False)) < OCK.UDS.DispLow Then
                                                        Logging_data(0) = CType(OCK.UDS.DispLow, String)
                                                    Else
                                                        Logging_data(0) = CType(CSng(MakeText(120, DataRD(119), False)), String)
                                                    End If
                                                    Logging_data(2) = CType(CSng(MakeText(121, DataRD(120), False)), String)

                                                    If (OPUSENew And &H100) Then
                                                        Logging_data(3) = CType(CSng(MakeText(122, DataRD(121), False)), String)
                                                    Else
                                                        Logging_data(3) = Nothing
                                                    End If


                                                    If (OPUSENew And &H20) Then
                                                        Logging_data(4) = CType(CSng(MakeText(128, DataRD(127), False)), String)
                                                        Logging_data(5) = CType(CSng(MakeText(129, DataRD(128), False)), String)
                                                    Else
                                                        Logging_data(4) = Nothing
                                                        Logging_data(5) = Nothing
                                                    End If

                                                    If graphupdate_flg = True Then
                                                        graphupdate_flg = False
                                                    End If

                                                    For i = 0 To 5
                                                        Application.DoEvents()
                                                        Thread.Sleep(100)
                                                    Next
                                                    Subdisp_Wait.Close()
                                                    Subdisp_Wait.WaitBar.Maximum = 138
                                                    MainDisp.Enabled = True
                                                    count_block = 0
                                                    MainDisp.Refresh()
                                                    MainDisp.tmMain.Start()
                                                    CommState = CState.DOSHOW
                                                End If
                                                ' The online buttons are set even when count_block
                                                ' has not reached 14; CommState then stays DOCONF
                                                ' and the next pass polls again.
                                                onoffenable_flg = False
                                                MainDisp.onlinebut.Enabled = False
                                                MainDisp.offlinebut.Enabled = True
                                            Else

                                                If MainDisp.lblmError.Visible = False Then
                                                    MainDisp.lblmError.Text = My.Resources.msgbox009
                                                    MainDisp.lblmError.Visible = True
                                                    MainDisp.SD_tm2s.Start()
                                                End If
                                            End If
                                        Else

                                            MainDisp.tmMain.Stop()
                                            CommState = CState.DOREAD_CHANGEDADD
                                        End If
                                    End If

                                    ' MonStat &H200 is cleared on every path, so each status poll
                                    ' is processed once.
                                    MonStat = (MonStat And (Not &H200))
                                    Exit Select
                                End If
                                MonStat = (MonStat And (Not &H200))
                            End If


                            ' MonStat &H400 marks a pending write request. With &H800 also set,
                            ' the user is asked to save and then whether to download everything.
                            ' Yes starts DOALLSET from item 0 with download_flag. No sets
                            ' notset_flag, which skips the next single write, and clears &H400,
                            ' &H800 and &H1000 (&H1C00). Only a Yes continues below.
                            If (MonStat And &H400) Then
                                If (MonStat And &H800) Then
                                    result = MsgBox(My.Resources.msgbox051 + vbCrLf + My.Resources.msgbox052, 4 Or MsgBoxStyle.Question, My.Resources.msg000)

                                    Select Case result
                                        Case vbYes
                                            filesave()
                                    End Select
                                    result = MsgBox(My.Resources.msgbox053, 4 Or MsgBoxStyle.Question, My.Resources.msg000)
                                    Select Case result
                                        Case vbYes
                                            MonStat = MonStat Or &H200
                                            download_flag = True
                                            KmkSet = 0
                                            CommState = CState.DOALLSET
                                            MonStat = (MonStat And (Not (&H1C00)))
                                        Case Else
                                            notset_flag = True
                                            MsgBox(My.Resources.msgbox056, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                            MonStat = (MonStat And (Not (&H1C00)))
                                    End Select
                                    If result <> vbYes Then Exit Select
                                End If
                                ' OckStat &H40 requests a full read. &H80 requests a full write
                                ' unless OckByzyChk returns True, in which case download_flag is
                                ' set and the request held back. &H2000 writes the item in
                                ' OCK.Sdt.shtKmk. Except for the held-back case, execution still
                                ' passes through the refusal checks below, which may show a
                                ' message and clear the request bits.
                                If (OckStat And &H40) Then
                                    MonStat = MonStat Or &H10
                                    KmkSet = 0
                                    CommState = CState.DOREAD
                                ElseIf (OckStat And &H80) Then
                                    If Comchk.OckByzyChk() = True Then

                                        download_flag = True
                                        OckStat = OckStat And Not (&H80)
                                        MonStat = (MonStat And (Not (&H1C00)))
                                        Exit Select
                                    End If
                                    MonStat = MonStat Or &H20
                                    KmkSet = 0
                                    CommState = CState.DOALLSET
                                ElseIf (OckStat And &H2000) Then
                                    KmkSet = CType(OCK.Sdt.shtKmk, Short)
                                    CommState = CState.DOALLSET
                                ElseIf (STATUS And &H200) <> 0 AndAlso OCK.Sdt.shtKmk <> 33 AndAlso OCK.Sdt.shtKmk <> 45 AndAlso OCK.Sdt.shtKmk <> 139 AndAlso OCK.Sdt.shtKmk <> 118 AndAlso OCK.Sdt.shtKmk <> 119 Then
                                    MsgBox(My.Resources.msgbox007, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                    Beep()

                                    ' Every refusal here and below follows one pattern: a message,
                                    ' a beep, clearing MonStat &H10, &H400 and &H1000 (&H1410),
                                    ' which drops the pending write, and Exit Select so no
                                    ' DOALLSET is started here.
                                    MonStat = MonStat And (Not (&H10 Or &H400 Or &H1000))
                                    Exit Select
                                End If
                                ' Under STATUS2 &H200, a write of non-zero data to item 33 is
                                ' refused. Data 1 gets one of two messages depending on whether
                                ' OCK.PID is Ecst._ATStat, and other values get msgbox081.
                                If (STATUS2 And &H200) <> 0 AndAlso OCK.Sdt.shtKmk = 33 AndAlso OCK.Sdt.shtData <> 0 Then
                                    If OCK.Sdt.shtData = 1 Then
                                        If OCK.PID = Ecst._ATStat Then
                                            MsgBox(My.Resources.msgbox068, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                        Else
                                            MsgBox(My.Resources.msgbox103, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                        End If
                                    Else
                                        MsgBox(My.Resources.msgbox081, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                    End If
                                    Beep()
                                    MonStat = MonStat And (Not (&H10 Or &H400 Or &H1000))
                                    Exit Select

                                End If
                                ' Under STATUS2 &H200, item 102 with non-zero data is refused.
                                If (STATUS2 And &H200) <> 0 AndAlso OCK.Sdt.shtKmk = 102 Then
                                    If Not OCK.Sdt.shtData = 0 Then
                                        MsgBox(My.Resources.msgbox087, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                        Beep()

                                        MonStat = MonStat And (Not (&H10 Or &H400 Or &H1000))
                                        Exit Select


                                    End If
                                End If
                                ' STATUS2 &H40 and &H400 together refuse item 33, with the message
                                ' chosen by data and PID, and item 102 next.
                                If (STATUS2 And &H40) <> 0 AndAlso (STATUS2 And &H400) <> 0 AndAlso OCK.Sdt.shtKmk = 33 Then
                                    If OCK.Sdt.shtData = 1 Then
                                        If OCK.PID = Ecst._ATStat Then
                                            MsgBox(My.Resources.msgbox069, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                        Else
                                            MsgBox(My.Resources.msgbox108, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                        End If
                                    Else
                                        MsgBox(My.Resources.msgbox082, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                    End If
                                    Beep()

                                    MonStat = MonStat And (Not (&H10 Or &H400 Or &H1000))
                                    Exit Select
                                End If
                                '表示切替試験運転通知
                                If (STATUS2 And &H40) <> 0 AndAlso (STATUS2 And &H400) <> 0 AndAlso OCK.Sdt.shtKmk = 102 Then
                                    MsgBox(My.Resources.msgbox086, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                    Beep()

                                    MonStat = MonStat And (Not (&H10 Or &H400 Or &H1000))
                                    Exit Select
                                End If
                                ' With DataRD(101) = 2 and DataRD(138) = 0, a non-zero write to
                                ' item 33 is refused.
                                If DataRD(101) = 2 AndAlso OCK.Sdt.shtKmk = 33 AndAlso DataRD(138) = 0 AndAlso OCK.Sdt.shtData <> 0 Then
                                    If OCK.Sdt.shtData = 1 Then
                                        If OCK.PID = Ecst._ATStat Then
                                            MsgBox(My.Resources.msgbox083, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                        Else
                                            MsgBox(My.Resources.msgbox100, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                        End If
                                    Else
                                        MsgBox(My.Resources.msgbox084, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                    End If
                                    Beep()
                                    MonStat = MonStat And (Not (&H10 Or &H400 Or &H1000))
                                    Exit Select
                                End If

                                ' STATUS2 &H40 with &H400 and &H200 both clear refuses every item
                                ' except 118, 119 and 139.
                                If (STATUS2 And &H40) <> 0 AndAlso (STATUS2 And &H400) = 0 AndAlso (STATUS2 And &H200) = 0 AndAlso OCK.Sdt.shtKmk <> 139 _
                                AndAlso OCK.Sdt.shtKmk <> 118 AndAlso OCK.Sdt.shtKmk <> 119 Then

                                    MsgBox(My.Resources.msgbox070, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                    Beep()

                                    MonStat = MonStat And (Not (&H10 Or &H400 Or &H1000))
                                    Exit Select
                                End If
                                ' STATUS2 &H1000 refuses item 102.
                                If (STATUS2 And &H1000S) <> 0 AndAlso OCK.Sdt.shtKmk = 102 Then
                                    MsgBox(My.Resources.msgbox088, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                    Beep()

                                    MonStat = MonStat And (Not (&H10 Or &H400 Or &H1000))
                                    Exit Select

                                End If

                                ' When DataRD(80) exceeds 2, items 72 and 108 are refused with a
                                ' message that includes that value. Under the ja-JP UI culture the
                                ' value sits between msgbox089 and the item's message; otherwise
                                ' it follows the message.
                                If DataRD(80) > 2 AndAlso OCK.Sdt.shtKmk = 72 Then
                                    Dim currentUICulture As System.Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentUICulture
                                    Select Case currentUICulture.IetfLanguageTag
                                        Case "ja-JP"
                                            MsgBox(My.Resources.msgbox089 & "" & DataRD(80) & My.Resources.msgbox090, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                        Case Else
                                            MsgBox(My.Resources.msgbox090 & "" & DataRD(80), MsgBoxStyle.OkOnly, My.Resources.msg000)
                                    End Select
                                    Beep()
                                    MonStat = MonStat And (Not (&H10 Or &H400 Or &H1000))
                                    Exit Select

                                End If
                                If DataRD(80) > 2 AndAlso OCK.Sdt.shtKmk = 108 Then
                                    Dim currentUICulture As System.Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentUICulture
                                    Select Case currentUICulture.IetfLanguageTag
                                        Case "ja-JP"
                                            MsgBox(My.Resources.msgbox089 & "" & DataRD(80) & My.Resources.msgbox091, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                        Case Else
                                            MsgBox(My.Resources.msgbox091 & "" & DataRD(80), MsgBoxStyle.OkOnly, My.Resources.msg000)
                                    End Select
                                    Beep()
                                    MonStat = MonStat And (Not (&H10 Or &H400 Or &H1000))
                                    Exit Select

                                End If

                                ' Under STATUS &H200, item 33 is refused when DataRD(34) is 0 or
                                ' the data text is "0002". With STATUS &H400 as well, data 1 is
                                ' refused while DataRD(34) is non-zero.
                                If (STATUS And &H200) <> 0 AndAlso OCK.Sdt.shtKmk = 33 Then
                                    If DataRD(34) = 0 Then
                                        MsgBox(My.Resources.msgbox093, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                        Beep()

                                        MonStat = MonStat And (Not (&H10 Or &H400 Or &H1000))
                                        Exit Select
                                    Else
                                        If OCK.Sdt.strData = "0002" Then
                                            MsgBox(My.Resources.msgbox094, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                            Beep()

                                            MonStat = MonStat And (Not (&H10 Or &H400 Or &H1000))
                                            Exit Select
                                        End If
                                    End If

                                End If
                                If (STATUS And &H400) <> 0 AndAlso (STATUS And &H200) <> 0 _
                                    AndAlso OCK.Sdt.shtKmk = 33 Then
                                    If Not DataRD(34) = 0 Then
                                        If OCK.Sdt.shtData = 1 Then
                                            MsgBox(My.Resources.msgbox095, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                            Beep()

                                            MonStat = MonStat And (Not (&H10 Or &H400 Or &H1000))
                                            Exit Select
                                        End If
                                    End If

                                End If
                                ' STATUS2 &H100 refuses item 33 with any data other than "0000",
                                ' and items 107 and 103 outright.
                                If (STATUS2 And &H100) <> 0 AndAlso OCK.Sdt.shtKmk = 33 Then
                                    If OCK.Sdt.strData <> "0000" Then
                                        MsgBox(My.Resources.msgbox096, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                        Beep()

                                        MonStat = MonStat And (Not (&H10 Or &H400 Or &H1000))
                                        Exit Select

                                    End If
                                End If
                                If (STATUS2 And &H100) <> 0 AndAlso OCK.Sdt.shtKmk = 107 Then
                                    MsgBox(My.Resources.msgbox085, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                    Beep()

                                    MonStat = MonStat And (Not (&H10 Or &H400 Or &H1000))
                                    Exit Select

                                End If
                                If (STATUS2 And &H100) <> 0 AndAlso OCK.Sdt.shtKmk = 103 Then
                                    MsgBox(My.Resources.msgbox085, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                    Beep()

                                    MonStat = MonStat And (Not (&H10 Or &H400 Or &H1000))
                                    Exit Select

                                End If
                                ' Err_STATUS &H40 refuses item 33, with the message chosen by data
                                ' 1 and PID.
                                If (Err_STATUS And &H40) <> 0 AndAlso OCK.Sdt.shtKmk = 33 Then
                                    If (OCK.Sdt.shtData = 1) Then
                                        If OCK.PID = Ecst._ATStat Then
                                            MsgBox(My.Resources.msgbox110, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                        Else
                                            MsgBox(My.Resources.msgbox111, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                        End If
                                    Else
                                        MsgBox(My.Resources.msgbox112, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                    End If

                                    Beep()
                                    MonStat = MonStat And (Not (&H10 Or &H400 Or &H1000))
                                    Exit Select

                                End If

                                ' DataRD(134) above 5 with DataRD(114) = 1 refuses item 33 with
                                ' data "0002".
                                If DataRD(134) > 5 AndAlso DataRD(114) = 1 Then
                                    If OCK.Sdt.shtKmk = 33 Then
                                        If OCK.Sdt.strData = "0002" Then
                                            MsgBox(My.Resources.msgbox117, MsgBoxStyle.OkOnly, My.Resources.msg000)
                                            Beep()
                                            MonStat = MonStat And (Not (&H10 Or &H400 Or &H1000))
                                            Exit Select

                                        End If
                                    End If
                                End If

                                ' Every check passed, so MonStat &H20 is set. Outside a download,
                                ' the item in OCK.Sdt.shtKmk is written through DOALLSET unless
                                ' notset_flag asks to skip this one write. During a download, only
                                ' a request with MonStat &H400 starts DOALLSET and ends the
                                ' download. &H400 and &H1000 are cleared either way.
                                MonStat = (MonStat Or (&H20))

                                If (download_flag = False) Then
                                    If (notset_flag = True) Then
                                        notset_flag = False
                                    Else
                                        KmkSet = CType(OCK.Sdt.shtKmk, Short)
                                        CommState = CState.DOALLSET
                                        onlining_error = False
                                    End If
                                ElseIf (MonStat And &H400) Then
                                    KmkSet = CType(OCK.Sdt.shtKmk, Short)
                                    CommState = CState.DOALLSET
                                    download_flag = False
                                    onlining_error = False
                                End If
                                MonStat = (MonStat And (Not (&H1400)))
                            Else
                                ' With no pending write, RunStat &H1000 and &H20 are cleared and
                                ' the status bar reflects OCK.GetOK. Ecst._ATStat, _KeyStat and
                                ' _OutRange leave it unchanged, _OK shows OK and clears MonStat2
                                ' &H2, and anything else shows NG and sets &H2.
                                RunStat = (RunStat And (Not &H1000))
                                If (RunStat And &H20) Then
                                    RunStat = (RunStat And (Not &H20))
                                End If

                                Select Case OCK.GetOK
                                    Case Ecst._ATStat, Ecst._KeyStat, Ecst._OutRange
                                    Case Ecst._OK
                                        MonStat2 = (MonStat2 And (Not &H2))
                                        MainDisp.ToolStripStateCom.Text = "OK"
                                    Case Else
                                        MonStat2 = (MonStat2 Or &H2)
                                        MainDisp.ToolStripStateCom.Text = "NG"
                                End Select

                            End If
                        Else

                            ' Offline, the communication fields of the status bar are blanked.
                            ' MonStat &H1000 applies the pending edit of OCK.Sdt.shtKmk locally
                            ' through MakeDataRD and redraws, and MonStat2 &H2000 only asks for a
                            ' redraw.
                            MainDisp.StatusShow_offline()
                            MainDisp.ToolStripStateCom.Text = ""
                            MainDisp.ToolStripStateCom.BackColor = Color.White
                            MainDisp.ToolStripStateMsg.BackColor = Color.Transparent
                            MainDisp.ToolStripStateMsg.Text = ""

                            ' ウィンドウが表示されているとき、アドレスの情報を編集する
                            If MonStat And &H1000 Then
                                MakeDataRD(OCK.Sdt.shtKmk, OCK.Sdt.shtData)
                                CommState = CState.DOSHOW
                                MonStat = MonStat And (Not &H1000)
                            End If
                            If MonStat2 And &H2000 Then
                                CommState = CState.DOSHOW
                                MonStat2 = MonStat2 And (Not &H2000)
                            End If

                        End If
                    End If
            End Select
            ' Messages are pumped after every state so forms and timers can run between states.
            Application.DoEvents()
        Loop While (MonStat And &H1)
        ' Leaving the loop always means MonStat &H1 is clear, so Monitor_end runs and the process
        ' ends.
        If (MonStat And &H1) = 0 Then
            Monitor_end()
            End
        End If
        Resume Next

    End Sub
End Module
