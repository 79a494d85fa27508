' Handles serial communication with an instrument using protocol 0, MODBUS ASCII (2) or MODBUS RTU
' (3). It loads port settings from the registry into PortPr, copies them to BCSPort, probes or
' scans for a responding address, and reads or writes numbered items whose codes come from
' Com_Kmk. Every exchange goes through SendDT, or SendDTComRD for the periodic monitor; each opens
' the port on demand and returns the raw reply, which ComErrMk turns into an Ecst result. Read
' values land in DataRD, with validity flags in DataKB, and some status items are mirrored into
' STATUS, STATUS2, Err_STATUS, OPUSENew and SETTYPENew, which the write guards consult. Bit flags
' in ComStat, MonStat, RunStat and OckStat carry port-open state, stop requests and busy marks
' between these methods and ComRD, and the AllRdPrg and cStatus events report progress and scan
' state to the wait forms.
Imports System.IO.Ports

Public Class Comcheck

    ''' <summary>
    ''' Raised with a progress value that AllRDPrg_Show writes straight into the wait form's
    ''' progress bar. The values raised here are item counts from AllData_RD and AllKmkSet, block
    ''' counts 1 to 14 from alldataread_block, and the fixed values 14, 53, 113 and 135 on failure
    ''' paths.
    ''' </summary>
    Friend Event AllRdPrg(ByVal cProgress As Short)       'Looping ProgressBar
    ''' <summary>
    ''' Raised by ComChk_C5 before each probe. It carries the protocol name, port, speed, data bits,
    ''' parity text, stop bits and two-digit address being tried, so cStatus_Show can display the
    ''' current scan step.
    ''' </summary>
    Friend Event cStatus(ByVal cProtocol As String, ByVal cPort As String, ByVal cSpeed As String, ByVal cDatabit As String, ByVal cParity As String, ByVal cStopbit As String, ByVal cAdr As String)    'changecom
    ''' <summary>
    ''' Item-group selectors passed to UseKmkChk to decide which item numbers a read or write pass
    ''' touches. AllData_RD picks one from its sKmk argument, and AllKmkSet uses only _AllRD or
    ''' _OneKmk. The values skip 9 and 10, and a group with no case in UseKmkChk, such as _CH1RD or
    ''' _PIDRD, leaves every item selected.
    ''' </summary>
    Public Enum KmkR
        _AllRD = 0
        _CH1RD = 1
        _CH2RD = 2
        _OnlineRD = 3
        _InputRD = 4
        _UpSclRD = 5
        _DnSclRD = 6
        _PIDRD = 7
        _TransRD = 8
        _Alm1RD = 11
        _Alm2RD = 12
        _Alm3RD = 13
        _Alm4RD = 14
        _Alm5RD = 15
        _OutHRD = 16
        _OutLRD = 17
        _AutoMan = 18
        _OneKmk = 19
        _henkanki = 20
    End Enum
    ''' <summary>
    ''' Handles cStatus by copying the seven strings into the wait display's labels. The explicit
    ''' Refresh repaints them at once, because ComChk_C5 raises the event from inside its scan loop
    ''' and only lets window events run through DoEvents between probes.
    ''' </summary>
    Friend Sub cStatus_Show(ByVal cProtocol As String, ByVal cPort As String, ByVal cSpeed As String, ByVal cDatabit As String, ByVal cParity As String, ByVal cStopbit As String, ByVal cAdr As String) Handles Me.cStatus
        SubDisp_WaitDisp.Lbl_Protocol.Text = cProtocol
        SubDisp_WaitDisp.Lbl_Port.Text = cPort
        SubDisp_WaitDisp.Lbl_Speed.Text = cSpeed
        SubDisp_WaitDisp.Lbl_Databit.Text = cDatabit
        SubDisp_WaitDisp.Lbl_Parity.Text = cParity
        SubDisp_WaitDisp.Lbl_Stopbit.Text = cStopbit
        SubDisp_WaitDisp.Lbl_No.Text = cAdr
        SubDisp_WaitDisp.Refresh()
    End Sub

#Region "COMエラーメッセージ"
    ''' <summary>
    ''' Reacts only to error numbers 8018, 8021 and 5 in the Err object, which the callers' Catch
    ''' blocks have just set; any other error returns False and changes nothing. The message appears
    ''' only while ComStat bit 1 is set, and that bit is cleared first, so repeated failures stay
    ''' silent until a later open sets the bit again. Bit 8192, which ComHandleChk and the scans set
    ''' when ports exist, is cleared as well. None of the callers here use the returned value.
    ''' </summary>
    Private Function CommErrorShow() As Boolean
        Dim handling As Boolean = False
        If Err.Number = 8018 OrElse Err.Number = 8021 OrElse Err.Number = 5 Then
            Beep()
            If (ComStat And 1) <> 0 Then
                ComStat = ComStat And Not 1
                MsgBox(My.Resources.msgbox001 + vbCrLf + My.Resources.msgbox002, MsgBoxStyle.OkOnly + vbCritical, My.Resources.msg000)
            End If
            handling = True
            ComStat = ComStat And Not 8192
        End If
        Return handling
    End Function
#End Region

#Region "コード別フォーマット処理"
    '           内   容：応答電文より各プロトコルのコード別にフォーマット処理をして、コードのみを返す
    '           略   文：RecDT = 応答電文
    '           戻り値   ：プロトコル別のコード
    Friend Function ComErrMk(ByVal RecDT As String) As Integer
        ' Return codes are 0 for an accepted reply, 6 when nothing usable came back, 99 for a
        ' reply of unknown shape or an error code outside the list, and otherwise the Ecst value
        ' picked from the instrument's error code. An empty string yields 6 for protocols 0, 2 and
        ' 3, which is what SendDT returns after any failure.
        Dim fmcstr As String                'モドバス誤りコード
        Dim fmcadd As UShort            '誤り項目番号
        Dim fmci As Integer             'Loopカウンタ
        Dim fmccommand As String            'コマンドで処理
        ' Read as five two-character codes. The rank lookups below depend on this order matching
        ' the order of the Ecst values in each Choose list.
        Const FMCMODEB = "0102031112"       'MODBUS 誤りコード
        Dim errcode As Integer

        errcode = 0                    '正常

        Select Case BCSPort.SelectProtocol
            Case 0                                              'シンコー
                ' Protocol 0 replies are classified by their first character alone: empty or ESC
                ' means no reply, ACK means success, and NAK means an error whose code digit sits
                ' at index 2.
                fmccommand = Left(RecDT, 1)                     'ｶﾚﾝﾄｺﾏﾝﾄﾞを切取り
                Select Case fmccommand
                    Case "", Chr(27)                            '無応答
                        Return 6
                    Case Chr(6)                                 'ACKの時
                        Return 0
                    Case Chr(21)                                'NAK
                        fmcstr = RecDT.Substring(2, 1)          '誤りデータ（エラーコード）
                        ' Digit 1 selects Ecst._NonCmd, digit 5 Ecst._KeyStat and any other
                        ' Ecst._NG. The character must be a digit or the conversion to Short throws.
                        Return If(Choose(CType(fmcstr, Short), Ecst._NonCmd, Ecst._NonItem, Ecst._OutRange, Ecst._ATStat, Ecst._KeyStat), Ecst._NG) 'NAKの時
                    Case Else
                        Return 99
                End Select

            Case 2                                              'MODBUS ASCII
                ' In a MODBUS ASCII frame the colon and two address characters come first, so
                ' characters 4 and 5 hold the function code. An error reply carries that code with
                ' its top bit set (83 for 03, 86 for 06) and puts the exception code at zero-based
                ' index 5.
                fmccommand = Mid(RecDT, 4, 2)                   'ｶﾚﾝﾄｺﾏﾝﾄﾞ　2文字を切取り
                Select Case fmccommand
                    Case "", " "                                '無応答
                        Return 6
                    Case "03", "06", "10"                       'データを読むときはコマンド03
                        '（データ書く場合はコマンド06、及び１０で返答あり）
                        Return 0
                    Case "83", "86"
                        fmcstr = RecDT.Substring(5, 2)          '誤りデータ（エラーコード）
                        ' The error code's position in FMCMODEB gives its rank. "01" at 0 gives
                        ' (0+2)/2 = 1, "03" at 4 gives 3, "11" at 6 gives 4 and "12" at 8 gives 5;
                        ' that rank indexes the Choose list. A code not in the list gives Ecst._NG.
                        fmcadd = CType((FMCMODEB.IndexOf(fmcstr) + 2) / 2, UShort)  '誤りコード項目（誤り項目　位置）
                        Return If(Choose(fmcadd, Ecst._NonCmd, Ecst._NonItem, Ecst._OutRange, Ecst._ATStat, Ecst._KeyStat), Ecst._NG)
                    Case Else
                        Return 99
                End Select

            Case 3                                              'MODBUS RTU
                fmcstr = Nothing
                ' A reply shorter than five bytes is rejected with 99 before its bytes are turned
                ' into hex, so the substrings taken below always exist.
                If IsNothing(RecDT) Or RecDT = "" Then                  '応答なしの時(ModbusRTU側）
                    Return 6
                ElseIf RecDT.Length < 5 Then
                    Return 99                            '受信データーが不完全の時（５文字未満の時）
                Else
                    ' The RTU reply is binary, so each character becomes two hex digits and the
                    ' same text tests as in the ASCII case apply. Example: bytes 01 83 02 give
                    ' "018302", function code "83" at offset 2 and exception code "02" at offset
                    ' 4. That code sits at position 2 of FMCMODEB, which gives rank 2,
                    ' Ecst._NonItem.
                    For fmci = 0 To RecDT.Length - 1             'データ（応答電文）をHEX2桁に変換（２桁にしないとエラー発生）
                        fmcstr = fmcstr + Right("00" + Hex(AscW(RecDT.Substring(fmci, 1))), 2)
                    Next fmci
                End If

                fmccommand = fmcstr.Substring(2, 2)             'ｶﾚﾝﾄｺﾏﾝﾄﾞ　2文字を切取り
                Select Case fmccommand
                    Case "", " "                                '無応答
                        Return 6
                    Case "03", "06", "10"                       'データを読むときはコマンド03（書く場合はコマンド06、10で返答あり）
                        Return 0
                    ' "90" is the error form of the 10 write reply accepted above; only this RTU
                    ' branch accepts it.
                    Case "83", "86", "90"
                        fmcstr = fmcstr.Substring(4, 2)         '誤りデータ（エラーコード）
                        fmcadd = CType((FMCMODEB.IndexOf(fmcstr) + 2) / 2, UShort)  '誤りコード項目（誤り項目　位置）
                        Return If(Choose(fmcadd, Ecst._NonCmd, Ecst._NonItem, Ecst._OutRange, Ecst._ATStat, Ecst._KeyStat), Ecst._NG)
                    Case Else
                        Return 99
                End Select

            ' Any other protocol number, such as 1, skips classification and returns errcode,
            ' which stays 0, so every reply counts as accepted.
            Case Else
                Return errcode
        End Select

    End Function

#End Region

#Region "通信設定の初期表示処理"
    '           内   容：プロパティのインスタンス（内部変数）を更新するための処理
    Public Sub LoadComSet()
        ' Pushes the saved settings in PortPr into BCSPort after closing the port, so the next
        ' SendDT reopens it with the new values. Parity codes map 0 to None, 1 to Odd, and 2 or
        ' anything else to Even. The Parity enum values that Com2OCK writes back (None 0, Odd 1,
        ' Even 2) match this mapping.
        Try
            BCSPort.PortClose()                         'ポートのクローズ
            BCSPort.SelectProtocol = PortPr.Protocol
            BCSPort.Port = PortPr.Port
            BCSPort.BaudRate = PortPr.Speed
            Select Case PortPr.Parity
                Case 0
                    BCSPort.Parity = Parity.None
                Case 1
                    BCSPort.Parity = Parity.Odd
                Case 2
                    BCSPort.Parity = Parity.Even
                Case Else
                    BCSPort.Parity = Parity.Even
            End Select
            BCSPort.DataBit = PortPr.Databit
            BCSPort.StopBit = PortPr.Stopbit
            BCSPort.Sendwait = PortPr.Sendwait
            BCSPort.TimeOut = PortPr.TimeOut
            BCSPort.ComMsgCheck = True
        Catch ex As Exception
            ' On error 8021 the port is opened and closed once more. Assignments after the one
            ' that failed are not applied.
            If Err.Number = 8021 Then
                BCSPort.PortOpen()                          ' ポートのｵｰﾌﾟﾝ
                BCSPort.PortClose()                         ' ポートのクローズ
            End If

        End Try
    End Sub
#End Region


#Region "プロトコル設定の初期表示処理"
    '           内   容：プロトコル表示を更新するための処理
    Public Sub Protocol_Update1()
        ' Prepares the request fields in OCK.Sdt for the saved protocol: read and write commands,
        ' one data word of two bytes, address, sub-address and retry count. Protocol 1 keeps
        ' whatever commands were set before, but still gets the protocol 0 address form from Case
        ' Else.
        Select Case PortPr.Protocol
            Case 0                              'シンコー
                OCK.Sdt.strCommand.Read = " "
                OCK.Sdt.strCommand.Write = "P"
            Case 2                              'MODBUS
                OCK.Sdt.strCommand.Read = "03"
                OCK.Sdt.strCommand.Write = "06"
            Case 3                              'MODBUS-RTU
                OCK.Sdt.strCommand.Read = "03"
                OCK.Sdt.strCommand.Write = "06"
        End Select
        OCK.Sdt.strDatanum = "0001"
        OCK.Sdt.strBytenum = "02"
        Select Case PortPr.Protocol
            Case 0                                      'シンコー
                ' Protocol 0 sends the address as one character offset from a space: address 0
                ' becomes " " and address 5 becomes Chr(37), "%". MODBUS uses two hex digits, so
                ' address 10 becomes "0A".
                OCK.Sdt.strAdr = Chr(32 + PortPr.SendAdr)
                OCK.Sdt.strSub = " "
            Case 2                                      'MODBUS
                OCK.Sdt.strAdr = Right("00" + Hex(PortPr.SendAdr), 2)
                OCK.Sdt.strSub = "00"
            Case 3                                      'MODBUS-RTU
                OCK.Sdt.strAdr = Right("00" + Hex(PortPr.SendAdr), 2)
                OCK.Sdt.strSub = "00"
            Case Else
                OCK.Sdt.strAdr = Chr(32 + PortPr.SendAdr)
                OCK.Sdt.strSub = " "
        End Select
        OCK.Sdt.Retry = PortPr.Retry
    End Sub
#End Region

#Region "USB受信エラー時のプロトコル設定処理"
    '           内   容：ＵＳＢ異常時のプロトコル表示を更新するための処理
    Public Sub Protocol_Update_USBmode()
        ' Sets the same protocol 0 request fields as Protocol_Update1, but with a fixed space as
        ' the address, which is address 0 under the Chr(32 + address) rule, whatever
        ' PortPr.SendAdr holds.
        OCK.Sdt.strCommand.Read = " "
        OCK.Sdt.strCommand.Write = "P"
        OCK.Sdt.strDatanum = "0001"
        OCK.Sdt.strBytenum = "02"
        OCK.Sdt.strAdr = " "
        OCK.Sdt.strSub = " "
        OCK.Sdt.Retry = PortPr.Retry
    End Sub
#End Region

#Region "通信設定の再設定処理"
    '           内   容：プロパティのインスタンス（内部変数）に格納するための処理
    Public Sub Com2OCK()
        ' Reverse of LoadComSet: copies the live BCSPort settings back into PortPr so savecomset1
        ' can store them. PortPr.SendAdr and PortPr.Retry are left as they are.
        PortPr.Protocol = BCSPort.SelectProtocol
        PortPr.Port = BCSPort.Port
        PortPr.Parity = BCSPort.Parity
        PortPr.Speed = BCSPort.BaudRate
        PortPr.Databit = BCSPort.DataBit
        PortPr.Stopbit = BCSPort.StopBit
        PortPr.TimeOut = BCSPort.TimeOut
        PortPr.Sendwait = BCSPort.Sendwait
    End Sub
#End Region

#Region "指定通信設定での設定確認処理"
    '           内   容：設定通信にて指定通信設定の認証（疎通確認）をして、応答（OCK.Sdt.strRecv）を返す。
    '           戻り値   ：True、False
    Friend Function SetComChk() As Boolean
        ' Probes the instrument with a read of item code "0000", using the address, sub-address,
        ' read command, retry and counts already in OCK.Sdt. The port is reopened first and closed
        ' afterwards, and ComStat bit 1 is set around the exchange so SendDT does not close and
        ' reopen it itself. The raw reply stays in OCK.Sdt.strRecv and its class in OCK.Sdt.GetOK
        ' for the caller.
        SetComChk = False
        BCSPort.PortClose()                                     'ポートのクローズ
        If BCSPort.PortOpen Then                                'ポートのオープン
            Try
                ComStat = ComStat Or 1
                OCK.Sdt.strRecv = SendDT(OCK.Sdt.strAdr, OCK.Sdt.strSub, OCK.Sdt.strCommand.Read, "0000", "", OCK.Sdt.Retry, OCK.Sdt.strDatanum, OCK.Sdt.strBytenum)
            Catch ex As Exception
                CommErrorShow()
            End Try
            BCSPort.PortClose()                                 'ポートのクローズ
            ComStat = ComStat And Not 1
            OCK.Sdt.GetOK = ComErrMk(OCK.Sdt.strRecv)           '返答をフォーマット
            If OCK.Sdt.GetOK = Ecst._OK Then                '返答がＯＫかどうか判断
                Return True
            End If
        Else
            ComStat = ComStat And Not 1
        End If
        Return SetComChk                                        '戻り値設定
    End Function
#End Region

#Region "指定通信設定での設定確認処理（ポートを閉じない）"
    '           内   容：設定通信にて指定通信設定の認証（疎通確認）をして、応答（OCK.Sdt.strRecv）を返す。
    '           戻り値   ：True、False
    Friend Function SetComChk1() As Boolean
        ' Same probe as SetComChk, but once the open succeeds the port is left open with ComStat
        ' bit 1 set, whatever the reply. Following SendDT calls therefore reuse the connection
        ' instead of reopening it. When the open fails, bit 1 is not touched here.
        SetComChk1 = False
        BCSPort.PortClose()                                     'ポートのクローズ
        If BCSPort.PortOpen Then                                'ポートのオープン
            Try
                ComStat = ComStat Or 1
                OCK.Sdt.strRecv = SendDT(OCK.Sdt.strAdr, OCK.Sdt.strSub, OCK.Sdt.strCommand.Read, "0000", "", OCK.Sdt.Retry, OCK.Sdt.strDatanum, OCK.Sdt.strBytenum)
            Catch ex As Exception
                CommErrorShow()
            End Try
            OCK.Sdt.GetOK = ComErrMk(OCK.Sdt.strRecv)           '返答をフォーマット
            If OCK.Sdt.GetOK = Ecst._OK Then                '返答がＯＫかどうか判断
                Return True
            End If
        Else
            SetComChk1 = False
        End If
        Return SetComChk1                                        '戻り値設定
    End Function
#End Region

#Region "USB用通信設定：シンコー"
    ''' <summary>
    ''' Loads a fixed link setup instead of the saved one: protocol 0, 9600 baud, even parity, 7
    ''' data bits, one stop bit, no send wait and an 800 ms timeout. Only the saved port name is
    ''' kept. ComChk_NonC5 applies the same values.
    ''' </summary>
    Public Sub LoadComSet_USBmode_shinko()
        Try
            BCSPort.PortClose()                         'ポートのクローズ

            BCSPort.SelectProtocol = 0
            BCSPort.Port = PortPr.Port
            BCSPort.BaudRate = "9600"
            BCSPort.Parity = Parity.Even
            BCSPort.DataBit = 7
            BCSPort.StopBit = StopBits.One
            BCSPort.Sendwait = 0
            BCSPort.TimeOut = 800
            BCSPort.ComMsgCheck = True
        Catch ex As Exception
            If Err.Number = 8021 Then
                BCSPort.PortOpen()                          ' ポートのｵｰﾌﾟﾝ
                BCSPort.PortClose()                         ' ポートのクローズ
            End If
        End Try
    End Sub

