' Runs a serial request/response exchange in one of four framings chosen by STD.Comm.Protocol:
' MEWTOCOL, Modbus ASCII, Modbus RTU, or a format framed by STX/ETX. The property setters store
' settings in the module-level STD structure and set or clear one error bit per parameter in
' ComStat. PortOpen reads those bits, applies the settings to the port, and sets the portopen bit,
' which RWcomm requires. RWcomm fills STD.SendDT; Mkcomm builds the frame and its checksum;
' Sendcomm sends it, polls for a terminated reply, and checks that reply. GetNData and isDataNum
' then slice the stored reply. STD, BuffStat and ComStat are module-level, so every instance
' shares them.
Imports System.IO.Ports

'流用可能シリアル通信関数

Public Class STDComm

    Public Event OnComm(ByVal ComEvent As Object)
    ''' <summary>
    ''' Raised only by PortOpen, and only while the ComMsgChk bit is set, carrying error codes 1 to
    ''' 8.
    ''' </summary>
    Public Event ComEvent(ByVal sender As Object, ByVal e As ComEventArgs)

    ''' <summary>
    ''' The single port behind every exchange. PortOpen copies STD.Comm onto it. Sendcomm writes raw
    ''' bytes, so the Encoding set in New does not shape outgoing frames.
    ''' </summary>
    Private WithEvents mcomm As New System.IO.Ports.SerialPort
    ''' <summary>
    ''' The reply stored by the last RWcomm attempt. For RTU it is hex text with two digits per
    ''' byte; for the other protocols it is the reply string as received, or Chr(&amp;H1B) after a
    ''' checksum mismatch.
    ''' </summary>
    Public ReadOnly Property OutputBuffer() As String
        Get
            Return STD.SendDT.OutBuffer
        End Get
    End Property

    ''' <summary>
    ''' The raw receive buffer from the most recent Sendcomm. For RTU it holds one character per
    ''' byte, and for the text protocols it holds the decoded reply.
    ''' </summary>
    Public ReadOnly Property ReciBuffer() As String
        Get
            Return STD.SendDT.rxbff
        End Get
    End Property

    ''' <summary>
    ''' The frame Mkcomm built for the most recent attempt, as text. For RTU it is hex digits that
    ''' Sendcomm converts to bytes.
    ''' </summary>
    Public ReadOnly Property InputBuffer() As String
        Get
            Return STD.SendDT.InBuffer
        End Get
    End Property

    ''' <summary>
    ''' Only stored here; it reaches the port as WriteBufferSize at the next PortOpen.
    ''' </summary>
    Public Property OutputBufSize() As Integer
        Get
            Return STD.Comm.OutputBufSize
        End Get
        Set(value As Integer)
            STD.Comm.OutputBufSize = value
        End Set
    End Property

    ''' <summary>
    ''' Only stored here; it reaches the port as ReadBufferSize at the next PortOpen.
    ''' </summary>
    Public Property InputBufSize() As Integer
        Get
            Return STD.Comm.InputBufSize
        End Get
        Set(value As Integer)
            STD.Comm.InputBufSize = value
        End Set
    End Property

    ''' <summary>
    ''' The new name is kept even when it fails validation. The result only toggles the NowPCHK_Port
    ''' bit that PortOpen inspects.
    ''' </summary>
    Public Property Port() As String
        Get
            Return STD.Comm.Port
        End Get

        Set(value As String)
            STD.Comm.Port = value
            ' FncPortCheck accepts only "COM" followed by a number from 1 to 9, in any letter
            ' case.
            If FncPortCheck() = True Then
                ComStat = ComStat And (Not ComStatBit.NowPCHK_Port)
            Else
                ComStat = ComStat Or ComStatBit.NowPCHK_Port
            End If
        End Set
    End Property

    ''' <summary>
    ''' The rate is kept as a string and converted to Integer in PortOpen. FncBaudCheck also sets
    ''' the pause used before RTU sends.
    ''' </summary>
    Public Property BaudRate() As String
        Get
            Return STD.Comm.Speed
        End Get
        Set(value As String)
            STD.Comm.Speed = value
            If FncBaudCheck() = True Then
                ComStat = ComStat And (Not ComStatBit.NowPCHK_Baudrate)
            Else
                ComStat = ComStat Or ComStatBit.NowPCHK_Baudrate
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter keeps the value and flags Mark or Space parity through NowPCHK_Parity.
    ''' </summary>
    Public Property Parity() As System.IO.Ports.Parity
        Get
            Return STD.Comm.Parity
        End Get
        Set(value As System.IO.Ports.Parity)
            STD.Comm.Parity = value
            If FncParityCheck() = True Then
                ComStat = ComStat And (Not ComStatBit.NowPCHK_Parity)
            Else
                ComStat = ComStat Or ComStatBit.NowPCHK_Parity
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only the exact strings "7" and "8" clear the error bit. The value is converted to Integer in
    ''' PortOpen.
    ''' </summary>
    Public Property DataBit() As String
        Get
            Return STD.Comm.Databit
        End Get
        Set(value As String)
            STD.Comm.Databit = value
            If FncDataBitCheck() = True Then
                ComStat = ComStat And (Not ComStatBit.NowPCHK_Databit)
            Else
                ComStat = ComStat Or ComStatBit.NowPCHK_Databit
            End If
        End Set
    End Property

    ''' <summary>
    ''' StopBits.None and OnePointFive are stored but flagged.
    ''' </summary>
    Public Property StopBit() As StopBits
        Get
            Return STD.Comm.Stopbit
        End Get
        Set(value As StopBits)
            STD.Comm.Stopbit = value
            If FncStopBitCheck() = True Then
                ComStat = ComStat And (Not ComStatBit.NowPCHK_Stopbit)
            Else
                ComStat = ComStat Or ComStatBit.NowPCHK_Stopbit
            End If
        End Set
    End Property

    ''' <summary>
    ''' All four Handshake members pass. The bit is set only for a value outside the enum.
    ''' </summary>
    Public Property Flow() As Handshake

        Get
            Return STD.Comm.Handshake
        End Get

        Set(value As Handshake)
            STD.Comm.Handshake = value
            If FncFlowCheck() = True Then
                ComStat = ComStat And (Not ComStatBit.NowPCHK_Handshake)
            Else
                ComStat = ComStat Or ComStatBit.NowPCHK_Handshake
            End If
        End Set

    End Property

    ''' <summary>
    ''' Milliseconds. Sendcomm uses it as the write timeout and as the overall deadline, counted
    ''' from the send, for a complete reply. PortClose uses it as the longest wait for buffers to
    ''' drain.
    ''' </summary>
    Public Property TimeOut() As Integer
        Get
            Return STD.Comm.TimeOut
        End Get
        Set(ByVal Value As Integer)
            STD.Comm.TimeOut = Value
        End Set
    End Property

    Public Property RThreshold() As Integer
        Get
            Return STD.Comm.RThreshold
        End Get

        Set(ByVal Value As Integer)
            ' Applied as ReceivedBytesThreshold at PortOpen, except under Mono.
            STD.Comm.RThreshold = Value
        End Set
    End Property

    '====================================================================================================
    ' 処理タイプ    ：通信関係
    ' 機能説明      ：通信実行関数
    ' 関数名        ：RWcomm
    ' 戻り値        ：受信データ
    ' 機能説明      ：送信データ作成・送受信
    ' 備考　        ：　
    '====================================================================================================
    Public Function RWcomm(ByVal StrAddr As String, ByVal StrSubAddr As String, ByVal StrCmdType As String, ByVal StrItem As String,
                           ByVal StrData As String, ByVal Retry As Integer,
                                 Optional ByVal StrDatanum As String = "", Optional ByVal StrBytenum As String = "") As String
        ' Stays Nothing when the port is closed, when Retry is 0 or less, or when an exception
        ' occurs.
        Dim ret As String = Nothing
        Dim strRet As String
        Dim PH As Integer

        Dim MyEventArg As New ComEventArgs

        Try
            'シリアルポート設定チェック　（必要なら設定）　OK
            If (ComStat And ComStatBit.portopen) = 0 Then
                ' Without the portopen bit from a successful PortOpen, the error fields are filled
                ' but no event is raised, and the function exits returning Nothing.
                MyEventArg.ErrMsg = My.Resources.msg009
                MyEventArg.ErrCode = 9
                ret = Nothing
                Exit Function
            End If

            '通信クラス設定
            STD.SendDT.strAdr = StrAddr
            ' Mkcomm reads only these shared SendDT fields, so all of them must be assigned before
            ' each frame is built. Unused fields keep whatever value the caller passed.
            STD.SendDT.strSub = StrSubAddr
            STD.SendDT.strCommand = StrCmdType
            STD.SendDT.strKoumoku = StrItem
            STD.SendDT.strData = StrData
            STD.SendDT.Retry = Retry
            STD.SendDT.strDatanum = StrDatanum
            STD.SendDT.strBytenum = StrBytenum

            '2018.12.14 リトライ対応(Start)
            Do While Retry > 0
                ' 送信データ作成
                STD.SendDT.InBuffer = Mkcomm()

                ' データ送信
                ret = Sendcomm(STD.SendDT.InBuffer)

                ' An RTU reply holds one character per received byte. It is stored as two hex
                ' digits per byte (bytes 01 03 become "0103"), so GetNData can slice it by
                ' position like the text protocols.
                If STD.Comm.Protocol = PRC._RTU Then
                    strRet = Nothing
                    If Not IsNothing(ret) Then
                        For PH = 0 To ret.Length - 1
                            strRet &= Right("00" & Hex(AscW(ret.Substring(PH, 1))), 2)
                        Next PH
                    End If
                    STD.SendDT.OutBuffer = strRet
                Else
                    STD.SendDT.OutBuffer = ret
                End If

                'チェックサムOKなら復帰コードを返信
                If Not String.IsNullOrEmpty(ret) Then
                    ' Chr(&H1B) is Sendcomm's checksum-mismatch marker. Any other non-empty reply
                    ' ends the retries at once and is returned.
                    If ret <> Chr(&H1B) Then
                        Return ret
                    End If
                End If

                ' Each Nothing or Chr(&H1B) result uses one attempt. With Retry 3, at most three
                ' frames are sent, and after the last one the final result (Nothing or Chr(&H1B))
                ' is returned.
                Retry -= 1
            Loop
            '2018.12.14 リトライ対応(End)

        Catch ex As Exception
            ' Any exception ends the exchange without further retries.
            ret = Nothing
            Exit Function
        End Try

        RWcomm = ret
    End Function

    '====================================================================================================
    ' 処理タイプ    ：通信関係
    ' 機能説明      ：送信データ作成関数
    ' 関数名        ：Mkcomm
    ' 戻り値        ：作成データ（送信用）
    ' 機能説明      ：送信データ作成
    ' 備考　        ：　
    '====================================================================================================
    Private Function Mkcomm() As String
        ' The branches pick the frame layout from the protocol and command. Any pair not listed
        ' falls to the final Else and gets STX/ETX framing with the STX/ETX checksum.
        Dim strRetObj As String = Nothing
        Dim sComObj As String = Nothing
        Dim ArrayBuf() As String = Nothing
        ' Only RD and WD get MEWTOCOL framing. Other MEW commands pass through the If chain, match
        ' none of the Modbus branches, and land in the final Else.
        If STD.Comm.Protocol = PRC._MEW Then
            If (STD.SendDT.strCommand = "RD") OrElse
                (STD.SendDT.strCommand = "WD") Then

                ' 送信データ作成しチェックサム計算

                ArrayBuf = {ChrW(&H25), STD.SendDT.strAdr, "#", STD.SendDT.strCommand, "D",
                                 STD.SendDT.strKoumoku, STD.SendDT.strData}
                ' The MEWTOCOL body is '%', address, '#', command, 'D', item and data,
                ' concatenated with no separators, so each field must already have its fixed
                ' width.
                sComObj = String.Concat(ArrayBuf)
                ' Mkchecksum2 covers the whole body including the leading '%'. It subtracts each
                ' character code and keeps the last two hex digits, so for "%" alone -37 gives
                ' "DB". A CR ends the frame.
                strRetObj = sComObj & Mkchecksum2(sComObj) & Chr(13)

                Return strRetObj
            End If
        End If

        ' Modbus ASCII read: ':' + address + function + start + count, all as hex text, then the
        ' LRC of those digit pairs (the ':' excluded), then CR LF. A non-hex character makes
        ' Mkchecksum3 throw, and RWcomm turns that into Nothing.
        If STD.Comm.Protocol = PRC._ASCII AndAlso (STD.SendDT.strCommand = "03") Then ' modbus　ASCII　読込み（03h）
            sComObj = STD.SendDT.strAdr &
                      STD.SendDT.strCommand &
                      STD.SendDT.strKoumoku &
                      STD.SendDT.strDatanum
            strRetObj = ":" & sComObj &
                        Mkchecksum3(sComObj) & Chr(13) & Chr(10)
        ElseIf STD.Comm.Protocol = PRC._ASCII AndAlso (STD.SendDT.strCommand = "04") Then ' modbus ASCII 16ビット読込み（04h）
            sComObj = STD.SendDT.strAdr &
                      STD.SendDT.strCommand &
                      STD.SendDT.strKoumoku &
                      STD.SendDT.strDatanum
            strRetObj = ":" & sComObj &
                        Mkchecksum3(sComObj) & Chr(13) & Chr(10)
        ElseIf STD.Comm.Protocol = PRC._ASCII AndAlso (STD.SendDT.strCommand = "06") Then 'modbus　ASCII　書込み（06h）
            sComObj = STD.SendDT.strAdr &
                      STD.SendDT.strCommand &
                      STD.SendDT.strKoumoku &
                      STD.SendDT.strData
            strRetObj = ":" & sComObj &
                        Mkchecksum3(sComObj) & Chr(13) & Chr(10)
        ElseIf STD.Comm.Protocol = PRC._ASCII AndAlso (STD.SendDT.strCommand = "10") Then ' modbus ASCII 複数設定（10h）
            ArrayBuf = {STD.SendDT.strAdr, STD.SendDT.strCommand, STD.SendDT.strKoumoku,
                             STD.SendDT.strDatanum, STD.SendDT.strBytenum, STD.SendDT.strData}
            sComObj = String.Concat(ArrayBuf)
            strRetObj = ":" & sComObj &
                        Mkchecksum3(sComObj) & Chr(13) & Chr(10)
        ElseIf STD.Comm.Protocol = PRC._RTU AndAlso (STD.SendDT.strCommand = "03") Then ' modbus RTU & TCP　読込み（03h）
            sComObj = STD.SendDT.strAdr &
                      STD.SendDT.strCommand &
                      STD.SendDT.strKoumoku &
                      STD.SendDT.strDatanum
            strRetObj = sComObj &
                        Mkchecksum4(sComObj)
        ElseIf STD.Comm.Protocol = PRC._RTU AndAlso (STD.SendDT.strCommand = "04") Then ' modbus RTU & TCP 読込み（04h）
            sComObj = STD.SendDT.strAdr &
                      STD.SendDT.strCommand &
                      STD.SendDT.strKoumoku &
                      STD.SendDT.strDatanum
            strRetObj = sComObj &
                        Mkchecksum4(sComObj)
        ElseIf STD.Comm.Protocol = PRC._RTU AndAlso (STD.SendDT.strCommand = "06") Then ' modbus 書込み（06h）
            ' A single RTU write replaces the count with strData, as in the ASCII write.
            sComObj = STD.SendDT.strAdr &
                      STD.SendDT.strCommand &
                      STD.SendDT.strKoumoku &
                      STD.SendDT.strData
            strRetObj = sComObj &
                        Mkchecksum4(sComObj)
        ElseIf STD.Comm.Protocol = PRC._RTU AndAlso (STD.SendDT.strCommand = "10") Then ' modbus RTU 複数設定（10h）
            ' The RTU multi-register write uses the same six fields as the ASCII one, but with a
            ' CRC instead of an LRC and no delimiters.
            ArrayBuf = {STD.SendDT.strAdr, STD.SendDT.strCommand, STD.SendDT.strKoumoku,
                             STD.SendDT.strDatanum, STD.SendDT.strBytenum, STD.SendDT.strData}
            sComObj = String.Concat(ArrayBuf)
            strRetObj = sComObj &
                        Mkchecksum4(sComObj)
        ElseIf STD.Comm.Protocol = PRC._TALVILIO AndAlso (STD.SendDT.strCommand = "$") Then ' 一括読込み
            ArrayBuf = {STD.SendDT.strAdr, STD.SendDT.strSub, STD.SendDT.strCommand,
                             STD.SendDT.strKoumoku, STD.SendDT.strDatanum}
            sComObj = String.Concat(ArrayBuf)
            strRetObj = Chr(&H2) &
                        sComObj &
                        Mkchecksum(sComObj) &
                        Chr(&H3)
        Else ' 読込み/書込み
            ' This framing carries strData instead of strDatanum. It also catches every protocol
            ' and command pair that no branch above matched.
            ArrayBuf = {STD.SendDT.strAdr, STD.SendDT.strSub, STD.SendDT.strCommand,
                             STD.SendDT.strKoumoku, STD.SendDT.strData}
            sComObj = String.Concat(ArrayBuf)
            strRetObj = Chr(&H2) &
                        sComObj &
                        Mkchecksum(sComObj) &
                        Chr(&H3)
        End If

        Return strRetObj

    End Function

    '====================================================================================================
    ' 処理タイプ    ：通信関係
    ' 機能説明      ：データ送受信関数
    ' 関数名        ：Sendcomm
    ' 戻り値        ：受信データ
    ' 機能説明      ：受信データをセット
    ' 備考　        ：　
    '====================================================================================================
    Private Function Sendcomm(ByVal strData As String) As String
        ' Holds the bytes actually written: for RTU the decoded hex, otherwise the Shift_JIS
        ' encoding of the frame.
        Dim arrSend() As Byte
        Dim len As Integer

        Dim sw As System.Diagnostics.Stopwatch

        Dim DC() As Byte
        Dim rxCnt As Integer
        Dim rxw As Byte()
        Dim rxcw As String
        Dim i As Integer
        Dim ChrPo_Lf As Integer

        Dim Rxs() As Byte
        Dim pp As Integer

        Try
            ' Nothing is the result for every early exit: timeout, incomplete reply, empty buffer
            ' or exception.
            Sendcomm = Nothing

            ' Before every send, including retries, the loop busy-waits Sendwait milliseconds. It
            ' pumps the UI message queue unless EventsCheck has set the Debugkey bit.
            sw = System.Diagnostics.Stopwatch.StartNew()
            sw.Start()
            Do
                'DoEvents
                If (ComStat And ComStatBit.Debugkey) = 0 Then
                    System.Windows.Forms.Application.DoEvents()
                End If
            Loop Until sw.ElapsedMilliseconds > STD.Comm.Sendwait

            ' Reset stops the stopwatch and zeroes it, so each later wait measures from its own
            ' Start.
            sw.Reset()

            ' RTU hex text becomes raw bytes: "0103" gives {&H01, &H03}. len is the last index,
            ' here 1. An odd-length frame leaves a half pair, and its Substring throws into the
            ' Catch.
            If STD.Comm.Protocol = PRC._RTU Then
                sw.Start()
                len = CInt(strData.Length / 2 - 1)
                ReDim Rxs(len)
                For pp = 0 To len
                    Rxs(pp) = CByte(Val("&H" & strData.Substring(pp * 2, 2)))
                Next pp
                arrSend = DirectCast(Rxs.Clone(), Byte())           'バイトデータ変換

                ' An extra pause of chrlen milliseconds is taken before RTU sends. chrlen comes
                ' from FncBaudCheck (15 ms at 2400 down to 1 ms at 38400) and stays 0 until the
                ' BaudRate property has been assigned.
                Do
                    'DoEvents
                    If (ComStat And ComStatBit.Debugkey) = 0 Then
                        System.Windows.Forms.Application.DoEvents()
                    End If
                Loop Until sw.ElapsedMilliseconds > STD.SendDT.chrlen
                sw.Reset()
            Else
                ' The text protocols are sent as Shift_JIS bytes.
                arrSend = encSjis.GetBytes(strData)
            End If


            'バッファステータス設定　（受信中・発信中）
            BuffStat = BuffStat And (Not (BuffStatBit.rxing Or BuffStatBit.rxed))

            'メモリ初期化
            STD.SendDT.rxbff = ""          '受信バッファ(Shift_JIS)
            ' The capture buffer and its character count restart empty, and the rxing/rxed flags
            ' were cleared just before, so the receive loop begins in its "waiting for start"
            ' state.
            STD.SendDT.rxpo = 0

            '送信前にバッファをクリアする
            mcomm.DiscardInBuffer()
            ' Both port buffers are emptied before writing, so stale bytes from an earlier or
            ' abandoned exchange cannot be taken as the start of this reply.
            mcomm.DiscardOutBuffer()

            '通信設定を行う
            mcomm.WriteTimeout = STD.Comm.TimeOut

            'データ送信する
            mcomm.Write(arrSend, 0, arrSend.GetUpperBound(0) + 1)

            '受信するまでまつ
            sw.Start()
            ' Waits for the first byte or for TimeOut. The stopwatch is not reset afterwards, so
            ' the receive loop's deadline below is also counted from the send.
            Do
                'DoEvents
                If (ComStat And ComStatBit.Debugkey) = 0 Then
                    System.Windows.Forms.Application.DoEvents()
                End If
            Loop Until mcomm.BytesToRead <> 0 OrElse
                                    sw.ElapsedMilliseconds > STD.Comm.TimeOut

            '===========================================================
            ' AP側ではタイムアウト処理を行わず
            '　コンポーネント側で判断する
            '===========================================================
            Do
                ' Any failure while reading or parsing a chunk ends Sendcomm with Nothing.
                Try
                    'DoEvents
                    If (ComStat And ComStatBit.Debugkey) = 0 Then
                        System.Windows.Forms.Application.DoEvents()
                    End If

                    'データ受信
                    If mcomm.BytesToRead <> 0 Then

                        ' The 5 ms pause lets more of the reply arrive, so fewer and larger chunks
                        ' are read.
                        Threading.Thread.Sleep(5)
                        ' Every byte pending at this moment is read as one chunk. A reply may take
                        ' several chunks.
                        rxCnt = mcomm.BytesToRead
                        ReDim DC(rxCnt - 1)
                        mcomm.Read(DC, 0, rxCnt)       '受信文字数分取込む
                        rxw = System.Text.Encoding.Convert(encSjis, encUni, DC)

                        rxcw = Nothing
                        ' RTU bytes map one-to-one to characters with the same code (0 to 255), so
                        ' binary values survive. Decoding them as Shift_JIS could merge or replace
                        ' bytes.
                        If STD.Comm.Protocol = PRC._RTU Then
                            For i = 0 To DC.GetUpperBound(0)
                                rxcw &= ChrW(DC(i))
                            Next i
                        Else
                            rxcw = encUni.GetString(rxw)  '文字列変換する　Unicode
                        End If

                        'データを読み取り後バッファに格納する

                        '★★★ 暫定版 ★★★
                        If (BuffStat And BuffStatBit.rxing) = 0 Then
                            If STD.Comm.Protocol = PRC._MEW Then
                                If rxcw.Substring(0, 1) = Chr(&H25) Then
                                    BuffStat = BuffStat Or BuffStatBit.rxing

                                    'メモリ初期化
                                    STD.SendDT.rxbff = ""          '受信バッファ(Shift_JIS)
                                    '受信データをコピーする
                                    STD.SendDT.rxbff = rxcw      '受信データをコピー
                                    ' rxpo counts characters, not bytes. For RTU the two are
                                    ' equal.
                                    STD.SendDT.rxpo = rxcw.Length
                                Else
                                    GoTo Theend
                                End If
                            ElseIf STD.Comm.Protocol = PRC._ASCII Then
                                If rxcw.Substring(0, 1) = Chr(&H3A) Then
                                    BuffStat = BuffStat Or BuffStatBit.rxing

                                    'メモリ初期化
                                    STD.SendDT.rxbff = ""          '受信バッファ(Shift_JIS)
                                    '受信データをコピーする
                                    STD.SendDT.rxbff = rxcw      '受信データをコピー
                                    STD.SendDT.rxpo = rxcw.Length
                                Else
                                    GoTo Theend
                                End If
                            ElseIf STD.Comm.Protocol = PRC._RTU Then
                                BuffStat = BuffStat Or BuffStatBit.rxing

                                'メモリ初期化
                                STD.SendDT.rxbff = ""          '受信バッファ(Shift_JIS)
                                STD.SendDT.rxbff = rxcw      '受信データをコピー
                                STD.SendDT.rxpo = rxcw.Length
                            Else
                                '受信データに検索文字が有る場合
                                '検索文字前のデータを消去する
                                ChrPo_Lf = -1
                                'Cgmのデータかどうかの判断を（Ver3.5.2で追加）
                                '検索文字（&H6と&H15）が先頭ならもう片方の文字のポジションを探す
                                ChrPo_Lf = InStr(rxcw, Chr(&H6))
                                If ChrPo_Lf <= 1 Then ChrPo_Lf = InStr(rxcw, Chr(&H15))
                                If ChrPo_Lf > 1 Then
                                    rxcw = Mid$(rxcw, ChrPo_Lf)
                                End If

                                '★★★備考★★★
                                'UP-Cがシステムエラーを発生した時　Asc(rxcw)の値が　63　になっている
                                'デバッグ用に特殊文字"?"となる?
                                If (rxcw.Substring(0, 1) = Chr(&H6)) OrElse
                                       (rxcw.Substring(0, 1) = Chr(&H15)) Then
                                    ' Capture starts only when the trimmed chunk begins with ACK
                                    ' or NAK. Otherwise rxing stays clear and the chunk is
                                    ' discarded.
                                    BuffStat = BuffStat Or BuffStatBit.rxing

                                    'メモリ初期化
                                    STD.SendDT.rxbff = ""          '受信バッファ(Shift_JIS)
                                    '受信データをコピーする

                                    STD.SendDT.rxbff = rxcw      '受信データをコピー

                                    STD.SendDT.rxpo = rxcw.Length
                                End If
                            End If
                        Else

                            '既にコピー中の場合受信データに連結する
                            STD.SendDT.rxbff = STD.SendDT.rxbff & rxcw.Clone
                            ' Once capture has started, every later chunk is appended whatever its
                            ' content, and rxpo grows by its length.
                            STD.SendDT.rxpo = STD.SendDT.rxpo + rxcw.Clone.Length
                        End If
' Reached for every chunk, including dropped ones, so the end test below runs after each read.
Theend:
                        '持ち帰るデータバイト数を求める
                        If STD.Comm.Protocol = PRC._MEW Then
                            If (BuffStat And BuffStatBit.rxing) <> 0 Then
                                ' A MEW reply is complete when the buffer ends in CR.
                                If Right(STD.SendDT.rxbff, 1) = Chr(&HD) Then
                                    BuffStat = BuffStat Or BuffStatBit.rxed
                                    Exit Do
                                End If
                            End If
                        ElseIf STD.Comm.Protocol = PRC._ASCII Then
                            If (BuffStat And BuffStatBit.rxing) <> 0 Then
                                ' A Modbus ASCII reply is complete on a trailing CR LF.
                                If Right(STD.SendDT.rxbff, 2) = Chr(&HD) & Chr(&HA) Then
                                    BuffStat = BuffStat Or BuffStatBit.rxed
                                    Exit Do
                                End If
                            End If
                        ElseIf STD.Comm.Protocol = PRC._RTU Then
                            If (BuffStat And BuffStatBit.rxing) <> 0 Then
                                ' RTU has no terminator, so completeness is judged by RTUDelchk
                                ' from the function code and length.
                                If RTUDelchk() = True Then
                                    BuffStat = BuffStat Or BuffStatBit.rxed
                                    Exit Do
                                End If
                            End If
                        Else
                            If (BuffStat And BuffStatBit.rxing) <> 0 Then
                                ' The STX/ETX format's reply is complete when the last character
                                ' is ETX.
                                If Right(STD.SendDT.rxbff, 1) = Chr(&H3) Then
                                    BuffStat = BuffStat Or BuffStatBit.rxed
                                    Exit Do
                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception
                    Sendcomm = Nothing : Exit Function
                End Try

                '2018.12.14 受信ステータスチェック追加(Start)
                If (BuffStat And BuffStatBit.rxed) <> 0 Then
                    ' A completed reply leaves the loop at once, before the timeout test.
                    Exit Do
                End If
                '2018.12.14 受信ステータスチェック追加(End)

                '2018.12.14 先にタイムアウトチェック(Start)
                If sw.ElapsedMilliseconds > STD.Comm.TimeOut Then
                    ' The loop keeps spinning while no bytes arrive, and it gives up with Nothing
                    ' once TimeOut milliseconds have passed since the send.
                    Sendcomm = Nothing : Exit Function
                End If
                '2018.12.14 タイムアウトチェック追加(End)

            Loop

            sw.Reset()

            '受信終了判断 rxed:受信完了 rxing:受信している
            If (BuffStat And (BuffStatBit.rxed Or BuffStatBit.rxing)) <> (BuffStatBit.rxed Or BuffStatBit.rxing) Then
                ' Both bits must be set: capture started, and the terminator or length rule was
                ' met.
                Sendcomm = Nothing : Exit Function
            End If

            If STD.SendDT.rxbff = "" Then
                Sendcomm = Nothing : Exit Function
            End If

            'チェックサムの判定
            If STD.Comm.Protocol = PRC._MEW Then
                ' The checksum is the two characters before the CR. With rxpo 12, Mid reads
                ' characters 10 and 11, and Substring(1, 8) covers characters 2 to 9: the body
                ' without '%'. A match returns the whole reply, and a mismatch returns Chr(&H1B).
                If Mid(STD.SendDT.rxbff, STD.SendDT.rxpo - 2, 2) = Mkchecksum2(STD.SendDT.rxbff.Substring(1, STD.SendDT.rxpo - 4)) Then
                    Sendcomm = STD.SendDT.rxbff            'OK
                Else
                    Sendcomm = Chr(&H1B)                   'NG
                End If
            ElseIf STD.Comm.Protocol = PRC._ASCII Then
                ' With rxpo 15, the LRC is characters 12 and 13, just before CR LF. It is compared
                ' with Mkchecksum3 of characters 2 to 11, the hex body after ':'.
                If Mid(STD.SendDT.rxbff, STD.SendDT.rxpo - 3, 2) = Mkchecksum3(STD.SendDT.rxbff.Substring(1, STD.SendDT.rxpo - 5)) Then
                    Sendcomm = STD.SendDT.rxbff   'OK
                Else
                    Sendcomm = Chr(&H1B)
                End If
            ElseIf STD.Comm.Protocol = PRC._RTU Then
                Dim strchktrue As String
                Dim strRetRTU As String
                strchktrue = Mid(STD.SendDT.rxbff, STD.SendDT.rxpo - 1, 2)
                strRetRTU = Mkchecksum5(STD.SendDT.rxbff.Substring(0, STD.SendDT.rxpo - 2))
                ' The last two characters are the received CRC, low byte first. Mkchecksum5
                ' recomputes them in the same order from everything before them. With rxpo 7,
                ' characters 6 and 7 are checked against the CRC of the first 5.
                If Mid(STD.SendDT.rxbff, STD.SendDT.rxpo - 1, 2) = Mkchecksum5(STD.SendDT.rxbff.Substring(0, STD.SendDT.rxpo - 2)) Then
                    Sendcomm = STD.SendDT.rxbff   'OK
                Else
                    Sendcomm = Chr(&H1B)
                End If
            Else
                ' In the STX/ETX format, the two characters before the final ETX are compared with
                ' Mkchecksum of the body between the first character and those checksum
                ' characters.
                If Mid(STD.SendDT.rxbff, STD.SendDT.rxpo - 2, 2) = Mkchecksum(STD.SendDT.rxbff.Substring(1, STD.SendDT.rxpo - 4)) Then
                    Sendcomm = STD.SendDT.rxbff  'OK
                Else
                    Sendcomm = Chr(&H1B)
                End If
            End If

        Catch ex As Exception
            Sendcomm = Nothing : Exit Function
        End Try


    End Function

    '受信完了通知
    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)

        ' Reads every pending byte and applies the same start-character and append rules as
        ' Sendcomm's receive loop. It makes no completion or checksum test.
        Dim Cnt As Integer
        Dim DC() As Byte  '受信バイトデータ　Shift_JIS
        Dim rxw() As Byte 'Unicodeバイト
        Dim rxCodeW As String  '受信文字列
        Dim i As Integer
        Dim ChrPo_Lf As Integer


        '受信前データ数を求める
        Cnt = mcomm.BytesToRead()

        '受信バッファに読み込む
        ReDim DC(Cnt - 1)
        mcomm.Read(DC, 0, Cnt)       '受信文字数分取込む

        rxw = System.Text.Encoding.Convert(encSjis, encUni, DC)

        rxCodeW = Nothing
        If STD.Comm.Protocol = PRC._RTU Then
            For i = 0 To DC.GetUpperBound(0)
                rxCodeW &= ChrW(DC(i))
            Next i
        Else
            rxCodeW = encUni.GetString(rxw)  '文字列変換する Unicode
        End If

        'バッファに溜める
        'データを読み取り後バッファに格納する

        '★★★ADD
        If IsNothing(rxCodeW) = True Then Exit Sub
        ' A chunk that decodes to nothing is ignored, so the Substring calls below always have a
        ' first character.
        If rxCodeW = "" Then
            Exit Sub
        End If
        '★★★ADD-E

        If (BuffStat And BuffStatBit.rxing) = 0 Then
            If STD.Comm.Protocol = PRC._MEW Then
                If rxCodeW.Substring(0, 1) = Chr(&H25) Then
                    BuffStat = BuffStat Or BuffStatBit.rxing
                    'メモリ初期化
                    STD.SendDT.rxbff = ""          '受信バッファ(Shift_JIS)
                    STD.SendDT.rxbff = rxCodeW      '受信データをコピー
                    STD.SendDT.rxpo = rxCodeW.Length
                Else
                    GoTo Theend
                End If
            ElseIf STD.Comm.Protocol = PRC._ASCII Then
                If rxCodeW.Substring(0, 1) = Chr(&H3A) Then
                    BuffStat = BuffStat Or BuffStatBit.rxing
                    'メモリ初期化
                    STD.SendDT.rxbff = ""          '受信バッファ(Shift_JIS)
                    STD.SendDT.rxbff = rxCodeW      '受信データをコピー
                    STD.SendDT.rxpo = rxCodeW.Length
                Else
                    GoTo Theend
                End If
            ElseIf STD.Comm.Protocol = PRC._RTU Then
                BuffStat = BuffStat Or BuffStatBit.rxing
                'メモリ初期化
                STD.SendDT.rxbff = ""          '受信バッファ(Shift_JIS)
                STD.SendDT.rxbff = rxCodeW      '受信データをコピー
                STD.SendDT.rxpo = rxCodeW.Length
            Else
                '受信データに検索文字が有る場合
                '検索文字前のデータを消去する
                ChrPo_Lf = -1
                'Cgmのデータかどうかの判断を（Ver3.5.2で追加）
                '検索文字（&H6と&H15）が先頭ならもう片方の文字のポジションを探す
                ChrPo_Lf = InStr(rxCodeW, Chr(&H6))
                If ChrPo_Lf <= 1 Then ChrPo_Lf = InStr(rxCodeW, Chr(&H15))
                If ChrPo_Lf > 1 Then
                    rxCodeW = Mid$(rxCodeW, ChrPo_Lf)
                End If

                '★★★備考★★★
                'UP-Cがシステムエラーを発生した時　Asc(rxcw)の値が　63　になっている
                'デバッグ用に特殊文字"?"となる
                If (rxCodeW.Substring(0, 1) = Chr(&H6)) OrElse
                           (rxCodeW.Substring(0, 1) = Chr(&H15)) Then
                    BuffStat = BuffStat Or BuffStatBit.rxing

                    'メモリ初期化
                    STD.SendDT.rxbff = ""          '受信バッファ(Shift_JIS)

                    '受信データをコピーする
                    STD.SendDT.rxbff = rxCodeW      '受信データをコピー
                    STD.SendDT.rxpo = rxCodeW.Length
                End If
            End If
        Else

            '★★★ ※追加 ※※※
            '※連続して受信データが送信されてきた時の対応として追加
            '既にコピー中の場合受信データに連結する
            '連続した文字列確認をしたら動作した

            'コメント解除（20180605)
            STD.SendDT.rxbff = STD.SendDT.rxbff & rxCodeW.Clone
            ' Chunks after the start are appended to the shared capture buffer.
            STD.SendDT.rxpo = STD.SendDT.rxpo + rxCodeW.Clone.Length

        End If

Theend:
        Exit Sub

    End Sub
    '
    'RTU側データ確認
    Private Function RTUDelchk() As Boolean
        Dim i As Integer, rxa As String
        Dim Sn As String
        Dim RTUlen As Integer

        ' Fewer than 4 received bytes are never judged complete.
        If STD.SendDT.rxpo < 4 Then RTUDelchk = False : Exit Function

        ' The captured bytes become hex text, two digits per byte, so the function code and length
        ' can be read by position.
        For i = 0 To STD.SendDT.rxpo - 1
            rxa = rxa & Right("00" & Hex(AscW(STD.SendDT.rxbff.Substring(i, 1))), 2)
        Next i

        ' The second byte is the function code of the reply.
        Sn = rxa.Substring(2, 2)

        If Sn = "03" OrElse Sn = "04" Then
            ' For a read, the third byte is the data byte count N. The reply is address, function,
            ' count, N bytes and a 2-byte CRC, so it is complete at 5 + N bytes. For example,
            ' count 04 needs 9.
            RTUlen = CInt(Val("&H" & rxa.Substring(4, 2)))
            If Fix(STD.SendDT.rxpo) >= 5 + RTUlen Then
                RTUDelchk = True : Exit Function
            Else
                RTUDelchk = False : Exit Function
            End If
            '06
        ElseIf Sn = "06" OrElse Sn = "10" Then
            ' Replies to 06 and 10 have a fixed 8 bytes: address, function, two 2-byte fields and
            ' the CRC.
            If Fix(STD.SendDT.rxpo) >= 8 Then
                RTUDelchk = True : Exit Function
            Else
                RTUDelchk = False : Exit Function
            End If
        ElseIf Sn = "83" OrElse Sn = "86" OrElse Sn = "84" OrElse Sn = "90" Then
            ' These codes are function 03, 06, 04 or 10 with the high bit set, an exception reply
            ' of address, function, exception code and CRC, so 5 bytes.
            If Fix(STD.SendDT.rxpo) >= 5 Then
                RTUDelchk = True : Exit Function
            Else
                ' Any other function code never counts as complete, so Sendcomm waits until
                ' TimeOut and returns Nothing.
                RTUDelchk = False : Exit Function
            End If
        Else
            '不明　破棄
            RTUDelchk = False : Exit Function
        End If

    End Function


    '*******************************************************************************************************************
    ' 処理タイプ    ：通信関係
    ' 機能説明      ：コンストラクタ（クラスのインスタンスがつくられるときに呼ばれる）
    ' 関数名        ：New
    ' 戻り値        ：
    ' 機能説明      ：
    ' 備考　        ：　
    '*******************************************************************************************************************
    Public Sub New()
        ' COMMパラメータ初期設定　モデルで動作を追加
        STD.Comm.Port = "COM1"
        ' These defaults are written straight into STD and do not go through the setters. No
        ' validation runs, chrlen is not set, and the ComStat parameter bits are left as they
        ' were.
        STD.Comm.Speed = "9600"
        STD.Comm.Databit = "7"
        STD.Comm.Parity = System.IO.Ports.Parity.Even
        STD.Comm.Stopbit = StopBits.One
        STD.Comm.Handshake = Handshake.None
        STD.Comm.InputBufSize = 1024
        STD.Comm.OutputBufSize = 512
        ' A 100 ms default for the reply deadline and the drain wait.
        STD.Comm.TimeOut = 100
        STD.Comm.RThreshold = 1

        ' Clears Debugkey, so the wait loops pump UI messages unless EventsCheck is later set to
        ' True.
        ComStat = ComStat And (Not ComStatBit.Debugkey)  '20181001

        'デフォルトエンコード設定　SHIFT_JIS
        mcomm.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
    End Sub

    '****************************************************************************************************
    ' ＣＯＭメソッド定義ブロック
    '****************************************************************************************************

    '====================================================================================================
    ' 処理タイプ    ：通信関係
    ' 機能説明      ：受信バッファクリア
    ' 関数名        ：RecvBufClear
    ' 戻り値        ：なし
    ' 機能説明      ：受信バッファをクリアする
    ' 備考　        ：　
    '====================================================================================================
    Public Sub RecvBufClear()
        '受信データ消去
        '★★★備考★★★
        '受信バッファがUnicodeフォーマットなのかを　要確認
        mcomm.DiscardInBuffer()
    End Sub

    '====================================================================================================
    ' 処理タイプ    ：通信関係
    ' 機能説明      ：送信バッファクリア
    ' 関数名        ：SendBufClear
    ' 戻り値        ：なし
    ' 機能説明      ：送信バッファをクリアする
    ' 備考　        ：　
    '====================================================================================================
    Public Sub SendBufClear()
        ' SerialPort throws InvalidOperationException on discard while the port is closed, and
        ' this method does not catch it.
        mcomm.DiscardOutBuffer()
    End Sub

    '====================================================================================================
    ' 処理タイプ    ：通信関係
    ' 機能説明      ：ポートクローズ
    ' 関数名        ：PortClose
    ' 戻り値        ：なし
    ' 機能説明      ：ポートクローズ
    ' 備考　        ：　
    '====================================================================================================
    Public Sub PortClose()
        Dim sw As System.Diagnostics.Stopwatch

        ' Any exception from waiting or closing is swallowed, and the portopen bit then keeps its
        ' previous value.
        Try

            'すでにクローズしている場合は正常終了
            If mcomm.IsOpen = False Then
                ' An already-closed port only has its portopen bit cleared, so a later RWcomm
                ' refuses to send.
                ComStat = ComStat And (Not ComStatBit.portopen)
                Exit Sub
            End If

            'まだ終了していないデータがある限り待機する
            If mcomm.BytesToWrite <> 0 OrElse mcomm.BytesToRead <> 0 Then
                ' While data is still pending in either direction, the method waits up to TimeOut
                ' milliseconds for it to drain, always pumping UI messages, and then closes.
                sw = System.Diagnostics.Stopwatch.StartNew()
                sw.Start()
                Do
                    System.Windows.Forms.Application.DoEvents()
                Loop Until mcomm.BytesToWrite + mcomm.BytesToRead = 0 OrElse
                                        sw.ElapsedMilliseconds > STD.Comm.TimeOut
            End If

            '開いているときだけクローズを行う
            mcomm.Close()

            ' Clearing this bit makes RWcomm refuse to send until PortOpen succeeds again.
            ComStat = ComStat And (Not ComStatBit.portopen)


        Catch ex As Exception

        End Try

    End Sub

    '====================================================================================================
    ' 処理タイプ    ：通信関係
    ' 機能説明      ：ポートオープン
    ' 関数名        ：PortOpen
    ' 戻り値        ：なし
    ' 機能説明      ：ポートをオープンする
    ' 備考　        ：　
    '====================================================================================================
    Public Function PortOpen() As Boolean
        ' False is returned for a rejected parameter and after any exception. Only a successful
        ' Open returns True.
        Dim ret As Boolean = False
        Dim MyEventArg As New ComEventArgs
        Try

            'ポートがオープンしていたらクローズ処理を行う
            If mcomm.IsOpen = True Then
                ' An open port is closed first, so the settings below can be applied and the port
                ' reopened with them.
                mcomm.Close()
            End If

            'パラメータチェック
            If (ComStat And ComStatBit.NowPCHK_Port) Then
                ' A flagged parameter stops the open only while ComMsgChk is set. Then ComEvent
                ' carries codes 3 to 8 and False is returned. Without ComMsgChk the flagged value
                ' is passed on to the port, and any exception that causes goes to the Catch.
                MyEventArg.ErrMsg = My.Resources.msg003
                MyEventArg.ErrCode = 3
                If (ComStat And ComStatBit.ComMsgChk) Then
                    RaiseEvent ComEvent(Me, MyEventArg)
                    Return False
                End If
            End If
            If (ComStat And ComStatBit.NowPCHK_Baudrate) Then
                MyEventArg.ErrMsg = My.Resources.msg004
                MyEventArg.ErrCode = 4
                If (ComStat And ComStatBit.ComMsgChk) Then
                    RaiseEvent ComEvent(Me, MyEventArg)
                    Return False
                End If
            End If
            If (ComStat And ComStatBit.NowPCHK_Parity) Then
                MyEventArg.ErrMsg = My.Resources.msg005
                MyEventArg.ErrCode = 5
                If (ComStat And ComStatBit.ComMsgChk) Then
                    RaiseEvent ComEvent(Me, MyEventArg)
                    Return False
                End If
            End If
            If (ComStat And ComStatBit.NowPCHK_Databit) Then
                MyEventArg.ErrMsg = My.Resources.msg006
                MyEventArg.ErrCode = 6
                If (ComStat And ComStatBit.ComMsgChk) Then
                    RaiseEvent ComEvent(Me, MyEventArg)
                    Return False
                End If
            End If
            If (ComStat And ComStatBit.NowPCHK_Stopbit) Then
                MyEventArg.ErrMsg = My.Resources.msg007
                MyEventArg.ErrCode = 7
                If (ComStat And ComStatBit.ComMsgChk) Then
                    RaiseEvent ComEvent(Me, MyEventArg)
                    Return False
                End If
            End If
            If (ComStat And ComStatBit.NowPCHK_Handshake) Then
                MyEventArg.ErrMsg = My.Resources.msg008
                MyEventArg.ErrCode = 8
                If (ComStat And ComStatBit.ComMsgChk) Then
                    RaiseEvent ComEvent(Me, MyEventArg)
                    Return False
                End If
            End If

            'COMMポートの設定
            mcomm.PortName = STD.Comm.Port   'ポート
            ' The speed string is converted to Integer here, and a non-numeric value throws into
            ' the Catch. The data-bit string below is converted the same way.
            mcomm.BaudRate = STD.Comm.Speed  'ビット/秒（ボーレート）
            mcomm.Parity = STD.Comm.Parity   'パリティチェック
            mcomm.DataBits = STD.Comm.Databit      'データビット
            mcomm.StopBits = STD.Comm.Stopbit   'ストップビット
            mcomm.Handshake = STD.Comm.Handshake  'フロー制御
            mcomm.ReadBufferSize = STD.Comm.InputBufSize
            mcomm.WriteBufferSize = STD.Comm.OutputBufSize
            ' ReceivedBytesThreshold matters only to the DataReceived event. Sendcomm polls
            ' BytesToRead instead.
            If Type.GetType("Mono.Runtime") Is Nothing Then mcomm.ReceivedBytesThreshold = STD.Comm.RThreshold ' Mono's setter throws NotImplementedException

            mcomm.Open()                                'シリアルポートをオープン
            ' The portopen bit is set only after Open returns without throwing.
            ComStat = ComStat Or ComStatBit.portopen   '通信ポートをオープン
            Return True


        Catch ex As Exception

            '★★★既に使用されている(Portエラー)
            ComStat = ComStat And (Not ComStatBit.portopen)    '通信ポートオープンを取り消し
            ' An exception with a message reports that message with code 1. Otherwise the generic
            ' message with code 2 is used. Either way the event is raised only under ComMsgChk.
            If IsNothing(ex.Message) = True Then
                MyEventArg.ErrMsg = My.Resources.msg002
                MyEventArg.ErrCode = 2
                If (ComStat And ComStatBit.ComMsgChk) Then
                    RaiseEvent ComEvent(Me, MyEventArg)
                End If
            Else
                MyEventArg.ErrMsg = ex.Message
                MyEventArg.ErrCode = 1
                If (ComStat And ComStatBit.ComMsgChk) Then
                    RaiseEvent ComEvent(Me, MyEventArg)
                End If
            End If
        End Try

        Return ret

    End Function

    '****************************************************************************************************
    ' ＣＯＭプロパティ定義ブロック
    '****************************************************************************************************

    '=============================================================================
    '　各種チェック処理関数群
    '=============================================================================
    '--------------------------------------
    ' ポートのチェック
    '--------------------------------------
    Private Function FncPortCheck() As Boolean
        ' Accepts case-insensitively "COM" plus a number from 1 to 9, so "com3" and "COM03" pass
        ' while "COM10" and "COM0" fail.
        Dim hcp As String = STD.Comm.Port

        'COMxの確認
        hcp = hcp.ToUpper()
        ' The length test alone lets "COM1" through "COM99" pass, and the numeric range below
        ' narrows that.
        If hcp.Length < 4 OrElse hcp.Length > 5 Then
            Return False
        End If
        'COMまでの確認
        If hcp.IndexOf("COM") < 0 Then
            Return False
        End If
        ' A position of 1 is allowed here, but then Substring(3) includes "M" and the numeric test
        ' fails, so in practice "COM" must start the name.
        If hcp.IndexOf("COM") > 1 Then
            Return False
        End If

        '後ろ文字確認
        If IsNumeric(hcp.Substring(3)) = False Then
            Return False
        End If
        If Val(hcp.Substring(3)) < 1 Then
            Return False
        End If
        If Val(hcp.Substring(3)) > 9 Then
            Return False
        End If
        '
        Return True

    End Function

    '--------------------------------------
    ' 速度のチェック
    '--------------------------------------
    Private Function FncBaudCheck() As Boolean
        ' Only these five rates are valid. Each also sets chrlen, the pause before RTU sends. An
        ' unknown rate returns False and leaves chrlen at its previous value.
        Dim hcb As String = STD.Comm.Speed

        '速度の確認
        If hcb = "2400" Then
            STD.SendDT.chrlen = CS.rxchrlen2400
        ElseIf hcb = "4800" Then
            STD.SendDT.chrlen = CS.rxchrlen4800
        ElseIf hcb = "9600" Then
            STD.SendDT.chrlen = CS.rxchrlen9600
        ElseIf hcb = "19200" Then
            STD.SendDT.chrlen = CS.rxchrlen19200
        ElseIf hcb = "38400" Then
            STD.SendDT.chrlen = CS.rxchrlen38400
        Else
            Return False
        End If

        Return True
    End Function

    '--------------------------------------
    ' パリテイのチェック
    '--------------------------------------
    Private Function FncParityCheck() As Boolean
        ' None, Odd and Even pass, while Mark and Space are flagged.
        Select Case STD.Comm.Parity
            Case System.IO.Ports.Parity.None, System.IO.Ports.Parity.Odd, System.IO.Ports.Parity.Even
                Return True
            Case Else
        End Select
        Return False

    End Function

    '--------------------------------------
    ' データ bitのチェック
    '--------------------------------------
    Private Function FncDataBitCheck() As Boolean
        ' An exact string match, so values such as " 8" or "8.0" are rejected.
        If STD.Comm.Databit = "7" OrElse STD.Comm.Databit = "8" Then
            Return True
        End If

        Return False
    End Function

    '--------------------------------------
    ' ストップbitのチェック
    '--------------------------------------
    Private Function FncStopBitCheck() As Boolean

        ' Only One and Two pass.
        If STD.Comm.Stopbit = StopBits.One OrElse STD.Comm.Stopbit = StopBits.Two Then
            Return True
        End If

        Return False

    End Function

    '--------------------------------------
    ' フロー制御のチェック
    '--------------------------------------

    Private Function FncFlowCheck() As Boolean

        ' Every named Handshake value passes. Only an out-of-range cast value reaches Case Else.
        Select Case STD.Comm.Handshake
            Case Handshake.None, Handshake.XOnXOff, Handshake.RequestToSend,
                                                Handshake.RequestToSendXOnXOff
                Return True
            Case Else

                Return False
        End Select

    End Function

    '=============================================================================
    '　追加処理
    '=============================================================================

    Public Function GetNData(Optional ByVal StrRecv As String = Nothing, Optional ByVal n As Integer = 0) As String
        ' Returns the whole data area of a reply when n is 0, or the n-th data word (starting at
        ' 1) when n is 1 or more. An unknown layout or a word beyond the data gives "".
        Dim StrRet As String
        Dim bytes As Integer
        Dim RecvByte As Integer
        Dim RecvPos As Integer
        Dim ProgCommand As String
        Dim i As Integer

        Dim PROG_gp As String

        Dim StrNext As String

        '***受信データ列
        If StrRecv = Nothing Then
            ' VB compares a Nothing string as equal to "", so an empty argument also falls back to
            ' the last stored reply.
            StrRecv = STD.SendDT.OutBuffer
        End If

        '文字数
        RecvByte = Len(StrRecv)
        StrRet = ""
        '受信データ

        Select Case STD.Comm.Protocol

            ' A MEW reply of at least 13 characters has a 6-character header and 3 trailing
            ' characters (checksum and CR). Both are removed to leave the data.
            Case PRC._MEW
                'データ解析　MEWTOCOLフォーマット　読込
                If RecvByte >= 13 Then
                    '●受信データ処理
                    ProgCommand = Mid(StrRecv, 7, RecvByte - 9)
                    If n = 0 Then
                        '全データ転送　KV
                        StrNext = ""
                        ' Each 4-digit word has its two byte pairs swapped: "34127856" becomes
                        ' "12345678". Loop passes beyond the last word only add empty strings.
                        For i = 0 To (Len(ProgCommand) / 2) - 1
                            StrNext = StrNext & Mid(ProgCommand, 3 + i * 4, 2) & Mid(ProgCommand, 1 + i * 4, 2)
                        Next i
                        StrRet = StrNext
                    Else
                        bytes = 4 'データ単位バイト数
                        RecvByte = Len(ProgCommand)
                        ' Example: n = 2 starts at offset 4, so "34127856" gives "7856", which is
                        ' swapped to "5678".
                        RecvPos = (n - 1) * bytes
                        If (RecvPos + bytes) <= RecvByte Then
                            StrNext = Mid$(ProgCommand, RecvPos + 1, bytes)
                            '読込の時はエンディアン変換
                            StrRet = Mid$(StrNext, 3, 2) & Mid$(StrNext, 1, 2)
                        End If
                    End If
                End If

            ' Applies only when characters 4 and 5 hold function 03 or 04, just after ':' and a
            ' 2-digit address.
            Case PRC._ASCII
                'データ解析　MODBUS_ASCIIフォーマット　
                bytes = 4 'データ単位バイト数
                RecvByte = Len(StrRecv)
                '03h 04h
                If Mid(StrRecv, 4, 2) = "03" Or Mid(StrRecv, 4, 2) = "04" Then
                    'データが入っていたときの処理
                    RecvPos = (n + 1) * bytes
                    If n = 0 Then
                        ' The data starts after ':', address, function and byte count (7
                        ' characters). It drops 4 at the end: the LRC and CR LF.
                        StrRet = Mid$(StrRecv, 8, RecvByte - 11)
                    Else
                        If (RecvPos + bytes) < RecvByte Then
                            ' With n = 1, RecvPos is 8 and the first data word is returned. Each
                            ' higher n moves 4 characters on.
                            StrRet = Mid$(StrRecv, RecvPos, bytes)
                        End If
                    End If
                End If

            ' The stored RTU reply is hex text, so the function code sits at characters 3 and 4.
            Case PRC._RTU
                'データ解析　MODBUS_RTUフォーマット　
                bytes = 4 'データ単位バイト数
                RecvByte = Len(StrRecv)
                '03h 04h
                If Mid(StrRecv, 3, 2) = "03" Or Mid(StrRecv, 3, 2) = "04" Then
                    'データが入っていたときの処理
                    RecvPos = (n + 1) * bytes - 1
                    If n = 0 Then
                        ' The data follows the 6 digits of address, function and byte count. The
                        ' last 4 digits (the CRC) are dropped.
                        StrRet = Mid$(StrRecv, 7, RecvByte - 10)
                    Else
                        If (RecvPos + bytes) < RecvByte Then
                            ' RecvPos is 7 for n = 1, which is the first register, and grows by 4
                            ' for each step.
                            StrRet = Mid$(StrRecv, RecvPos, bytes)
                        End If
                    End If
                End If

            ' STX/ETX replies of at least 15 characters keep the text from character 9, without
            ' the last 3 characters (checksum and ETX).
            Case Else
                'データ解析 独自フォーマット　
                'プロトコル　自動で判定（？）
                If RecvByte >= 15 Then
                    '全データ転送
                    ProgCommand = Mid(StrRecv, 9, RecvByte - 11)
                    If n = 0 Then
                        StrRet = ProgCommand
                    Else
                        'n=0の時全てのオペランドを取り込む
                        PROG_gp = Mid$(StrRecv, 4, 1)

                        ' The fourth character sets the word width, 4 or 8 characters. Any other
                        ' character returns "" for every n of 1 or more.
                        Select Case PROG_gp
                            Case " ", """", "`", "a", "b", "$"
                                '001   A~F
                                bytes = 4
                            Case "!", "#", "c"
                                '0001A~F
                                bytes = 8
                            Case Else
                                GoTo Theend
                        End Select

                        'データ位置
                        RecvByte = Len(StrRecv)
                        ' Word n starts right after the 8-character header. For example, with
                        ' width 4, n = 2 starts at character 13.
                        RecvPos = 8 + ((n - 1) * bytes)

                        'データ存在　　　データは複数ある
                        If (RecvPos + bytes) <= RecvByte Then

                            StrRet = Mid$(StrRecv, RecvPos + 1, bytes)

                        End If
                    End If
                End If
        End Select

Theend:
        ' StrRet stays "" for short replies, unmatched function codes or out-of-range n.
        GetNData = StrRet

    End Function

    ''' <summary>
    ''' Counts whole data words in a reply and returns 0 if the data length is not an exact
    ''' multiple. The layout is chosen from the first character, not from the selected protocol, so
    ''' RTU hex text goes to the last branch.
    ''' </summary>
    Public Function isDataNum(Optional ByVal StrRecv As String = Nothing) As Integer

        Dim bytes As Integer
        Dim RecvByte As Integer
        Dim PROG_gp As String

        Dim ProgCommand As String

        isDataNum = 0

        '***受信データ列
        If StrRecv = Nothing Then
            StrRecv = STD.SendDT.OutBuffer
        End If
        '文字数
        RecvByte = Len(StrRecv)
        '受信データ

        If Left$(StrRecv, 1) = "%" Then
            '***MEWTOCOLフォーマット
            If RecvByte >= 13 Then
                '●受信データ処理
                ProgCommand = Mid(StrRecv, 7, RecvByte - 9)
                '1データの大きさ？
                bytes = 4 'データ単位バイト数
                ' Example: a MEW data area of 8 characters holds 2 words, while 10 characters give
                ' 0.
                RecvByte = Len(ProgCommand)
                If RecvByte Mod bytes = 0 Then
                    isDataNum = RecvByte \ bytes
                End If
            End If
        ElseIf Left$(StrRecv, 1) = ":" Then
            '***MODBUS　ASCIIフォーマット　シリアルPLCには無効　
            If RecvByte >= 15 Then
                '●受信データ処理
                ProgCommand = Mid(StrRecv, 8, RecvByte - 11)
                ' Modbus ASCII data is counted in 4-digit words from character 8, after the
                ' 7-character header, without the 4 trailing characters.
                bytes = 4
                RecvByte = Len(ProgCommand)
                If RecvByte Mod bytes = 0 Then
                    isDataNum = RecvByte \ bytes
                End If
            End If
        Else
            '***独自フォーマット　シリアルPLCと同じ
            'プロトコル　自動で判定（？）
            If RecvByte >= 15 Then
                '全データ転送
                ProgCommand = Mid(StrRecv, 9, RecvByte - 11)

                'n=0の時全てのオペランドを取り込む
                PROG_gp = Mid$(StrRecv, 4, 1)

                Select Case PROG_gp
                    Case " ", """", "`", "a", "b", "$"
                        '001   A~F
                        bytes = 4
                    Case "!", "#", "c"
                        '0001A~F
                        bytes = 8
                    Case Else
                        ' An unknown command character returns the default 0.
                        Exit Function
                End Select

                ' The width chosen above divides the data length. For example, 16 characters of
                ' 8-character words give 2.
                RecvByte = Len(ProgCommand)
                If RecvByte Mod bytes = 0 Then
                    isDataNum = RecvByte \ bytes
                End If
                '
            End If
        End If

    End Function
    '
    '
    Public Property SelectProtocol() As Integer
        Get
            ' Maps the enum back to the caller's numbering: _MEW (0) gives 1, _RTU (2) gives 3,
            ' and _TALVILIO (3) gives 0.
            Return (CInt(STD.Comm.Protocol) + 1) Mod 4
        End Get
        Set(ByVal value As Integer)
            ' The caller's numbers: 0 own format (TALVILIO), 1 MEW, 2 Modbus ASCII, 3 Modbus RTU.
            ' Example: 7 becomes 3 (RTU), and -1 becomes 0 (TALVILIO).
            STD.Comm.Protocol = CType((System.Math.Max(0, System.Math.Min(3, value)) + 3) Mod 4, PRC)
            '最大値・最小値の範囲に収める
        End Set
    End Property
    '
    '
    Public Property Sendwait() As Integer
        Get
            Return STD.Comm.Sendwait
        End Get
        Set(ByVal value As Integer)
            ' Clamped to the range 0 to 300 milliseconds, so -5 is stored as 0 and 1000 as 300.
            STD.Comm.Sendwait = System.Math.Max(0, System.Math.Min(300, value))
        End Set
    End Property
    '
    Public Property ComMsgCheck() As Boolean
        Get
            ' When set, parameter errors block PortOpen, and PortOpen raises ComEvent for its
            ' errors.
            Return (ComStat And ComStatBit.ComMsgChk) = ComStatBit.ComMsgChk
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                ComStat = ComStat Or ComStatBit.ComMsgChk
            Else
                ComStat = ComStat And (Not ComStatBit.ComMsgChk)
            End If
        End Set
    End Property
    '
    Public Property EventsCheck() As Boolean
        Get
            ' When set, the Debugkey bit stops Sendcomm's wait loops from pumping UI messages.
            ' PortClose pumps them regardless.
            Return (ComStat And ComStatBit.Debugkey) = ComStatBit.Debugkey
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                ComStat = ComStat Or ComStatBit.Debugkey
            Else
                ComStat = ComStat And (Not ComStatBit.Debugkey)
            End If
        End Set
    End Property

End Class