#End Region

#Region "送信処理"
    ''' <summary>
    ''' Every request in this class except the monitor's goes through here. When ComStat bit 1 is
    ''' clear, the port is closed, reopened and bit 1 set, so a run of calls opens it only once. A
    ''' failed open returns the empty string straight away, and an exception from RWcomm is reported
    ''' through CommErrorShow and also yields the empty string.
    ''' </summary>
    Public Function SendDT(ByVal sAdr As String, _
                           ByVal sSub As String, _
                           ByVal sCmd As String, _
                           ByVal sKmk As String, _
                           Optional ByVal sData As String = "", _
                           Optional ByVal Rtry As Short = 1, _
                           Optional ByVal Dtnum As String = "", _
                           Optional ByVal Bnum As String = "") As String
        ' 内   容：送信処理（文字データ送信＆応答受信）
        ' 略   文：sAdr(HEX2桁)      通信回線の送り側アドレス
        '           sSub(HEX2桁)      サブアドレス
        '           sCmd(1桁)         機器へのコマンド
        '           sKmk(HEX4桁)      項目コード
        '           sData             書き込みデータ
        ' 戻り値   ：応答データ(文字列,エラーは"")
        '

        Dim RecDT As String = ""

        If (ComStat And 1) = 0 Then                             'もし、ポート開かれてなければ
            BCSPort.PortClose()                                     'ポートのクローズ
            If BCSPort.PortOpen Then                                'ポートのオープン
                ComStat = ComStat Or 1                              'ポートを"開"にする
            Else
                ComStat = ComStat And Not 1                         'ポートを"閉"にする
                Return ""                                           'ポートを開けない
            End If
        End If

        ' Both buffers are emptied before each exchange, so leftover bytes from an earlier
        ' exchange cannot be read as part of this reply.
        BCSPort.RecvBufClear()                                  '受信バファークリア
        BCSPort.SendBufClear()                                  '送信バファークリア
        BCSPort.EventsCheck = False                             '連続読み込みオフに

        Try
            RecDT = BCSPort.RWcomm(sAdr, sSub, sCmd, sKmk, sData, Rtry, Dtnum, Bnum)
        Catch ex As Exception
            CommErrorShow()
            RecDT = ""
        End Try
        Return RecDT
    End Function
#End Region

#Region "すべての項目を設定（書き込み）処理"
    '           内   容：すべての項目を設定（書き込み）処理
    Friend Sub AllKmkSet(Optional ByVal sKmk As Short = 0)
        ' Writes items to the instrument one at a time, in the order of the index list Com_Wrn,
        ' raising AllRdPrg with a running count when download_flag is set. With sKmk 0, every
        ' selected item is sent from DataRD(i - 1) as four hex digits. With any other sKmk, only
        ' the items UseKmkChk ties to it are written, using whatever OCK.Sdt.strData already
        ' holds, and each is read back. The Finally block clears MonStat bit 32, OckStat bit 2048
        ' and RunStat bit 256 on every exit.
        Dim kmkRDChk As Boolean = False                 ' 書き込み後の再読込
        Dim kmkCount As Short = 0
        Try
            Dim IKm As KmkR
            Select Case sKmk
                Case 0              'すべての項目を書く
                    IKm = KmkR._AllRD
                Case Else           '特定の項目を書く
                    IKm = KmkR._OneKmk
            End Select
            For Each i As Short In Com_Wrn
                Application.DoEvents()
                ' RunStat bit 256 is a stop request, and it is cleared as it is honoured. The
                ' DoEvents call just above lets window events that may set it run between writes.
                If (RunStat And 256) <> 0 Then
                    RunStat = RunStat And Not 256
                    Exit Sub
                End If
                If (ComStat And 1) = 0 Then
                    Exit Sub
                End If
                If UseKmkChk(i, sKmk, IKm, True) Then
                    ' Index AdrNo_all + 1 ends the pass before anything is sent for it.
                    If i = AdrNo_all + 1 Then
                        Exit Sub
                    End If
                    ' Item codes are compared as strings. "00E7" is written only when SETTYPENew
                    ' bit 16 is set, and "00FE", "00FF" and any code from "0100" to "0113" in
                    ' string order are never written by this loop; "010C", for example, falls
                    ' inside that range. Only items that are written advance kmkCount, so the
                    ' progress value counts writes, not list positions.
                    Select Case Com_Kmk(i)
                        Case "00E7"
                            If (SETTYPENew And 16) <> 0 Then
                                kmkCount += 1
                            Else
                                Continue For
                            End If
                        Case "0100" To "0113"
                            Continue For
                        Case "00FE"
                            Continue For
                        Case "00FF"
                            Continue For
                        Case Else
                            kmkCount += 1
                    End Select
                    OCK.Sdt.strKoumoku = Com_Kmk(i)
                    If IKm <> KmkR._OneKmk Then
                        ' A full write sends the cached value as four hex digits: a value of 300
                        ' gives Hex 12C, padded to "012C".
                        OCK.Sdt.strData = Right("0000" + Hex(DataRD(i - 1)), 4)
                    Else
                        kmkRDChk = True
                    End If
                    ' Full passes never reach item 118, because UseKmkChk leaves it out of _AllRD.
                    ' In a single-item pass, writing "0001" to it skips the read-back (RDChk
                    ' False).
                    If i = 118 AndAlso IKm = KmkR._OneKmk AndAlso OCK.Sdt.strData = "0001" Then
                        If OneKmkSet(i, Com_Kmk(i), OCK.Sdt.strData, False) Then
                            If download_flag = True Then
                                RaiseEvent AllRdPrg(kmkCount)
                            End If
                        ElseIf writting_comerror Then
                            ' A write that left writting_comerror set ends the pass with ComStat
                            ' bit 512 set. A False result without that flag moves on to the next
                            ' item.
                            ComStat = ComStat Or 512
                            MonStat = MonStat And Not 32
                            OckStat = OckStat And Not 2048
                            RunStat = RunStat And Not 256
                            Exit Sub
                        End If
                    ElseIf OneKmkSet(i, Com_Kmk(i), OCK.Sdt.strData, kmkRDChk) Then
                        ' While DataRD(134) is below 4, OneKmkSet holds back items 115 to 117
                        ' without sending them, so no progress is raised for them.
                        If CType(DataRD(134), Double) < 4 Then
                            If i <> 115 AndAlso i <> 116 AndAlso i <> 117 Then
                                If download_flag = True Then
                                    RaiseEvent AllRdPrg(kmkCount)
                                End If
                            End If
                        Else
                            If download_flag = True Then
                                RaiseEvent AllRdPrg(kmkCount)
                            End If
                        End If
                    ElseIf writting_comerror Then
                        ComStat = ComStat Or 512
                        MonStat = MonStat And Not 32
                        OckStat = OckStat And Not 2048
                        RunStat = RunStat And Not 256
                        Exit Sub
                    End If
                End If
            Next
        Catch ex As Exception
            ' An exception sets ComStat bit 512 and, when progress is shown, moves the bar to 113
            ' for a full write or 135 for a single item.
            ComStat = ComStat Or 512
            If download_flag = True Then
                If sKmk = 0 Then
                    RaiseEvent AllRdPrg(113)
                Else
                    RaiseEvent AllRdPrg(135)
                End If
            End If
        Finally
            MonStat = MonStat And Not 32
            OckStat = OckStat And Not 2048
            RunStat = RunStat And Not 256
        End Try
    End Sub
#End Region

#Region "すべての項目を設定（読み込み）処理"
    '           内   容：すべての項目を設定（読み込み）処理
    Friend Sub AllData_RD(Optional ByVal sKmk As Short = 0)
        ' Reads items 1 to 140 in order, skipping those UseKmkChk rejects for the group chosen
        ' from sKmk. Each good reply is stored in DataRD(item - 1) with DataKB cleared. sKmk 72
        ' waits 400 ms first and, like 75, sets graphupdate_flg; 0 and 140 select the full group,
        ' and a number with no case reads that item, the items tied to it and status items 131 and
        ' 132. A missing reply or an exception aborts with reading_comerror set, and the Finally
        ' block clears MonStat bit 16, OckStat bit 2048 and RunStat bit 256 and resets Count on
        ' every exit.
        Dim KMKC As KmkR
        Dim IKmk, kmkcount As Short
        kmkcount = 0
        Try
            Select Case sKmk
                Case 72
                    Threading.Thread.Sleep(400)
                    KMKC = KmkR._InputRD        '内部処理項目
                    graphupdate_flg = True
                Case 73
                    KMKC = KmkR._UpSclRD        '内部処理項目
                Case 74
                    KMKC = KmkR._DnSclRD        '内部処理項目
                Case 84
                    KMKC = KmkR._Alm1RD         '内部処理項目
                Case 85
                    KMKC = KmkR._Alm2RD         '内部処理項目
                Case 139
                    KMKC = KmkR._AutoMan        '内部処理項目
                Case 91
                    KMKC = KmkR._TransRD        '内部処理項目
                Case 108
                    KMKC = KmkR._henkanki        '内部処理項目
                Case 0
                    KMKC = KmkR._AllRD          '内部処理項目
                Case 140
                    KMKC = KmkR._AllRD          '内部処理項目
                Case Else
                    KMKC = KmkR._OneKmk         '指定項目の場合
                    If sKmk = 75 Then
                        graphupdate_flg = True
                    End If
            End Select
            For IKmk = 1 To 140       ' 全項目
                Application.DoEvents()
                ' While MonStat bit 64 is set, only RunStat bit 128 stops the pass, and that bit
                ' is left set. Otherwise bit 256 stops the pass and is cleared.
                If (MonStat And 64) <> 0 Then            'Lock処理
                    If (RunStat And 128) <> 0 Then
                        Exit Sub
                    End If
                Else
                    If (RunStat And 256) <> 0 Then
                        RunStat = RunStat And Not 256
                        Exit Sub
                    End If
                End If
                If (ComStat And 1) = 0 Then
                    Exit Sub
                End If
                ' IKmk is advanced past rejected items inside the For loop, so the loop variable
                ' can jump ahead, and kmkcount counts only items actually requested.
                Do While Not UseKmkChk(IKmk, sKmk, KMKC)
                    IKmk += 1
                Loop
                kmkcount += 1
                ' Reaching AdrNo_all ends the pass before that item is read.
                If IKmk = AdrNo_all Then
                    Exit Sub
                End If
                OCK.Sdt.strKoumoku = Com_Kmk(IKmk)
                ' The old value of item 136 is saved before the read overwrites it, so the option
                ' checks below can compare the new word with the previous one.
                If IKmk = 136 Then                      'improve program startup check of initial setting before press the read start button
                    DataRDcom_0133_temp = DataRD(IKmk - 1)
                End If
                Try
                    OCK.strRecv = Comchk.SendDT(OCK.Sdt.strAdr, _
                                OCK.Sdt.strSub, _
                                OCK.Sdt.strCommand.Read, _
                                OCK.Sdt.strKoumoku, _
                                "", 2, _
                                OCK.Sdt.strDatanum)
                Catch ex As Exception
                    CommErrorShow()
                    ComStat = ComStat Or 256
                    reading_comerror = True
                    Exit Sub
                End Try
                OCK.GetOK = ComErrMk(OCK.strRecv)
                If OCK.GetOK = Ecst._NonRespon Then
                    reading_comerror = True                     '応答なし　通信異常
                    ComStat = ComStat Or 256
                    MonStat = MonStat And Not 16
                    OckStat = OckStat And Not 2048
                    RunStat = RunStat And Not 256
                    Exit Sub
                End If
                If OCK.GetOK = Ecst._OK Then
                    reading_comerror = False
                    ' The &H prefix makes Val read the reply data from GetNData as hexadecimal, so
                    ' "012C" becomes 300.
                    DataRD(IKmk - 1) = Val("&H" + BCSPort.GetNData())            'BCコードからACハレ゛に戻す
                    DataKB(IKmk - 1) = False
                    Select Case IKmk
                        Case 131
                            STATUS = DataRD(IKmk - 1)
                        Case 132
                            STATUS2 = DataRD(IKmk - 1)
                        Case 133
                            Err_STATUS = DataRD(IKmk - 1)
                        Case 136
                            OPUSENew = DataRD(IKmk - 1)

                            'CH2がオプションに無い時、CH2のグラフを作らない
                            Dim iopt As Integer
                            ' iopt is 0 when the new option word has bit 256 set or the saved old
                            ' value equals False (zero), and 1 otherwise.
                            If (OPUSENew And 256) <> 0 OrElse DataRDcom_0133_temp = False Then
                                iopt = 0
                            Else
                                iopt = 1
                            End If
                            ' CShort(True) is -1, which has bit 256 set, and CShort(False) is 0,
                            ' so this test is just iopt <> 0: with iopt 1 it evaluates -1 And 256
                            ' = 256. The branch drops the second graph when the option word lacks
                            ' bit 256 but has bit 2 while Chart_option(3) is on.
                            If (CShort(iopt <> 0) And 256) <> 0 Then
                                If (OPUSENew And 2) <> 0 Then
                                    If Chart_option(3) = True Then
                                        Graph.graph_remove()
                                        option_addtono = False
                                        optionchanged = True
                                        Chart_option(3) = False
                                        If (UctPStat And 1) <> 0 Then
                                            Graph.input_change()
                                        End If
                                    End If
                                End If
                            ElseIf (OPUSENew And 256) <> 0 AndAlso (CType(DataRDcom_0133_temp, Long) And 256) = 0 Then
                                ' Reached when bit 256 is set in the new option word but clear in
                                ' the saved one. If bit 2 is also set and Chart_option(3) is off,
                                ' Graph.graph_remove runs, logging ranges 2 and 3 are reset to
                                ' their maxima and minima, and Chart_option(3) and optionchanged
                                ' are set.
                                If (OPUSENew And 2) <> 0 AndAlso Chart_option(3) = False Then
                                    Graph.graph_remove()                                'INPUT GRAPHのON/OFF制御
                                    Dim ithr As Integer

                                    For ithr = 2 To 3
                                        Logging_SH(ithr) = Logging_range_max(ithr)
                                        Logging_SL(ithr) = Logging_range_min(ithr)
                                    Next ithr
                                    Chart_option(3) = True
                                    optionchanged = True
                                    If (UctPStat And 1) <> 0 Then
                                        Graph.input_change()
                                    End If
                                End If
                            End If
                        Case 137
                            SETTYPENew = DataRD(IKmk - 1)
                    End Select
                    ' A good reply shows OK and clears any message left in the status strip.
                    MainDisp.ToolStripStateCom.Text = "OK"
                    MainDisp.ToolStripStateCom.BackColor = comOKColor
                    MainDisp.ToolStripStateMsg.BackColor = Color.Transparent
                    MainDisp.ToolStripStateMsg.Text = ""
                    ' Progress is raised only for the input group and for the 140 pass.
                    If KMKC = KmkR._InputRD Or sKmk = 140 Then
                        ' 進捗状況を報告（特定イベントを起こし、メインフォームに伝える）
                        RaiseEvent AllRdPrg(kmkcount)

                    End If
                Else
                    ' An error reply marks the item invalid and sets ComStat bits 64 and 256, but
                    ' the pass goes on with the remaining items.
                    DataKB(IKmk - 1) = True
                    ComStat = ComStat Or 64 Or 256
                    MainDisp.ToolStripStateCom.Text = "NG"
                    MainDisp.ToolStripStateCom.BackColor = Color.Red
                End If
            Next
        Catch ex As Exception
            ' 進捗状況を報告（特定イベントを起こし、メインフォームに伝える）
            If KMKC = KmkR._InputRD Then
                ' 53 is the progress value raised when an input-group pass ends by exception.
                RaiseEvent AllRdPrg(53)      ' 初期Read完了後にMonitor開始
            End If
            ComStat = ComStat Or 256
        Finally
            MonStat = MonStat And Not 16
            OckStat = OckStat And Not 2048
            RunStat = RunStat And Not 256
            Count = 0
        End Try


    End Sub
#End Region

#Region "すべての項目を設定するか判断処理"
    '           内   容：すべての項目を設定するか判断処理
    Public Function UseKmkChk(ByVal nCom As Short, Optional ByVal sCom As Short = 0, Optional ByVal Kmkc As KmkR = KmkR._AllRD, Optional ByVal WRChk As Boolean = False) As Boolean
        ' Decides whether item nCom takes part in a pass of group Kmkc requested for item sCom,
        ' with WRChk True for writes. The result starts True, so a group without a case selects
        ' every item. The list-based groups other than _henkanki put Case sCom first, so the
        ' requested item always passes. _AllRD starts from False and admits every item except a
        ' few special ones.
        UseKmkChk = True
        Select Case Kmkc
            Case KmkR._OnlineRD
                UseKmkChk = False
            Case KmkR._InputRD
                Select Case nCom
                    Case sCom
                    Case 1 To 32
                        ' When DataRD(101) is 2, every third item from 7 to 31 is left out of the
                        ' input group.
                        If CType(DataRD(101), Double) = 2 Then
                            If nCom = 7 Or nCom = 10 Or nCom = 13 Or nCom = 16 Or nCom = 19 Or nCom = 22 Or nCom = 25 Or nCom = 28 Or nCom = 31 Then
                                UseKmkChk = False
                            End If
                        End If
                    Case 34, 50, 56, 57, 62, 63, 70, 71, 77
                    Case 78, 73, 74, 92, 93, 43, 44, 96, 86, 89
                    Case 131, 132, 79, 80, 75, 46, 38, 47, 123
                    Case Else
                        UseKmkChk = False
                End Select
            Case KmkR._UpSclRD
                Select Case nCom
                    Case sCom
                    Case 1 To 32
                        Select Case nCom
                            ' Within items 1 to 32, only items 1 to 6 and every third item from 9
                            ' to 30 belong to the scale groups.
                            Case 1, 2, 3, 4, 5, 6, 9, 12, 15, 18, 21, 24, 27, 30
                            Case Else
                                UseKmkChk = False
                        End Select
                    Case 92, 93, 96, 131, 132
                    Case Else
                        UseKmkChk = False
                End Select
            Case KmkR._DnSclRD
                Select Case nCom
                    Case sCom
                    Case 1 To 32
                        Select Case nCom
                            Case 1, 2, 3, 4, 5, 6, 9, 12, 15, 18, 21, 24, 27, 30
                            Case Else
                                UseKmkChk = False
                        End Select
                    Case 92, 93, 96, 131, 132
                    Case Else
                        UseKmkChk = False
                End Select
            Case KmkR._Alm1RD
                Select Case nCom
                    Case sCom
                    Case 56 To 61
                    Case 107
                    Case 131
                    Case 132
                    Case Else
                        UseKmkChk = False
                End Select
            Case KmkR._Alm2RD
                Select Case nCom
                    Case sCom
                    Case 62 To 67
                    Case 107
                    Case 131
                    Case 132
                    Case 136
                    Case Else
                        UseKmkChk = False
                End Select
            Case KmkR._AutoMan
                Select Case nCom
                    Case sCom
                    Case 103
                        ' Item 103 joins the auto/manual pass only when DataRD(138) is nonzero.
                        If CType(DataRD(138), Double) = 0 Then
                            UseKmkChk = False
                        End If
                    Case 131, 132
                    Case Else
                        UseKmkChk = False
                End Select
            Case KmkR._TransRD
                Select Case nCom
                    Case sCom
                    Case 92, 93
                    Case 131, 132
                    Case Else
                        UseKmkChk = False
                End Select
            ' This group has no Case sCom, so the requested item is selected only if it appears in
            ' the fixed list.
            Case KmkR._henkanki
                Select Case nCom
                    Case 1 To 6
                    Case 9
                    Case 12
                    Case 15
                    Case 34 To 36
                    Case 50
                    Case 56 To 61
                    Case 62 To 67
                    Case 82 To 85
                    Case 70, 71
                    Case 91 To 93
                    Case 88
                    Case 40, 41
                    Case 43 To 45
                    Case 48
                    Case 38
                    Case 102
                    Case 47
                    Case 131, 132
                    Case Else
                        UseKmkChk = False
                End Select
            Case KmkR._AllRD
                ' Because the result starts False here, the Exit Function cases for items 118,
                ' 119, 139 and 103 leave those items out, along with 0 and 138.
                UseKmkChk = False
                Select Case nCom
                    Case 141
                        ' Item 141 is included when DataRD(134) is empty, lies strictly between 6
                        ' and 1000, or is above 1003. For example, 500 and 1004 pass, while 6,
                        ' 1000 and 1003 do not.
                        If (6 < CType(DataRD(134), Double) AndAlso CType(DataRD(134), Double) < 1000) Or 1003 < CType(DataRD(134), Double) Or DataRD(134) = "" Then
                            UseKmkChk = True
                        Else
                            UseKmkChk = False
                        End If
                    Case 118 To 119
                        Exit Function
                    Case 0
                        UseKmkChk = False
                    Case 138
                        UseKmkChk = False
                    Case 139, 103
                        Exit Function
                    Case 33
                        ' For writes, item 33 is skipped when OCK.PID is _OK or _NonItem; reads
                        ' always include it.
                        If WRChk Then
                            If OCK.PID = Ecst._OK OrElse OCK.PID = Ecst._NonItem Then       ' Serviceﾓｰﾄﾞにて、「テーブル一括リード機能」のみ使用可
                                UseKmkChk = False
                            Else
                                UseKmkChk = True
                            End If
                        Else
                            UseKmkChk = True
                        End If
                    Case 46
                        If WRChk Then
                            ' For writes, item 46 is sent only when OCK.PID is _ATStat and
                            ' OCK.UDS.sensor lies outside 30 to 35.
                            If OCK.PID <> Ecst._ATStat OrElse (29 < OCK.UDS.sensor AndAlso OCK.UDS.sensor < 36) Then
                                UseKmkChk = False
                            Else
                                UseKmkChk = True
                            End If
                        Else
                            UseKmkChk = True
                        End If
                    Case Else
                        UseKmkChk = True
                End Select

            Case KmkR._OneKmk
                ' A single-item pass pulls in the items whose values are tied together: 1, 2 and 6
                ' travel as one set, and 3 goes with 9, 4 with 12 and 5 with 15. These are the
                ' same pairs OneKmkRD copies between.
                Select Case sCom
                    Case 141
                        If (6 < CType(DataRD(134), Double) AndAlso CType(DataRD(134), Double) < 1000) Or 1003 < CType(DataRD(134), Double) Or DataRD(134) = "" Then
                            If nCom = sCom Then
                                UseKmkChk = True
                            Else
                                UseKmkChk = False
                            End If
                        Else
                            UseKmkChk = False
                        End If
                    Case 1
                        If nCom <> sCom AndAlso nCom <> 2 AndAlso nCom <> 6 Then
                            UseKmkChk = False
                        End If
                    Case 2
                        If nCom <> sCom AndAlso nCom <> 1 AndAlso nCom <> 6 Then
                            UseKmkChk = False
                        End If
                    Case 3
                        If nCom <> sCom AndAlso nCom <> 9 Then
                            UseKmkChk = False
                        End If
                    Case 4
                        If nCom <> sCom AndAlso nCom <> 12 Then
                            UseKmkChk = False
                        End If
                    Case 5
                        If nCom <> sCom AndAlso nCom <> 15 Then
                            UseKmkChk = False
                        End If
                    Case 6
                        If nCom <> sCom AndAlso nCom <> 1 AndAlso nCom <> 2 Then
                            UseKmkChk = False
                        End If
                    Case 9
                        If nCom <> sCom AndAlso nCom <> 3 Then
                            UseKmkChk = False
                        End If
                    Case 12
                        If nCom <> sCom AndAlso nCom <> 4 Then
                            UseKmkChk = False
                        End If
                    Case 15
                        If nCom <> sCom AndAlso nCom <> 5 Then
                            UseKmkChk = False
                        End If
                    Case Else
                        If nCom <> sCom Then
                            UseKmkChk = False
                        End If
                End Select
                ' Item 139 is selected only by a write of item 139. A read of it selects nothing
                ' here except the status items that reads always add.
                If sCom = 139 Then
                    If nCom = 139 AndAlso WRChk <> False Then
                        UseKmkChk = True
                    Else
                        UseKmkChk = False
                    End If

                End If
                If WRChk = False Then
                    '読み込みの時は状態項目（131、132）の読み込みが必要
                    If nCom = 131 OrElse nCom = 132 Then
                        UseKmkChk = True
                    End If
                End If
        End Select
    End Function
#End Region

#Region "一つの項目を設定（書込処理）"
    '           内   容：一つの項目を設定（書き込み）処理
    Friend Function OneKmkSet(ByVal sttKmk As Integer, ByVal sKmk As String, ByVal SendDT As String, Optional ByVal RDChk As Boolean = True, Optional ByVal Blstat As Boolean = False, Optional ByVal Blknum As Integer = 255, Optional ByVal PT As Integer = 0, Optional ByVal ST As Integer = 0) As Boolean
        ' Writes one item, sKmk being its code and sttKmk its number, unless a guard holds the
        ' write back. A held-back item returns True as if written, with ComStat bit 64 cleared, so
        ' callers move on. The guards test STATUS and STATUS2 bits and cached DataRD values such
        ' as 32, 34, 101, 114, 134 and 138, so they depend on an earlier read having filled them.
        ' Inside this body the parameter SendDT hides the method of that name, which is why the
        ' sends are written as Comchk.SendDT.
        OneKmkSet = False
        ' Items 72 and 108 are held back while DataRD(80) is above 2.
        If CType(DataRD(80), Double) > 2 AndAlso (sKmk = Com_Kmk(72) Or sKmk = Com_Kmk(108)) Then            'Program通信エラー
            OneKmkSet = True
            ComStat = ComStat And Not 64
        ElseIf (STATUS And 512) <> 0 AndAlso sKmk <> Com_Kmk(33) AndAlso sKmk <> Com_Kmk(45) AndAlso sKmk <> Com_Kmk(118) AndAlso sKmk <> Com_Kmk(119) AndAlso sKmk <> Com_Kmk(139) Then      '書き込み不可の項目
            OneKmkSet = True
            ComStat = ComStat And Not 64
        ElseIf (STATUS And 512) <> 0 AndAlso (STATUS And 1024) = 0 AndAlso sKmk = Com_Kmk(33) AndAlso CType(DataRD(34), Double) <> 0 AndAlso (SendDT = "0001" Or SendDT = "0002") Then       '書き込み不可
            OneKmkSet = True
            ComStat = ComStat And Not 64
        ElseIf (STATUS And 512) <> 0 AndAlso (STATUS And 1024) <> 0 AndAlso sKmk = Com_Kmk(33) AndAlso CType(DataRD(34), Double) <> 0 AndAlso (SendDT = "0001" Or SendDT = "0002") Then      '書き込み不可
            OneKmkSet = True
            ComStat = ComStat And Not 64
        ElseIf (STATUS And 512) <> 0 AndAlso sKmk = Com_Kmk(33) AndAlso CType(DataRD(34), Double) = 0 AndAlso CType(DataRD(32), Double) = 1 AndAlso (SendDT = "0000" Or SendDT = "0001" Or SendDT = "0002") Then
            OneKmkSet = True                ' 書き込み不可の項目
            ComStat = ComStat And Not 64
        ElseIf (STATUS2 And 1024) <> 0 AndAlso (sKmk = Com_Kmk(33) Or sKmk = Com_Kmk(102)) Then       ' 書き込み不可の項目
            OneKmkSet = True
            ComStat = ComStat And Not 64
        ElseIf (STATUS2 And 512) <> 0 AndAlso (sKmk = Com_Kmk(33) Or sKmk = Com_Kmk(102)) Then       ' 書き込み不可の項目
            OneKmkSet = True
            ComStat = ComStat And Not 64
        ElseIf sKmk = Com_Kmk(33) AndAlso CType(DataRD(34), Double) = 0 AndAlso CType(DataRD(32), Double) = 0 AndAlso (SendDT = "0000" Or SendDT = "0002") Then               ' 書き込み不可の項目
            OneKmkSet = True
            ComStat = ComStat And Not 64
        ElseIf CType(DataRD(101), Double) = 2 AndAlso sKmk = Com_Kmk(33) AndAlso CType(DataRD(138), Double) = 0 AndAlso CType(OCK.Sdt.shtData, Double) <> 0 Then
            OneKmkSet = True
            ComStat = ComStat And Not 64
        ElseIf CType(DataRD(101), Double) = 2 AndAlso sKmk = Com_Kmk(102) AndAlso CType(DataRD(138), Double) = 1 AndAlso SendDT = "0002" Then
            OneKmkSet = True
            ComStat = ComStat And Not 64
        Else
            ' While STATUS2 bit 256 is set, items 103, 107, 118, 119 and 139 are held back, and
            ' item 33 may only be written with "0000".
            If (STATUS2 And 256) <> 0 AndAlso (sKmk = Com_Kmk(33) Or sKmk = Com_Kmk(103) Or sKmk = Com_Kmk(107) Or sKmk = Com_Kmk(118) Or sKmk = Com_Kmk(119) Or sKmk = Com_Kmk(139)) Then
                If sKmk = Com_Kmk(33) Then                       ' 書き込み不可の項目（停止の書き込みは可）
                    If SendDT <> "0000" Then
                        OneKmkSet = True
                        ComStat = ComStat And Not 64
                        Exit Function
                    End If
                Else
                    OneKmkSet = True
                    ComStat = ComStat And Not 64
                    Exit Function
                End If
            End If

            ' Items 115 to 117 are held back while DataRD(134) is below 4, which is why AllKmkSet
            ' raises no progress for them in that case.
            If CType(DataRD(134), Double) < 4 AndAlso (sKmk = Com_Kmk(115) Or sKmk = Com_Kmk(116) Or sKmk = Com_Kmk(117)) Then        ' 書き込み不可の項目
                OneKmkSet = True
                ComStat = ComStat And Not 64
            ElseIf CType(DataRD(134), Double) > 5 AndAlso CType(DataRD(114), Double) = 1 AndAlso sKmk = Com_Kmk(33) AndAlso SendDT = "0002" Then
                OneKmkSet = True
                ComStat = ComStat And Not 64
            Else
                ' For this write, item 72 gets a 2000 ms timeout and items 84, 85, 91, 92 and 93
                ' get 800 ms. The Finally block restores PortPr.TimeOut for items 72, 84 and 85.
                If sKmk = Com_Kmk(72) Then
                    BCSPort.TimeOut = 2000
                End If
                If sKmk = Com_Kmk(84) OrElse sKmk = Com_Kmk(85) OrElse sKmk = Com_Kmk(91) OrElse sKmk = Com_Kmk(92) OrElse sKmk = Com_Kmk(93) Then
                    BCSPort.TimeOut = 800
                End If
                OCK.Sdt.strKoumoku = sKmk
                Try
                    OCK.strRecv = Comchk.SendDT(OCK.Sdt.strAdr, _
                                    OCK.Sdt.strSub, _
                                    OCK.Sdt.strCommand.Write, _
                                    OCK.Sdt.strKoumoku, _
                                    SendDT, 2, _
                                    OCK.Sdt.strDatanum)
                Catch ex As Exception
                    CommErrorShow()
                Finally
                    If sKmk = Com_Kmk(72) Then
                        BCSPort.TimeOut = PortPr.TimeOut
                    End If
                    If sKmk = Com_Kmk(84) OrElse sKmk = Com_Kmk(85) Then
                        BCSPort.TimeOut = PortPr.TimeOut
                        If sKmk = Com_Kmk(91) OrElse sKmk = Com_Kmk(92) OrElse sKmk = Com_Kmk(93) Then
                            BCSPort.TimeOut = PortPr.TimeOut
                        End If
                    End If
                End Try
                OCK.GetOK = ComErrMk(OCK.strRecv)
                If OCK.GetOK = Ecst._NonRespon Then       '応答なし　通信異常
                    ' A missing reply to item 140 counts as written. Any other missing reply sets
                    ' writting_comerror, which AllKmkSet tests to end its pass.
                    If sKmk = Com_Kmk(140) Then
                        OneKmkSet = True
                        ComStat = ComStat And Not 64

                    Else
                        writting_comerror = True
                    End If
                End If
                If OCK.GetOK = Ecst._OK Then
                    writting_comerror = False
                    If RDChk Then
                        ' The read-back is skipped for items 138, 140 and 118. Otherwise the
                        ' confirmed value is stored in the DataRD slot indexed by OCK.Sdt.shtKmk
                        ' less one, and a failed read-back only sets ComStat bit 64.
                        If sKmk <> Com_Kmk(138) AndAlso sKmk <> Com_Kmk(140) AndAlso sKmk <> Com_Kmk(118) Then
                            Try
                                OCK.strRecv = Comchk.SendDT(OCK.Sdt.strAdr, _
                                        OCK.Sdt.strSub, _
                                        OCK.Sdt.strCommand.Read, _
                                        OCK.Sdt.strKoumoku, _
                                        "", 2, _
                                        OCK.Sdt.strDatanum)
                            Catch ex As Exception
                                CommErrorShow()
                            End Try
                            OCK.GetOK = ComErrMk(OCK.strRecv)
                            If OCK.GetOK = Ecst._OK Then
                                DataRD(OCK.Sdt.shtKmk - 1) = Val("&H" + BCSPort.GetNData())            'BCコードからACハレ゛に戻す
                            Else
                                ComStat = ComStat Or 64
                            End If
                        End If
                    End If

                    OneKmkSet = True
                    ComStat = ComStat And Not 64
                ElseIf OCK.GetOK >= 1 Then
                    ComStat = ComStat Or 64 Or 512
                    errorno = errorno + 1
                    errorcode(errorno) = CType(OCK.GetOK, String)
                    errorkmkstt(errorno) = sttKmk
                    If sttKmk = 33 Then
                        If OCK.PID = Ecst._ATStat Then
                            ' For item 33 the display name comes from a resource key built from
                            ' the item number: sttKmk 33 gives "btn033".
                            errorkmkname(errorno) = My.Resources.ResourceManager.GetString("btn" + Format(errorkmkstt(errorno), "000"))
                        Else
                            errorkmkname(errorno) = My.Resources.btn115
                        End If
                        errormemo(errorno) = geterrormemo(sttKmk, SendDT)
                    End If
                Else
                    OneKmkSet = False
                End If
            End If
        End If
    End Function
#End Region

#Region "All data_read_Block"
    ' 内   容：All data_read_Block
    Public Sub alldataread_block()
        ' Reads the instrument's table in blocks, resuming from the shared counter count_block.
        ' Blocks 0 to 4 are multi-word reads (command "$" under protocol 0, 03 under MODBUS), and
        ' blocks 5 to 13 read the single items listed in inc_reg. Each block's words go into
        ' DataRD_block from its start offset, with flags in DataKB_block, and copyblocktodataRD
        ' later maps these slots into DataRD. A missing reply resets count_block to 0; after a
        ' full pass count_block is left at 14.
        Dim byte_cnt As Short                                   ' 応答データ数
        Dim No_Start As Integer                                 ' 格納開始位置
        ' Item numbers read one per block in blocks 5 to 13, in this order: block 5 reads item 102
        ' into slot 155 and block 13 reads item 47 into slot 163.
        Dim inc_reg() As Short = {102, 88, 139, 119, 107, 103, 33, 108, 47}

        Try
            Do
                If count_block >= 15 Then
                    Exit Sub
                End If

                Select Case count_block
                    Case 0 To 4
                        Select Case BCSPort.SelectProtocol
                            Case 0                              'シンコー
                                OCK.Sdt.strCommand.Read = "$"
                            Case 2                              'MODBUS
                                OCK.Sdt.strCommand.Read = "03"
                            Case 3                              'MODBUS RTU
                                OCK.Sdt.strCommand.Read = "03"
                        End Select
                    Case 5 To 13
                        Select Case BCSPort.SelectProtocol
                            Case 0                              'シンコー
                                OCK.Sdt.strCommand.Read = " "
                            Case 2                              'MODBUS
                                OCK.Sdt.strCommand.Read = "03"
                            Case 3                              'MODBUS RTU
                                OCK.Sdt.strCommand.Read = "03"
                        End Select
                End Select
                Select Case count_block
                    Case 0
                        OCK.Sdt.strKoumoku = "0001"                                         ' 読込開始コマンド
                        byte_cnt = 43
                        ' The byte count is twice the word count, both in hex: 43 words give
                        ' "002B" and 86 bytes give "56".
                        OCK.Sdt.strDatanum = Right("0000" + Hex(43), 4)                    ' 読込Data数
                        OCK.Sdt.strBytenum = Right("00" + Hex(86), 2)                      ' 読込Byte数
                    Case 1
                        OCK.Sdt.strKoumoku = Right("0000" + Com_Kmk(34), 4)
                        byte_cnt = 60
                        OCK.Sdt.strDatanum = Right("0000" + Hex(60), 4)
                        OCK.Sdt.strBytenum = Right("00" + Hex(120), 2)
                    Case 2
                        OCK.Sdt.strKoumoku = Right("0000" + Com_Kmk(115), 4)
                        byte_cnt = 3
                        OCK.Sdt.strDatanum = Right("0000" + Hex(3), 4)
                        OCK.Sdt.strBytenum = Right("00" + Hex(6), 2)
                    Case 3
                        OCK.Sdt.strKoumoku = Right("0000" + Com_Kmk(120), 4)
                        byte_cnt = 20
                        OCK.Sdt.strDatanum = Right("0000" + Hex(20), 4)
                        OCK.Sdt.strBytenum = Right("00" + Hex(40), 2)
                    Case 4
                        OCK.Sdt.strKoumoku = Right("0000" + Com_Kmk(6), 4)
                        byte_cnt = 27
                        OCK.Sdt.strDatanum = Right("0000" + Hex(27), 4)
                        OCK.Sdt.strBytenum = Right("00" + Hex(54), 2)
                    Case 5 To 13
                        OCK.Sdt.strKoumoku = Right("0000" + Com_Kmk(inc_reg(count_block - 5)), 4)
                        byte_cnt = 1
                        OCK.Sdt.strDatanum = Right("0000" + Hex(1), 4)
                        OCK.Sdt.strBytenum = Right("00" + Hex(2), 2)
                End Select

                ' Block reads use a timeout of at least 800 ms. PortPr.TimeOut is restored only on
                ' the failure paths.
                If BCSPort.TimeOut < 800 Then
                    BCSPort.TimeOut = 800
                End If
                OCK.Sdt.strRecv = SendDT(OCK.Sdt.strAdr, _
                                    OCK.Sdt.strSub, _
                                    OCK.Sdt.strCommand.Read, _
                                    OCK.Sdt.strKoumoku, _
                                    "", OCK.Sdt.Retry, _
                                    OCK.Sdt.strDatanum, _
                                    OCK.Sdt.strBytenum)
                OCK.Sdt.GetOK = ComErrMk(OCK.Sdt.strRecv)                                 '応答の判別
                If OCK.Sdt.GetOK = Ecst._NonRespon Then
                    ' Protocol_Update1 puts back the one-word request fields and the read command
                    ' that the block setup above replaced.
                    Protocol_Update1()
                    BCSPort.TimeOut = PortPr.TimeOut
                    count_block = 0
                    loading_error = True
                    MsgBox(My.Resources.msgbox058 + vbCrLf + My.Resources.msgbox059, MsgBoxStyle.OkCancel, My.Resources.msg000)
                    Subdisp_Wait.Close()             'ProgressBar close
                    With MainDisp
                        .Enabled = True
                    End With
                    ' After the message, the main window is re-enabled, and the online and offline
                    ' buttons are set according to MonStat bit 8.
                    If (OckStat And 64) <> 0 Then
                        OckStat = OckStat And Not 64
                    End If
                    shokichi_flg = True
                    CommState = CState.DOINIT
                    If (MonStat And 8) <> 0 Then
                        onoffenable_flg = False
                        MainDisp.onlinebut.Enabled = False
                        MainDisp.offlinebut.Enabled = True
                        Exit Sub
                    End If
                    onoffenable_flg = False
                    MainDisp.onlinebut.Enabled = True
                    MainDisp.offlinebut.Enabled = False
                    Exit Sub
                End If

                ' The start offsets follow from the block sizes: block 0 fills slots 0 to 42,
                ' block 1 43 to 102, block 2 103 to 105, block 3 106 to 125, block 4 127 to 153,
                ' and blocks 5 to 13 slots 155 to 163.
                Select Case count_block
                    Case 0
                        No_Start = 0
                    Case 1
                        No_Start = 43
                    Case 2
                        No_Start = 103
                    Case 3
                        No_Start = 106
                    Case 4
                        No_Start = 127
                    Case 5 To 13
                        No_Start = 155 + count_block - 5
                End Select

                If OCK.Sdt.GetOK = Ecst._OK Then
                    For i As Integer = 0 To byte_cnt - 1
                        ' GetNData is called with the 1-based word number i + 1, and that word is
                        ' stored at slot No_Start + i.
                        DataRD_block(No_Start + i) = Val("&H" + BCSPort.GetNData(, i + 1))            'BCコードからACハレ゛に戻す
                        DataKB_block(No_Start + i) = False
                    Next
                    MainDisp.ToolStripStateCom.Text = "OK"
                    MainDisp.ToolStripStateCom.BackColor = comOKColor
                Else
                    For i As Integer = 0 To byte_cnt - 1
                        DataKB_block(No_Start + i) = True
                    Next
                    ' Block 2 starts at the code of item 115 and holds three words. Its failure
                    ' shows NG only when DataRD(134) is set and above 3, the same threshold
                    ' OneKmkSet uses for items 115 to 117.
                    If count_block = 2 Then
                        If DataRD(134) <> "" AndAlso CType(DataRD(134), Double) > 3 Then
                            MainDisp.ToolStripStateCom.Text = "NG"
                            MainDisp.ToolStripStateCom.BackColor = Color.Red
                        End If
                    Else
                        MainDisp.ToolStripStateCom.Text = "NG"
                        MainDisp.ToolStripStateCom.BackColor = Color.Red
                    End If
                End If
                count_block += 1
                RaiseEvent AllRdPrg(count_block)
            Loop Until count_block = 14
        Catch ex As Exception
            ' Any exception raises progress 14, the final block count, shows the exception text,
            ' and resets the counter, flags, request fields and timeout, so the next attempt
            ' starts from block 0 with CommState DOCHECK.
            RaiseEvent AllRdPrg(14)          ' log :failed  14
            MsgBox(ex.Message)
            ComStat = ComStat And Not 1
            MonStat = MonStat And Not 32
            RunStat = RunStat And Not 256
            Count = 0
            count_block = 0
            Protocol_Update1()
            BCSPort.TimeOut = PortPr.TimeOut
            CommState = CState.DOCHECK
            shinkocheck = 0
        End Try
    End Sub

#End Region

#Region "copy_blockto_dataRD"
    ''' <summary>
    ''' Maps the block buffer into DataRD and DataKB using each item's code parsed from hex. Codes 1
    ''' to 7, 11 to 21, 28 to 33 and 36 to 43 sit at code minus 1. Codes 60 to 96 and 109 to 119 sit
    ''' at code minus 60 plus 43. Codes 141 to 143, 256 to 275, 4096 to 4122 and 224 to 232 start at
    ''' slots 103, 106, 127 and 155; for example, item code "0100" is 256 and lands in slot 106.
    ''' Items whose code fits no range keep their old DataRD value.
    ''' </summary>
    Public Sub copyblocktodataRD()
        Dim comk As Integer
        For i As Integer = 0 To AdrNo_all - 1
            comk = Convert.ToInt32(Com_Kmk(i + 1), 16)
            Select Case comk
                Case 1 To 7
                    DataRD(i) = DataRD_block(Convert.ToInt32(Com_Kmk(i + 1), 16) - 1)
                    DataKB(i) = DataKB_block(Convert.ToInt32(Com_Kmk(i + 1), 16) - 1)
                Case 11 To 21
                    DataRD(i) = DataRD_block(Convert.ToInt32(Com_Kmk(i + 1), 16) - 1)
                    DataKB(i) = DataKB_block(Convert.ToInt32(Com_Kmk(i + 1), 16) - 1)
                Case 28 To 33
                    DataRD(i) = DataRD_block(Convert.ToInt32(Com_Kmk(i + 1), 16) - 1)
                    DataKB(i) = DataKB_block(Convert.ToInt32(Com_Kmk(i + 1), 16) - 1)
                Case 36 To 43
                    DataRD(i) = DataRD_block(Convert.ToInt32(Com_Kmk(i + 1), 16) - 1)
                    DataKB(i) = DataKB_block(Convert.ToInt32(Com_Kmk(i + 1), 16) - 1)
                Case 60 To 96
                    DataRD(i) = DataRD_block(Convert.ToInt32(Com_Kmk(i + 1), 16) - 60 + 43)
                    DataKB(i) = DataKB_block(Convert.ToInt32(Com_Kmk(i + 1), 16) - 60 + 43)
                Case 109 To 119
                    DataRD(i) = DataRD_block(Convert.ToInt32(Com_Kmk(i + 1), 16) - 60 + 43)
                    DataKB(i) = DataKB_block(Convert.ToInt32(Com_Kmk(i + 1), 16) - 60 + 43)
                Case 141 To 143
                    DataRD(i) = DataRD_block(Convert.ToInt32(Com_Kmk(i + 1), 16) - 141 + 103)
                    DataKB(i) = DataKB_block(Convert.ToInt32(Com_Kmk(i + 1), 16) - 141 + 103)
                Case 256 To 275
                    DataRD(i) = DataRD_block(Convert.ToInt32(Com_Kmk(i + 1), 16) - 256 + 106)
                    DataKB(i) = DataKB_block(Convert.ToInt32(Com_Kmk(i + 1), 16) - 256 + 106)
                Case 4096 To 4122
                    DataRD(i) = DataRD_block(Convert.ToInt32(Com_Kmk(i + 1), 16) - 4096 + 127)
                    DataKB(i) = DataKB_block(Convert.ToInt32(Com_Kmk(i + 1), 16) - 4096 + 127)
                Case 224 To 232
                    DataRD(i) = DataRD_block(Convert.ToInt32(Com_Kmk(i + 1), 16) - 224 + 155)
                    DataKB(i) = DataKB_block(Convert.ToInt32(Com_Kmk(i + 1), 16) - 224 + 155)
            End Select

            Select Case i
                Case 130
                    STATUS = DataRD(i)
                Case 131
                    STATUS2 = DataRD(i)
                Case 132
                    Err_STATUS = DataRD(i)
                Case 135
                    OPUSENew = DataRD(i)
                Case 136
                    SETTYPENew = DataRD(i)
            End Select
        Next
    End Sub
#End Region

#Region "一つの項目をReadする（その１）"
    '           内   容：一つの項目をReadする（その１）

    Friend Sub OneKmkRD(ByVal ikmk1 As Short)
        ' Reads one item by its number. A good reply is stored and copied to any tied items; a
        ' failed reply marks the item invalid and sets ComStat bit 64; an exception returns
        ' without touching the cache.
        OCK.Sdt.strKoumoku = Com_Kmk(ikmk1)
        Try
            OCK.strRecv = Comchk.SendDT(OCK.Sdt.strAdr, _
                        OCK.Sdt.strSub, _
                        OCK.Sdt.strCommand.Read, _
                        OCK.Sdt.strKoumoku, _
                        "", 2, _
                        OCK.Sdt.strDatanum)
        Catch ex As Exception
            CommErrorShow()
            Exit Sub
        End Try
        OCK.GetOK = ComErrMk(OCK.strRecv)
        If OCK.GetOK = Ecst._OK Then
            DataRD(ikmk1 - 1) = Val("&H" + BCSPort.GetNData())            'BCコードからACハレ゛に戻す
            DataKB(ikmk1 - 1) = False
            Select Case ikmk1
                Case 131
                    STATUS = DataRD(ikmk1 - 1)
                Case 132
                    STATUS2 = DataRD(ikmk1 - 1)
                Case 133
                    Err_STATUS = DataRD(ikmk1 - 1)
                Case 136
                    OPUSENew = DataRD(ikmk1 - 1)
                Case 137
                    SETTYPENew = DataRD(ikmk1 - 1)
                ' Reading item 1 copies its value into DataRD(1) and DataRD(5), the slots of items
                ' 2 and 6, matching the 1-2-6 set that UseKmkChk keeps together. Items 3 and 9, 4
                ' and 12, and 5 and 15 mirror each other the same way.
                Case 1
                    DataRD(1) = DataRD(0)
                    DataRD(5) = DataRD(0)
                Case 2
                    DataRD(0) = DataRD(1)
                    DataRD(5) = DataRD(1)
                Case 3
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
            End Select
        Else
            DataKB(ikmk1 - 1) = True
            ComStat = ComStat Or 64               ' OCK結果　NG
        End If
    End Sub
#End Region

#Region "一つの項目をReadする（その2）"
    '           内   容：一つの項目をReadする（その2）
    Friend Sub OneKmkRD_changedkmk(ByVal ikmk22 As Short)
        ' Always reads item code "010C", whatever ikmk22 is, and stores the reply in DataRD(ikmk22
        ' - 1). kihenkoukmk_readflg is set before the exchange and cleared once the reply has been
        ' stored or marked invalid.
        kihenkoukmk_readflg = True
        Try
            OCK.strRecv = Comchk.SendDT(OCK.Sdt.strAdr, _
                        OCK.Sdt.strSub, _
                        OCK.Sdt.strCommand.Read, _
                        "010C", _
                        "", 2, _
                        OCK.Sdt.strDatanum)
        Catch ex As Exception
            CommErrorShow()
            Exit Sub
        End Try
        OCK.GetOK = ComErrMk(OCK.strRecv)
        If OCK.GetOK = Ecst._OK Then
            DataRD(ikmk22 - 1) = Val("&H" + BCSPort.GetNData())            'BCコードからACハレ゛に戻す
            DataKB(ikmk22 - 1) = False
        Else
            DataKB(ikmk22 - 1) = True
            ComStat = ComStat Or 64               ' OCK結果　NG
        End If
        kihenkoukmk_readflg = False
    End Sub
#End Region

#Region "ProgressBarのPaint処理"
    '           内   容：ProgressBarのPaint処理
    Friend Sub AllRDPrg_Show(ByVal cProgress As Short) Handles Me.AllRdPrg
        ' ProgressBar throws when Value falls outside Minimum to Maximum, so the bar's Maximum
        ' must cover the largest value raised, such as 135 from AllKmkSet. The handler runs on the
        ' raising code's thread, so Refresh is needed to paint the bar before that code continues.
        Subdisp_Wait.WaitBar.Value = cProgress
        ' ProgressBar.Valueに値を設定し、再描画する
        Subdisp_Wait.WaitBar.Refresh()
    End Sub
#End Region

#Region "オーダーコードの照合処理"
    '           内   容：オーダーコードの照合

    Friend Function OckByzyChk() As Boolean
        ' MonStat bit 16 is held during the read, so ComRD, which skips a tick while bit 16 or 32
        ' is set, sends nothing in between. Item 131 refreshes STATUS, while STATUS2 keeps its
        ' last value. The function returns True, after a message and a beep, when STATUS bit 512
        ' is set, or when STATUS2 has bit 64 set and bit 1024 clear.
        MonStat = MonStat Or 16
        OCK.Sdt.strKoumoku = Com_Kmk(131)
        OCK.strRecv = SendDT(OCK.Sdt.strAdr, _
                                OCK.Sdt.strSub, _
                                OCK.Sdt.strCommand.Read, _
                                OCK.Sdt.strKoumoku, _
                                "", 1, _
                                OCK.Sdt.strDatanum)
        OCK.GetOK = ComErrMk(OCK.strRecv)
        If OCK.GetOK = Ecst._OK Then
            DataRD(130) = Val("&H" + BCSPort.GetNData())            'BCコードからACハレ゛に戻す
            STATUS = DataRD(130)
        End If
        MonStat = MonStat And Not 16

        If (STATUS And 512) <> 0 Then
            MsgBox(My.Resources.msgbox007, MsgBoxStyle.OkOnly, My.Resources.msg000)
            Beep()
            Return True
        End If

        If ((STATUS2 And 64) <> 0 AndAlso (STATUS2 And 1024) = 0) Then
            MsgBox(My.Resources.msgbox008, MsgBoxStyle.OkOnly, My.Resources.msg000)
            Beep()
            Return True
        End If
        Return False
    End Function
#End Region

#Region "通信情報の表示"
    '           内   容：通信情報の表示
    Public Sub ComInfo()
        ' Fills communication labels 6 to 11 and the matching status-strip fields according to
        ' CommState. DOPRS shows the saved PortPr port, speed, stop bits and address; DOCHECK
        ' shows the live BCSPort values with the address from OCK.Sdt.strAdr; DOPORT blanks them
        ' all. The protocol text comes from Choose(protocol + 1, ...), so protocol 2 picks the
        ' third entry, "Modbus ASCII", and protocol 1 shows an empty string.
        Dim CheckLpCnt As Integer
        Select Case CommState
            Case CState.DOPRS
                With MainDisp
                    .Label_Comm(6).Text = PortPr.Port                 'クライアント外部設定ポート名
                    .Label_Comm(7).Text = PortPr.Speed                   'クライアント外部設定転送速度
                    .Label_Comm(9).Text = PortPr.Stopbit               'クライアント外部設定停止ビット
                    .Label_Comm(10).Text = PortPr.SendAdr               'クライアント外部設定アドレス
                    ' Data bits and parity share one label, such as "7 EVEN", and any parity other
                    ' than Even or Odd is shown as NONE. In both filled states these two values
                    ' come from BCSPort.
                    If BCSPort.DataBit = "7" Then
                        .Label_Comm(8).Text = IIf(BCSPort.Parity = System.IO.Ports.Parity.Even, "7 EVEN", IIf(BCSPort.Parity = System.IO.Ports.Parity.Odd, "7 ODD", "7 NONE")) 'クライアント外部設定パリティーチェック
                    Else
                        .Label_Comm(8).Text = IIf(BCSPort.Parity = System.IO.Ports.Parity.Even, "8 EVEN", IIf(BCSPort.Parity = System.IO.Ports.Parity.Odd, "8 ODD", "8 NONE")) 'クライアント外部設定パリティーチェック
                    End If
                    .Label_Comm(11).Text = Choose(PortPr.Protocol + 1, "Shinko", "", "Modbus ASCII", "Modbus RTU")               'クライアント外部設定プロトコール
                    'ステータスバーにプロトコル設定を表示する
                    .ToolStripStatuscom.Text = PortPr.Port                 'クライアント外部設定ポート名
                    .ToolStripStatusspeed.Text = PortPr.Speed                   'クライアント外部設定転送速度
                    .ToolStripStatusstopbit.Text = PortPr.Stopbit               'クライアント外部設定停止ビット
                    .ToolStripStatuskikino.Text = PortPr.SendAdr               'クライアント外部設定アドレス
                    If BCSPort.DataBit = "7" Then
                        .ToolStripStatusbit_parity.Text = IIf(BCSPort.Parity = System.IO.Ports.Parity.Even, "7 EVEN", IIf(BCSPort.Parity = System.IO.Ports.Parity.Odd, "7 ODD", "7 NONE")) 'クライアント外部設定パリティーチェック
                    Else
                        .ToolStripStatusbit_parity.Text = IIf(BCSPort.Parity = System.IO.Ports.Parity.Even, "8 EVEN", IIf(BCSPort.Parity = System.IO.Ports.Parity.Odd, "8 ODD", "8 NONE")) 'クライアント外部設定パリティーチェック
                    End If
                    .ToolStripStatusprotocol.Text = Choose(PortPr.Protocol + 1, "Shinko", "", "Modbus ASCII", "Modbus RTU")               'クライアント外部設定プロトコール
                End With
            Case CState.DOPORT
                For CheckLpCnt = 6 To 11
                    MainDisp.Label_Comm(CheckLpCnt).Text = ""
                Next
                MainDisp.ToolStripStatuscom.Text = ""                 'クライアント外部設定ポート名
                MainDisp.ToolStripStatusspeed.Text = ""                   'クライアント外部設定転送速度
                MainDisp.ToolStripStatusstopbit.Text = ""               'クライアント外部設定停止ビット
                MainDisp.ToolStripStatuskikino.Text = ""               'クライアント外部設定アドレス
                MainDisp.ToolStripStatusbit_parity.Text = ""
                MainDisp.ToolStripStatusprotocol.Text = ""
            Case CState.DOCHECK
                With MainDisp
                    .Label_Comm(6).Text = BCSPort.Port    'クライアント外部設定ポート名
                    .Label_Comm(7).Text = BCSPort.BaudRate 'クライアント外部設定転送速度
                    .Label_Comm(9).Text = BCSPort.StopBit 'クライアント外部設定停止ビット
                    .Label_Comm(10).Text = Val(OCK.Sdt.strAdr) 'クライアント外部設定アドレス
                    If BCSPort.DataBit = "7" Then
                        .Label_Comm(8).Text = IIf(BCSPort.Parity = System.IO.Ports.Parity.Even, "7 EVEN", IIf(BCSPort.Parity = System.IO.Ports.Parity.Odd, "7 ODD", "7 NONE")) 'クライアント外部設定パリティーチェック
                    Else
                        .Label_Comm(8).Text = IIf(BCSPort.Parity = System.IO.Ports.Parity.Even, "8 EVEN", IIf(BCSPort.Parity = System.IO.Ports.Parity.Odd, "8 ODD", "8 NONE")) 'クライアント外部設定パリティーチェック
                    End If

                    .Label_Comm(11).Text = Choose(BCSPort.SelectProtocol + 1, "Shinko", "", "Modbus ASCII", "Modbus RTU")                    'クライアント外部設定プロトコール
                    'ステータスバーにプロトコル設定を表示する
                    .ToolStripStatuscom.Text = BCSPort.Port    'クライアント外部設定ポート名
                    .ToolStripStatusspeed.Text = BCSPort.BaudRate 'クライアント外部設定転送速度
                    .ToolStripStatusstopbit.Text = BCSPort.StopBit 'クライアント外部設定停止ビット
                    .ToolStripStatuskikino.Text = Val(OCK.Sdt.strAdr) 'クライアント外部設定アドレス
                    If BCSPort.DataBit = "7" Then
                        .ToolStripStatusbit_parity.Text = IIf(BCSPort.Parity = System.IO.Ports.Parity.Even, "7 EVEN", IIf(BCSPort.Parity = System.IO.Ports.Parity.Odd, "7 ODD", "7 NONE")) 'クライアント外部設定パリティーチェック
                    Else
                        .ToolStripStatusbit_parity.Text = IIf(BCSPort.Parity = System.IO.Ports.Parity.Even, "8 EVEN", IIf(BCSPort.Parity = System.IO.Ports.Parity.Odd, "8 ODD", "8 NONE")) 'クライアント外部設定パリティーチェック
                    End If

                    .ToolStripStatusprotocol.Text = Choose(BCSPort.SelectProtocol + 1, "Shinko", "", "Modbus ASCII", "Modbus RTU")                    'クライアント外部設定プロトコール
                End With
        End Select
    End Sub
#End Region

#Region "通信情報の保存処理"
    '           内   容：通信情報の保存処理
    '           備   考：プロトコール、機器No、通信ポート、転送速度、Databit、パリティー、停止ビット、TimeOut、送信ウエイト、リトライーをレジストリに保存
    '
    Public Sub savecomset1()
        '
        'プロパティのインスタンス（内部変数）をレジストリに格納
        '
        SaveSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Protocol", PortPr.Protocol)
        ' The PortPr values are stored under the same application, section and key names that
        ' getcomproperty reads, through the Visual Basic registry settings functions. On the way
        ' back, getcomproperty accepts only its listed values.
        SaveSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Instrument number", PortPr.SendAdr)
        SaveSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Port", PortPr.Port)
        SaveSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Speed", PortPr.Speed)
        SaveSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Databit", PortPr.Databit)
        SaveSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Parity", PortPr.Parity)
        SaveSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Stopbit", PortPr.Stopbit)
        SaveSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Timeout", PortPr.TimeOut)
        SaveSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Send", PortPr.Sendwait)
        SaveSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Retry", PortPr.Retry)
    End Sub
#End Region

#Region "Checking the port"
    '           内   容：COM_PORT状態チェック
    '           略   文：戻り値 True、False
    '           備   考：
    Friend Function ComHandleChk() As Boolean
        ' Checks that the saved port name PortPr.Port is among the system's serial ports. ComStat
        ' bit 8192 is set when any port exists and cleared when none does. When ports exist but
        ' the saved one is missing, a message appears unless offline_flg or onlining_error is set,
        ' and the result is False.
        Dim strGetPortName As String
        Dim myPorts() As String

        ComHandleChk = False
        strGetPortName = PortPr.Port        '＝＝＝保存のCOM　nr

        myPorts = GetPortNames()

        If myPorts.Length > 0 Then           'COMあり
            ComStat = ComStat Or 8192
            For Each port As String In myPorts            'すべての要素
                If port = strGetPortName Then       '＝＝＝保存のCOM　nr
                    Return True
                End If
            Next
            'COMデバイス作成などで一瞬でもCOMが減少した時
            If Not offline_flg Then
                If Not onlining_error Then

                    MsgBox(My.Resources.msgbox001 + vbCrLf + My.Resources.msgbox002, MsgBoxStyle.OkOnly + vbCritical, My.Resources.msg000)
                End If
            End If
        Else
            ComStat = ComStat And Not 8192          'COMなし
        End If
        Return False
    End Function

#End Region

#Region "C5通信(TELRELOR-BCx01M用）"
    '           内   容：C5通信(TELRELOR-BCx01M用）
    '           略   文：通信設定を順に切り替えて通信チェック
    '           備   考：
    Public Function ComChk_C5() As Boolean
        ' Searches for a responding instrument by trying every combination in turn: protocols 0, 2
        ' and 3, every listed port, speeds 9600, 19200 and 38400, six data-bit and parity pairs,
        ' one or two stop bits, and each address in the protocol's range, sending a one-retry read
        ' of code "0000" with a 200 ms timeout. The first accepted reply stores the address in
        ' PortPr.SendAdr, restores the saved timeout and send wait, closes the port and returns
        ' True, leaving the found settings in BCSPort. MODBUS ASCII makes 3 x 6 x 2 x 95 = 3420
        ' probes per port; RTU makes half that.
        Const ToMass = 200          'テストタイムアウト
        Const SendWaitTest = 0      '送信のWait
        Const NumMin As Short = 0   '最小アドレス
        Const NumMax As Short = 94  '最大アドレス
        Const PortName = "COM1"     'COMポート1に設定

        Dim myPorts() As String
        Dim ProName As String = ""           '通信プロトコル名
        Dim iK As Short             'COMポート
        Dim iSp As Short            '通信速度
        Dim iPr As Short            'データ長とパリティー
        Dim [iS] As Short             'ストップビット
        Dim iP3 As Short            'プロトコール
        Dim iC5 As Short            'アドレス
        Dim Pstring As String        'パリティー表示用
        Dim AdrS, iAmn As Short     ' アドレス最小、最大
        Dim strAdr As String        'Hex Addless
        BCSPort.TimeOut = ToMass
        BCSPort.Sendwait = SendWaitTest
        BCSPort.ComMsgCheck = True

        ComChk_C5 = False
        System.Windows.Forms.Application.UseWaitCursor = True ' マウスポインタ　待機中

        BCSPort.Port = PortName    'Com port = Com1
        ' Protocol 1 is skipped. Protocol 0 tries addresses 0 to 94, and MODBUS tries 1 to 95.
        For iP3 = 0 To 3
            If iP3 <> 1 Then
                Select Case iP3
                    Case 0
                        ProName = "Shinko"
                        BCSPort.SelectProtocol = iP3            'プロトコールを設定
                        AdrS = NumMin   '0
                        iAmn = NumMax   '94
                        OCK.Sdt.strSub = " "
                        OCK.Sdt.strCommand.Read = " "
                        OCK.Sdt.strDatanum = (OCK.Sdt.strBytenum = "")
                    Case 2
                        ProName = "Modbus ASCII"
                        BCSPort.SelectProtocol = 2        'プロトコールModbus ASCIIに設定
                        AdrS = 1
                        iAmn = 95
                        OCK.Sdt.strSub = "00"
                        OCK.Sdt.strCommand.Read = "03"
                        OCK.Sdt.strDatanum = "0001"
                        OCK.Sdt.strBytenum = "02"
                    Case 3
                        ProName = "Modbus RTU"
                        BCSPort.SelectProtocol = 3        'プロトコールModbus RTUに設定
                        AdrS = 1
                        iAmn = 95
                        OCK.Sdt.strSub = "00"
                        OCK.Sdt.strCommand.Read = "03"
                        OCK.Sdt.strDatanum = "0001"
                        OCK.Sdt.strBytenum = "02"
                End Select

                myPorts = GetPortNames()
                If myPorts.Length > 0 Then     'COMあり
                    ComStat = ComStat Or 8192
                Else
                    ComStat = ComStat And Not 8192
                    Exit Function       'COMなし　すぐ終了
                End If
                ' The While loop lets error 8018 or 8021 restart the scan from the first port for
                ' the current protocol through Continue While. Exit While leaves the loop once
                ' every port has been tried.
                While True

                    For iK = 0 To myPorts.Length - 1              'COMポート
                        ' ComportChk1 only checks that the current port name still exists, and the
                        ' port is closed before switching to the next name.
                        If Comchk.ComportChk1() Then
                            BCSPort.PortClose()
                        End If
                        BCSPort.Port = myPorts(iK)
                        If BCSPort.PortOpen Then
                            For iSp = 0 To 2   '    通信速度を設定９６００，１９２００，３８４００
                                Select Case iSp
                                    Case 0
                                        BCSPort.BaudRate = "9600"
                                    Case 1
                                        BCSPort.BaudRate = "19200"
                                    Case 2
                                        BCSPort.BaudRate = "38400"
                                End Select
                                For iPr = 0 To 5 ' データ長とﾊﾟﾘティーの設定
                                    ' MODBUS RTU is tried only with 8 data bits, so the three
                                    ' 7-bit pairs are skipped.
                                    If iP3 = 3 AndAlso (iPr = 0 OrElse iPr = 1 OrElse iPr = 2) Then
                                        Continue For
                                    End If
                                    Select Case iPr
                                        Case 0
                                            BCSPort.DataBit = "7"
                                            BCSPort.Parity = Parity.Even
                                        Case 1
                                            BCSPort.DataBit = "7"
                                            BCSPort.Parity = Parity.Odd
                                        Case 2
                                            BCSPort.DataBit = "7"
                                            BCSPort.Parity = Parity.None
                                        Case 3
                                            BCSPort.DataBit = "8"
                                            BCSPort.Parity = Parity.Even
                                        Case 4
                                            BCSPort.DataBit = "8"
                                            BCSPort.Parity = Parity.Odd
                                        Case 5
                                            BCSPort.DataBit = "8"
                                            BCSPort.Parity = Parity.None
                                    End Select

                                    For [iS] = 0 To 1
                                        Select Case [iS]     ' ストップビットの設定
                                            Case 0
                                                BCSPort.StopBit = "1"
                                            Case 1
                                                BCSPort.StopBit = "2"
                                        End Select
                                        BCSPort.PortOpen()
                                        If BCSPort.PortOpen Then
                                            For iC5 = AdrS To iAmn            ' Addless loop 
                                                System.Windows.Forms.Application.DoEvents()
                                                If (MonStat And 64) <> 0 Then
                                                    ComChk_C5 = False
                                                    If Comchk.ComportChk1() Then
                                                        BCSPort.PortClose()     ' ポートのクローズ
                                                        ComStat = ComStat And Not 1
                                                    End If
                                                    Exit Function
                                                End If
                                                strAdr = NumMin
                                                Select Case iP3
                                                    Case 0
                                                        ' The address is encoded as in Protocol_Update1: a
                                                        ' character offset from a space for protocol 0, two
                                                        ' hex digits for MODBUS.
                                                        strAdr = Chr(32 + iC5)
                                                    Case 2, 3
                                                        strAdr = Right("00" + Hex(iC5), 2)
                                                End Select

                                                Pstring = IIf(BCSPort.Parity = Parity.Even, "EVEN", IIf(BCSPort.Parity = Parity.Odd, "ODD", "NONE"))
                                                ' The wait display shows the address as two decimal
                                                ' digits, so address 7 appears as "07".
                                                RaiseEvent cStatus(ProName, BCSPort.Port, BCSPort.BaudRate, BCSPort.DataBit, Pstring, BCSPort.StopBit, Format(iC5, "00"))

                                                Try
                                                    OCK.Sdt.strRecv = Comchk.SendDT(strAdr, _
                                                                    OCK.Sdt.strSub, _
                                                                    OCK.Sdt.strCommand.Read, _
                                                                    "0000", _
                                                                    "", 1, _
                                                                    OCK.Sdt.strDatanum)
                                                Catch ex As Exception
                                                    ' On error 8018 or 8021 the scan restarts at the
                                                    ' first port, unless this was the last port, in
                                                    ' which case it returns False with ComStat bit 2
                                                    ' cleared. Any other exception ends the scan with
                                                    ' bit 1 cleared.
                                                    If Err.Number = 8018 OrElse Err.Number = 8021 Then
                                                        Beep()              'USB外れ
                                                        Beep()
                                                        If iK = myPorts.Length - 1 Then
                                                            ComChk_C5 = False
                                                            ComStat = ComStat And Not 2
                                                            Exit Function
                                                        End If
                                                        Continue While
                                                    End If
                                                    ComStat = ComStat And Not 1
                                                    Exit Function
                                                End Try
                                                OCK.GetOK = ComErrMk(OCK.Sdt.strRecv)
                                                If OCK.GetOK = Ecst._OK Then
                                                    ComChk_C5 = True
                                                End If
                                                If ComChk_C5 Then
                                                    PortPr.SendAdr = iC5
                                                    BCSPort.TimeOut = PortPr.TimeOut
                                                    BCSPort.Sendwait = PortPr.Sendwait
                                                    BCSPort.PortClose()     ' ポートのクローズ
                                                    ComStat = ComStat And Not 1
                                                    Exit Function
                                                End If
                                            Next    'アドレスの終わり
                                        Else
                                            System.Windows.Forms.Application.DoEvents()
                                            If (MonStat And 64) <> 0 Then
                                                ComChk_C5 = False
                                                BCSPort.PortClose()
                                                ComStat = ComStat And Not 1
                                                Exit Function
                                            End If
                                        End If

                                    Next ' ストップビットの設定
                                Next    'データ長さとパリティーの設定
                            Next   'スピード
                        End If    'COM　発見チェック
                    Next     ' COMポート
                    Exit While
                End While
            End If
        Next     'iP3 プロトコール
        BCSPort.PortClose()         ' ポートのクローズ
        ComStat = ComStat And Not 1
    End Function
#End Region

#Region "逆変換器、５以外  通信チェック (SW-CCUSB-MP3_CPU5，6用)"
    Public Function ComChk_NonC5() As Boolean   ' 逆変換器、５以外  通信チェック
        ' Looks for an instrument using the fixed link setup (protocol 0, address 0, 9600 baud, 7
        ' data bits, even parity, one stop bit) on each serial port in turn, sending one read of
        ' code "0000" with three retries. The same values are written into PortPr, where parity
        ' code 2 means Even under LoadComSet's mapping. The first accepted reply returns True with
        ' the port closed. Error 8018 or 8021 shows a cable message and stops, and error 8005
        ' raised in the outer block is cleared.
        Dim myPorts() As String

        ' インスタンス（内部変数）をUSB通信設定に設定
        BCSPort.SelectProtocol = 0              'プロトコールをシンコーに設定
        BCSPort.BaudRate = "9600"
        BCSPort.Parity = Parity.Even
        BCSPort.DataBit = "7"
        BCSPort.StopBit = "1"
        BCSPort.TimeOut = 800                   'タイムオーバー＝800ms
        BCSPort.Sendwait = 0                    '送信ウエイトタイム＝0ms
        BCSPort.ComMsgCheck = True


        If Comchk.ComportChk1() Then       ' 既にポートオープンを回避
            BCSPort.PortClose()     ' ポートのクローズ
        End If

        PortPr.SendAdr = 0                      'アドレス＝0
        PortPr.Protocol = 0                     'プロトコール＝0
        PortPr.Speed = "9600"
        PortPr.Parity = 2
        PortPr.Stopbit = "1"                    'ストップビット＝1
        PortPr.Databit = "7"                    'データービット＝7
        '
        ComChk_NonC5 = False

        Try
            myPorts = GetPortNames()
            If myPorts.Length > 0 Then           'COMあり
                ComStat = ComStat Or 8192
            Else
                ComStat = ComStat And Not 8192          'COMなし
                Exit Function                            'COMなし　すぐに終了
            End If

            For Each iK As String In myPorts
                System.Windows.Forms.Application.DoEvents()
                If Comchk.ComportChk1() Then                                                           ' 既にポートオープンを回避
                    BCSPort.PortClose()
                End If
                BCSPort.Port = iK
                If BCSPort.PortOpen Then
                    Try
                        ' The address is built from PortPr.SendAdr, which was just set to 0, so it
                        ' is a single space.
                        OCK.Sdt.strRecv = SendDT(Chr(32 + PortPr.SendAdr), " ", " ", "0000", "", 3, OCK.Sdt.strDatanum)      '通信チェックのための項目（ダミー）
                    Catch ex As Exception
                        MsgBox(ex)
                        If Err.Number = 8018 OrElse Err.Number = 8021 Then
                            Beep()              'USB外れ
                            Beep()
                            MsgBox(My.Resources.msgbox026, vbCritical + vbOKCancel, My.Resources.msg000)          ' 通信ケーブルの外れ
                            ComStat = ComStat And Not 8192
                            If Comchk.ComportChk1() Then
                                BCSPort.PortClose()     '通信チェック中止        ' ポートのクローズ
                            End If
                            Exit Function              'USB外れ, 終了
                        End If
                        ComStat = ComStat And Not 1
                        Exit Function
                    End Try

                    OCK.GetOK = ComErrMk(OCK.Sdt.strRecv)                                         '返答をフォーマットしたOKか、それともNGかを判断
                    If OCK.GetOK = Ecst._OK Then
                        ComChk_NonC5 = True
                        If Comchk.ComportChk1() Then                                           '　既にポートオープンを回避
                            BCSPort.PortClose()                                         ' ポートのクローズ
                            ComStat = ComStat And Not 1
                        End If
                        Exit Function
                    End If
                Else
                    ComStat = ComStat And Not 1
                End If
            Next     ' 目的のアドレス発見しない
        Catch ex As Exception

            If Err.Number = 8005 Then
                Err.Clear()
            End If

        End Try
        If Comchk.ComportChk1() Then                                           '　既にポートオープンを回避
            BCSPort.PortClose()                                         ' ポートのクローズ
            ComStat = ComStat And Not 1
        End If
    End Function

#End Region

#Region "指定通信設定での通信チェック"
    ' 内   容：通信チェック（通信相手保護器）
    ' 略   文：ComChk_manualset
    ' 戻り値   ：True、False
    Public Function ComChk_manualset() As Boolean
        ' Probes the instrument once using the saved protocol and address with the port settings
        ' already in BCSPort, building the request fields the same way Protocol_Update1 does. It
        ' returns True on an accepted reply, closing the port first.
        ComChk_manualset = False
        Dim strAdr As String        '   通信回線の送り側アドレス
        Select Case PortPr.Protocol

            Case 0                              'シンコー
                strAdr = Chr(32 + PortPr.SendAdr)
                OCK.Sdt.strSub = " "
                OCK.Sdt.strCommand.Read = " "
                OCK.Sdt.strDatanum = (OCK.Sdt.strBytenum = "")
            Case 2                              'MODBUS
                strAdr = Right("00" + Hex(PortPr.SendAdr), 2)
                OCK.Sdt.strSub = "00"
                OCK.Sdt.strCommand.Read = "03"
                OCK.Sdt.strDatanum = "0001"
                OCK.Sdt.strBytenum = "02"
            Case 3                              'MODBUS RTU
                strAdr = Right("00" + Hex(PortPr.SendAdr), 2)
                OCK.Sdt.strSub = "00"
                OCK.Sdt.strCommand.Read = "03"
                OCK.Sdt.strDatanum = "0001"
                OCK.Sdt.strBytenum = "02"
            Case Else
                strAdr = Chr(32 + PortPr.SendAdr)
                OCK.Sdt.strSub = " "
                OCK.Sdt.strCommand.Read = " "
                OCK.Sdt.strDatanum = (OCK.Sdt.strBytenum = "")
        End Select

        Try
            System.Windows.Forms.Application.DoEvents()
            If Comchk.ComportChk1() Then                                                           ' 既にポートオープンを回避
                BCSPort.PortClose()
            End If
            If BCSPort.PortOpen Then

                Try
                    ' Three retries are allowed here, against one per probe in the ComChk_C5 scan.
                    OCK.Sdt.strRecv = Comchk.SendDT(strAdr, _
                                    OCK.Sdt.strSub, _
                                    OCK.Sdt.strCommand.Read, _
                                    "0000", _
                                    "", 3, _
                                    OCK.Sdt.strDatanum)
                Catch ex As Exception
                    MsgBox(ex)
                    If Err.Number = 8018 OrElse Err.Number = 8021 Then
                        Beep()              'USB外れ
                        Beep()
                        MsgBox(My.Resources.msgbox026, vbCritical + vbOKCancel, My.Resources.msg000)          ' 通信ケーブルの外れ
                        ComStat = ComStat And Not 8192
                        If Comchk.ComportChk1() Then
                            BCSPort.PortClose()     '通信チェック中止        ' ポートのクローズ
                        End If
                        Exit Function              'USB外れ, 終了
                    End If
                    ComStat = ComStat And Not 1
                    Exit Function
                End Try
                OCK.GetOK = ComErrMk(OCK.Sdt.strRecv)
                If OCK.GetOK = Ecst._OK Then
                    ComChk_manualset = True
                    If Comchk.ComportChk1() Then
                        BCSPort.PortClose()
                        ComStat = ComStat And Not 1
                    End If
                    Exit Function
                End If
            Else
                ComStat = ComStat And Not 1
            End If
        Catch ex As Exception
            If Err.Number = 8005 Then
                Err.Clear()
            End If
        End Try

        If Comchk.ComportChk1() Then
            BCSPort.PortClose()
            ComStat = ComStat And Not 1
        End If
    End Function
#End Region

#Region "Option Check"
    '           内   容：オプションの照合
    '           略   文：
    '           　　　　：
    '           備   考：

    Public Function OptionChk() As Boolean  ' Optionのチェック
        ' Reads items 136 and 137 and compares them with OPUSENew and SETTYPENew. A failed read
        ' returns False without touching OckStat. A mismatch sets OckStat bit 16 and returns
        ' False, keeping the stored words. A match clears the bit and writes both words into
        ' DataRD(135) and DataRD(136).
        Dim rdValue As Short
        Dim rev As Short
        For rev = 136 To 137
            OCK.Sdt.strKoumoku = Com_Kmk(rev)
            OCK.strRecv = SendDT(OCK.Sdt.strAdr, _
                                    OCK.Sdt.strSub, _
                                    OCK.Sdt.strCommand.Read, _
                                    OCK.Sdt.strKoumoku, _
                                    "", 1, _
                                    OCK.Sdt.strDatanum)
            OCK.GetOK = ComErrMk(OCK.strRecv)
            ' rdValue is a Short, so a hex word above 7FFF (32767) overflows in the conversion.
            If OCK.GetOK = Ecst._OK Then
                ' データの読取りに成功した場合
                rdValue = CType(Val("&H" + BCSPort.GetNData()), Short)
                Select Case rev
                    Case 136                                        'オプションの情報読み込み
                        OPtemp = rdValue
                    Case 137                                        'ＳＴデータの読み込み
                        SEtemp = rdValue
                End Select
            Else
                ' 読取りに失敗した場合
                Return False                ' リターン値＝失敗
            End If
        Next
        '
        If OPUSENew <> OPtemp OrElse SETTYPENew <> SEtemp Then      'もし、オプションが本体と合わなければ
            OckStat = OckStat Or 16           ' 照合NGフラグ
            Return False
        End If
        OckStat = OckStat And Not 16
        OPUSENew = OPtemp
        SETTYPENew = SEtemp
        DataRD(135) = CType(OPUSENew, String)
        DataRD(136) = CType(SETTYPENew, String)
        Return True
    End Function
#End Region

#Region "Checking the port (1)"
    '           内   容：COM_PORT状態チェック
    '           略   文：戻り値 True、False
    '           備   考：
    Friend Function ComportChk1() As Boolean
        ' Returns True when the name currently in BCSPort.Port appears in the system port list; it
        ' does not tell whether the port is open. The callers here test it before calling
        ' PortClose.
        Dim myPorts() As String

        ComportChk1 = False

        myPorts = GetPortNames()

        If myPorts.Length > 0 Then           'COMあり
            For Each port As String In myPorts            'すべての要素
                If port = BCSPort.Port Then     '＝＝使用中のCOM
                    Return True
                End If
            Next
        Else
            Return False
        End If
        Return ComportChk1
    End Function

#End Region

#Region "定周期通信"    'リアルタイムモニタ処理
    '           内   容：定周期通信，Timer_monitor Tick
    '           略   文：
    '           　　　　：
    '           備   考：
    Friend Sub ComRD()
        ' Sends one request per monitor timer tick, cycling through items 120, 103 and 139. Item
        ' 120 is read as an 18-word block that fills DataRD slots 119 to 134 and the status words.
        ' No reply stops the timer, switches the display offline, clears the logging data and sets
        ' CommState to DOCHECK. An error reply marks the data invalid and sets MonStat2 bits 2 and
        ' 4; a good reply clears ComStat bits 8 and 4096 and resets OCK.USBErrCt.
        Dim i As Integer
        Dim iNo As Short
        Dim iRunIx As Integer
        Dim iKmkNo As Integer

        If Not MainDisp.tmMain.Enabled Then          'Check the timer if stop so skip the reading sequence
            Exit Sub
        End If

        ' SendDTComRD holds response_wait True for the length of one exchange, and MonStat &H10/&H20
        ' mark a read or write under way (SendDT waits with the window's events running). A tick
        ' that arrives meanwhile returns here without sending a request between theirs.
        If response_wait = True OrElse (MonStat And &H30) <> 0 Then                    'Check for waiting for response before sending any new transmission
            Exit Sub
        End If

        ' Static keeps the table across ticks. It holds item numbers, which are turned into codes
        ' through Com_Kmk.
        Static iKmk() As Short = {120, 103, 139}

        ' Interlocked.CompareExchange returns the counter as it stood after the increment and
        ' swaps a 2 for -1, so the index cycles 0, 1, 2. Example: with KmkCt at 1, the increment
        ' gives 2, item 139 is chosen and KmkCt becomes -1, so the next tick gives 0, item 120.
        Threading.Interlocked.Increment(OCK.Sdt.KmkCt)
        iRunIx = Threading.Interlocked.CompareExchange(OCK.Sdt.KmkCt, -1, 2)
        iKmkNo = iKmk(iRunIx)
        OCK.Sdt.strKoumoku = Com_Kmk(iKmkNo)
        Try
            BCSPort.RecvBufClear()                                  '受信バファークリア
            BCSPort.SendBufClear()                                  '送信バファークリア
            BCSPort.EventsCheck = False                             '連続読み込みオフに
            If OCK.Sdt.strKoumoku = Com_Kmk(120) Then
                If BCSPort.TimeOut < 800 Then
                    BCSPort.TimeOut = 800
                End If
                Select Case BCSPort.SelectProtocol
                    Case 0                              'シンコー
                        ' 18 words and 36 bytes give "0012" and "24". The block command is "$"
                        ' under protocol 0 and 03 under MODBUS, whatever OCK.Sdt.strCommand.Read
                        ' holds.
                        OCK.strRecv = SendDTComRD(OCK.Sdt.strAdr, OCK.Sdt.strSub, "$", OCK.Sdt.strKoumoku, "", OCK.Sdt.Retry, Right("0000" + Hex(18), 4), Right("00" + Hex(36), 2))
                    Case 2, 3                           'MODBUS
                        OCK.strRecv = SendDTComRD(OCK.Sdt.strAdr, OCK.Sdt.strSub, "03", OCK.Sdt.strKoumoku, "", OCK.Sdt.Retry, Right("0000" + Hex(18), 4), Right("00" + Hex(36), 2))
                End Select
            ElseIf OCK.Sdt.strKoumoku = Com_Kmk(103) Then
                ' When this condition fails, no request is sent and the tick ends early.
                If CType(DataRD(101), Double) = 1 AndAlso CType(DataRD(138), Double) = 1 Then
                    BCSPort.TimeOut = PortPr.TimeOut
                    OCK.strRecv = SendDTComRD(OCK.Sdt.strAdr, OCK.Sdt.strSub, OCK.Sdt.strCommand.Read, OCK.Sdt.strKoumoku, "", OCK.Sdt.Retry, OCK.Sdt.strDatanum, OCK.Sdt.strBytenum)
                Else
                    BCSPort.TimeOut = PortPr.TimeOut
                    Exit Sub
                End If
            Else
                BCSPort.TimeOut = PortPr.TimeOut
                OCK.strRecv = SendDTComRD(OCK.Sdt.strAdr, OCK.Sdt.strSub, OCK.Sdt.strCommand.Read, OCK.Sdt.strKoumoku, "", OCK.Sdt.Retry, OCK.Sdt.strDatanum, OCK.Sdt.strBytenum)
            End If
            OCK.GetOK = ComErrMk(OCK.strRecv)
            ' The reply is dropped if the monitor timer was stopped while the exchange ran.
            If Not MainDisp.tmMain.Enabled Then
                Exit Sub
            End If
            If OCK.GetOK = Ecst._NonRespon Then         '応答なし　通信異常
                kihenkoukmk_readflg = False
                response_wait = False
                MainDisp.tmMain.Stop()
                onlining_error = True
                For i = 0 To 5
                    Logging_data(i) = Nothing
                Next
                download_flag = True
                MainDisp.StatusShow_offline()
                MainDisp.ToolStripStateMsg.BackColor = COMERRColor
                MainDisp.ToolStripStateMsg.Text = My.Resources.msgbox024
                If (OckStat And 64) <> 0 Then
                    OckStat = OckStat And Not 64
                End If
                If (OckStat And 128) <> 0 Then
                    OckStat = OckStat And Not 128
                End If
                MainDisp.ToolStripStateCom.Text = "NG"
                MainDisp.ToolStripStateCom.BackColor = Color.Red
                KmkSet = 0
                CommState = CState.DOCHECK
                shinkocheck = 0
                Exit Sub
            End If
        Catch ex As Exception
            response_wait = False
            ' Error 8018 or 8021 only flags the port (ComStat bit 4096 set, bit 8192 cleared,
            ' MonStat2 bit 1024 set) and leaves the timer running. Other exceptions take the same
            ' offline path as a missing reply and also clear ComStat bit 1.
            If Err.Number = 8018 OrElse Err.Number = 8021 Then
                Beep()
                ComStat = ComStat And Not 8192
                ComStat = ComStat Or 4096
                MonStat2 = MonStat2 Or 1024
                Exit Sub
            End If
            MainDisp.tmMain.Stop()
            onlining_error = True
            For i = 0 To 5
                Logging_data(i) = Nothing
            Next
            kihenkoukmk_readflg = False
            download_flag = True
            MainDisp.StatusShow_offline()
            MainDisp.ToolStripStateMsg.BackColor = COMERRColor
            MainDisp.ToolStripStateMsg.Text = My.Resources.msgbox024
            If (OckStat And 64) <> 0 Then
                OckStat = OckStat And Not 64
            End If
            If (OckStat And 128) <> 0 Then
                OckStat = OckStat And Not 128
            End If
            MainDisp.ToolStripStateCom.Text = "NG"
            MainDisp.ToolStripStateCom.BackColor = Color.Red
            KmkSet = 0
            CommState = CState.DOCHECK
            shinkocheck = 0
            ComStat = ComStat And Not 1
            Exit Sub
        End Try
        response_wait = False
        OCK.GetOK = ComErrMk(OCK.strRecv)
        If OCK.GetOK = Ecst._OK Then
            If iKmkNo = 120 Then
                For i = 0 To 17
                    DataRD_block_ComRD(i) = Val("&H" + BCSPort.GetNData(, i + 1))            'BCコードからACハレ゛に戻す
                    DataKB_block_ComRD(i) = False
                Next
                ' Block words 6 and 11 are not stored; the others map by fixed offsets. Word 13,
                ' for example, goes to DataRD(13 + 129 - 12) = DataRD(130), the slot of item 131,
                ' which also feeds STATUS.
                For i = 0 To 17
                    Select Case i
                        Case 0 To 5
                            DataRD(i + 119) = DataRD_block_ComRD(i)
                            DataKB(i + 119) = DataKB_block_ComRD(i)
                        Case 7 To 10
                            DataRD(i + 125 - 7) = DataRD_block_ComRD(i)
                            DataKB(i + 125 - 7) = DataKB_block_ComRD(i)
                        Case 12 To 17
                            DataRD(i + 129 - 12) = DataRD_block_ComRD(i)
                            DataKB(i + 129 - 12) = DataKB_block_ComRD(i)
                            Select Case i
                                Case 13
                                    STATUS = DataRD(i + 129 - 12)
                                Case 14
                                    STATUS2 = DataRD(i + 129 - 12)
                                Case 15
                                    Err_STATUS = DataRD(i + 129 - 12)
                            End Select
                    End Select
                Next
                ComStat = ComStat And Not 8
                ComStat = ComStat And Not 4096
                MainDisp.ToolStripStateCom.Text = "OK"
                MainDisp.ToolStripStateCom.BackColor = comOKColor
                OCK.USBErrCt = 0
                MonStat2 = MonStat2 And Not 2
                Exit Sub
            End If
            ' Single items 103 and 139 are stored in DataRD(item - 1).
            DataKB(iKmkNo - 1) = False
            ComStat = ComStat And Not 8
            ComStat = ComStat And Not 4096
            DataRD(iKmkNo - 1) = Val("&H" + BCSPort.GetNData())            'BCコードからACハレ゛に戻す
            MainDisp.ToolStripStateCom.Text = "OK"
            MainDisp.ToolStripStateCom.BackColor = comOKColor
            OCK.USBErrCt = 0
            MonStat2 = MonStat2 And Not 2
            Exit Sub
        End If
        ' When the block read fails, all 18 block slots and DataRD 119 to 134 are cleared and
        ' flagged invalid together.
        If iKmkNo = 120 Then
            For i = 0 To 17
                DataRD_block_ComRD(i) = Nothing
                DataKB_block_ComRD(i) = True
            Next
            For iNo = 119 To 134
                DataRD(iNo) = Nothing
                DataKB(iNo) = True
            Next
            MonStat2 = MonStat2 Or 2
            MonStat2 = MonStat2 Or 4
            MainDisp.ToolStripStateCom.Text = "NG"
            MainDisp.ToolStripStateCom.BackColor = Color.Red
        Else
            DataKB(iKmkNo - 1) = True
            DataRD(iKmkNo - 1) = Nothing
            MonStat2 = MonStat2 Or 2
            MonStat2 = MonStat2 Or 4
            MainDisp.ToolStripStateCom.Text = "NG"
            MainDisp.ToolStripStateCom.BackColor = Color.Red
        End If
    End Sub
#End Region


#Region "通信文送信処理"
    '           内   容：定周期通信用の送信処理
    Public Function SendDTComRD(ByVal sAdr As String, _
                           ByVal sSub As String, _
                           ByVal sCmd As String, _
                           ByVal sKmk As String, _
                           Optional ByVal sData As String = "", _
                           Optional ByVal Rtry As Short = 2, _
                           Optional ByVal Dtnum As String = "", _
                           Optional ByVal Bnum As String = "") As String
        ' 内   容：送信処理（文字データ送信＆応答受信）
        ' 略   文：sAdr(HEX2桁)      通信回線の送り側アドレス
        '           sSub(HEX2桁)      サブアドレス
        '           sCmd(1桁)         機器へのコマンド
        '           sKmk(HEX4桁)      項目コード
        '           sData             書き込みデータ
        ' 戻り値   ：応答データ(文字列,エラーは"")
        '
        SendDTComRD = ""
        ' Differs from SendDT in its default of two retries and in raising response_wait around
        ' RWcomm. The Finally block lowers the flag whether RWcomm returns or throws, so a failed
        ' exchange does not leave ComRD skipping every tick.
        If (ComStat And 1) = 0 Then                             'もし、ポート開かれてなければ
            BCSPort.PortClose()                                     'ポートのクローズ
            If BCSPort.PortOpen Then                                'ポートのオープン
                ComStat = ComStat Or 1                              'ポートを"開"にする
            Else
                ComStat = ComStat And Not 1                         'ポートを"閉"にする
                Exit Function                                       'ポートを開けない
            End If
        End If

        BCSPort.RecvBufClear()                                  '受信バファークリア
        BCSPort.SendBufClear()                                  '送信バファークリア
        BCSPort.EventsCheck = False                             '連続読み込みオフに

        Try
            ' 送信用データを作成し、送信、待機、応答を受信する
            response_wait = True
            SendDTComRD = BCSPort.RWcomm(sAdr, sSub, sCmd, sKmk, sData, Rtry, Dtnum, Bnum)
        Catch ex As Exception
            response_wait = False
            CommErrorShow()
            SendDTComRD = ""
        Finally
            response_wait = False
        End Try
    End Function
#End Region

#Region "モニタリングを中止する"
    ' 内   容：モニタリングを中止する
    Public Sub Monitor_Idle()               'response_without_wait_timer 用
        ' Switches the main window to its offline state when monitoring stops: online button
        ' enabled, offline button disabled, status NG and trace off. The port is closed and
        ' ComStat bit 1 cleared when ComportChk1 and PortOpen both return True. MonStat bit 8 is
        ' cleared and bit 1024 set before the critical message is shown.
        kihenkoukmk_readflg = False
        MainDisp.ToolStripStateMsg.BackColor = COMERRColor
        MainDisp.ToolStripStateMsg.Text = My.Resources.msgbox024
        doonline_flg = False
        With MainDisp
            .ToolStripStatusonline.Text = My.Resources.msg048
            .ToolStripStatusonline.BackColor = Color.Transparent
            .onlinebut.Enabled = True
            .offlinebut.Enabled = False
            MainDisp.rectanglebut(.onlinebut, "Button_BCx_gray1")
            MainDisp.rectanglebut(.offlinebut, "Button_BCx1")
            .onlinebut.Text = My.Resources.msg047
            .ToolStripStateCom.Text = "NG"
            .ToolStripStateCom.BackColor = Color.Red

        End With
        If Comchk.ComportChk1() AndAlso BCSPort.PortOpen Then                ' 既にポートオープンを回避
            BCSPort.PortClose()
            ComStat = ComStat And Not 1
        End If
        MainDisp.traceoff()     'トレースボタン
        MonStat = MonStat And Not 8
        MonStat = MonStat Or 1024

        MsgBox(My.Resources.msgbox029, MsgBoxStyle.Critical + MsgBoxStyle.Question, My.Resources.msg000)

    End Sub

#End Region

#Region "レジストリから通信設定を取得する"
    '           内   容：レジストリから通信設定を取得する
    Public Sub getcomproperty()
        ' Loads PortPr from the registry through GetSetting, accepting only listed values and
        ' falling back to a default for anything else. The protocol default "1" is not in the
        ' list, so a missing entry gives protocol 0. The port must be COM1 to COM8, the speed
        ' 9600, 19200 or 38400, and the parity 0 to 2 with 2 as the default. Timeout and send wait
        ' come from their fixed lists.
        Dim protoret As String
        Dim portret As String
        Dim speedret As String
        Dim databitret As String
        Dim parityret As String
        Dim stopbitret As String
        Dim timeoutret As String
        Dim sendwaitret As String
        Dim Retrybf As Short

        protoret = GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Protocol", CType(1, String))               'プロトコール
        If protoret = CStr(0) Then
            PortPr.Protocol = 0
        ElseIf protoret = CStr(2) Then                              'MODBUS ASCII
            PortPr.Protocol = 2
        ElseIf protoret = CStr(3) Then                              'MODBUS RTU
            PortPr.Protocol = 3
        Else
            PortPr.Protocol = 0
        End If

        Select Case PortPr.Protocol      '
            Case 0                              'シンコー
                ' Protocol 0 accepts address 0. For MODBUS, a stored 0, a missing entry or a
                ' non-numeric entry becomes 1.
                PortPr.SendAdr = CType(Val(GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Instrument number", "0")), String)         '機器No
            Case Else
                If Val(GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Instrument number", "1")) = 0 Then     '機器No
                    PortPr.SendAdr = CType(1, String)
                Else
                    PortPr.SendAdr = CType(Val(GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Instrument number", "1")), String)
                End If
        End Select

        portret = GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Port", "COM1")            'ポート
        If portret = "COM1" Then
            PortPr.Port = "COM1"
        ElseIf portret = "COM2" Then
            PortPr.Port = "COM2"
        ElseIf portret = "COM3" Then
            PortPr.Port = "COM3"
        ElseIf portret = "COM4" Then
            PortPr.Port = "COM4"
        ElseIf portret = "COM5" Then
            PortPr.Port = "COM5"
        ElseIf portret = "COM6" Then
            PortPr.Port = "COM6"
        ElseIf portret = "COM7" Then
            PortPr.Port = "COM7"
        ElseIf portret = "COM8" Then
            PortPr.Port = "COM8"
        Else
            PortPr.Port = "COM1"
        End If

        speedret = GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Speed", "9600")            '速度
        If speedret = "9600" Then
            PortPr.Speed = "9600"
        ElseIf speedret = "19200" Then
            PortPr.Speed = "19200"
        ElseIf speedret = "38400" Then
            PortPr.Speed = "38400"
        Else
            PortPr.Speed = "9600"
        End If

        databitret = GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Databit", "7")         'データービット
        If databitret = "7" Then
            PortPr.Databit = 7
        ElseIf databitret = "8" Then
            PortPr.Databit = 8
        Else
            PortPr.Databit = 7
        End If

        parityret = GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Parity", CStr(2))         'パリティー
        If parityret = CStr(0) Then
            PortPr.Parity = 0
        ElseIf parityret = CStr(1) Then
            PortPr.Parity = 1
        ElseIf parityret = CStr(2) Then
            PortPr.Parity = 2
        Else
            PortPr.Parity = 2
        End If

        stopbitret = GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Stopbit", "1")         'ストップビット
        If stopbitret = "1" Then
            PortPr.Stopbit = 1
        ElseIf stopbitret = "2" Then
            PortPr.Stopbit = 2
        Else
            PortPr.Stopbit = 1
        End If

        timeoutret = GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Timeout", "800")         'タイムアウト
        If timeoutret = "100" Then
            PortPr.TimeOut = 100
        ElseIf timeoutret = "200" Then
            PortPr.TimeOut = 200
        ElseIf timeoutret = "300" Then
            PortPr.TimeOut = 300
        ElseIf timeoutret = "400" Then
            PortPr.TimeOut = 400
        ElseIf timeoutret = "500" Then
            PortPr.TimeOut = 500
        ElseIf timeoutret = "600" Then
            PortPr.TimeOut = 600
        ElseIf timeoutret = "700" Then
            PortPr.TimeOut = 700
        ElseIf timeoutret = "800" Then
            PortPr.TimeOut = 800
        ElseIf timeoutret = "900" Then
            PortPr.TimeOut = 900
        ElseIf timeoutret = "1000" Then
            PortPr.TimeOut = 1000
        ElseIf timeoutret = "1500" Then
            PortPr.TimeOut = 1500
        ElseIf timeoutret = "2000" Then
            PortPr.TimeOut = 2000
        ElseIf timeoutret = "3000" Then
            PortPr.TimeOut = 3000
        ElseIf timeoutret = "4000" Then
            PortPr.TimeOut = 4000
        Else
            PortPr.TimeOut = 800
        End If

        sendwaitret = GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Send", "0")
        If sendwaitret = "0" Then
            PortPr.Sendwait = 0
        ElseIf sendwaitret = "10" Then
            PortPr.Sendwait = 10
        ElseIf sendwaitret = "20" Then
            PortPr.Sendwait = 20
        ElseIf sendwaitret = "30" Then
            PortPr.Sendwait = 30
        ElseIf sendwaitret = "40" Then
            PortPr.Sendwait = 40
        ElseIf sendwaitret = "50" Then
            PortPr.Sendwait = 50
        ElseIf sendwaitret = "60" Then
            PortPr.Sendwait = 60
        ElseIf sendwaitret = "70" Then
            PortPr.Sendwait = 70
        ElseIf sendwaitret = "80" Then
            PortPr.Sendwait = 80
        ElseIf sendwaitret = "90" Then
            PortPr.Sendwait = 90
        ElseIf sendwaitret = "100" Then
            PortPr.Sendwait = 100
        ElseIf sendwaitret = "200" Then
            PortPr.Sendwait = 200
        ElseIf sendwaitret = "300" Then
            PortPr.Sendwait = 300
        Else
            PortPr.Sendwait = 0
        End If

        'リトライ回数の取得
        Retrybf = CType(Val(GetSetting("TALVILIO LORBEVIO", "TELRELOR-BCx01M", "Retry", "3")), Short)
        ' Only stored counts 2 to 11 are kept: 5 becomes 4 here and 5 again below, while 1, 0, 12
        ' or text all end as 3.
        Retrybf = Retrybf - 1
        If Retrybf < 0 Then
            Retrybf = 0
        End If
        If Retrybf > 0 And Retrybf < 11 Then
            PortPr.Retry = Retrybf + 1
        Else
            PortPr.Retry = 3
        End If
    End Sub
#End Region

End Class
