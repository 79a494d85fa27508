Imports System.IO.Ports

'シリアル通信クラス　STDComm
Module Header

    '***通信パラメータ設定****************************************************************************************
    'シリアルポートの状態を表す
    Public Enum ProtocolMode
        ''' <summary>
        ''' Member order matches PRC. SelectProtocol numbers them 0 TALVILIO, 1 MEW, 2 ASCII, 3 RTU.
        ''' </summary>
        _MEW        'MEWTOCOLフォーマット
        _ASCII      'MODBUS　ASCII
        _RTU        'MODBUS  RTU
        _TALVILIO     '独自フォーマット
    End Enum

    '受信バッファ状態管理用構造体
    Public Structure STCOMDT
        ''' <summary>
        ''' The module-level STD holds the instance STDComm uses. RWcomm overwrites the request
        ''' fields on every call, and Sendcomm clears rxbff and rxpo before each send.
        ''' </summary>
        Dim OutBuffer As String         '送信バッファ
        Dim InBuffer As String          '受信バッファ
        Dim rxbff As String             '受信作業用バッファ
        ''' <summary>
        ''' Counts characters in rxbff. For RTU each received byte becomes one character, so it also
        ''' equals the byte count.
        ''' </summary>
        Dim rxpo As Integer             '受信データ数
        Dim strAdr As String            'アドレス
        Dim strSub As String            'サブアドレス
        Dim strCommand As String        'コマンド種類
        Dim strKoumoku As String        '読込む開始番号
        Dim strData As String           '書込みデータ
        Dim strDatanum As String        '読込コマンドのデータ数
        Dim strBytenum As String        'バイト数
        Dim Retry As Integer            'リトライ
        ''' <summary>
        ''' Milliseconds waited before an RTU frame is written. Only FncBaudCheck sets it, so it
        ''' stays 0 until BaudRate is assigned.
        ''' </summary>
        Dim chrlen As Integer           '受信間隔待機時間
    End Structure

    '通信パラメータ用構造体
    Public Structure COMMINF
        Dim Port As String              '通信ポート
        Dim Speed As String             '通信速度
        Dim Databit As String           'データビット
        Dim Parity As Parity            'パリティチェック有無
        Dim Stopbit As StopBits         'ストップビット
        Dim Handshake As Handshake      'フロー制御
        Dim InputBufSize As Integer     '受信バッファサイズ
        Dim OutputBufSize As Integer    '送信バッファサイズ
        ''' <summary>
        ''' Milliseconds. It bounds the write and the whole wait for a reply in Sendcomm.
        ''' </summary>
        Dim TimeOut As Integer          'タイムアウト
        Dim RThreshold As Integer       '受信しきい値
        Dim Protocol As PRC             '通信プロトコル
        ''' <summary>
        ''' Milliseconds paused before every send; the Sendwait property clamps it to 0..300.
        ''' </summary>
        Dim Sendwait As Integer         '文字列送信後に送信を待つ時間
    End Structure

    '通信データ用構造体
    Public Structure STCOM
        Dim Comm As COMMINF
        Dim SendDT As STCOMDT
    End Structure
    '***********************************************************************************************************
    'プロトコル
    Public Enum PRC
        _MEW        'MEWTOCOLフォーマット
        _ASCII      'MODBUS　ASCII
        _RTU        'MODBUS  RTU
        _TALVILIO     '独自フォーマット
    End Enum

    ''' <summary>
    ''' Bits in BuffStat. Sendcomm clears both before each send and accepts a reply only when both
    ''' are set.
    ''' </summary>
    Public Enum BuffStatBit As Integer
        rxing = 1                       '受信中
        rxed = 2                        '受信完了
    End Enum

    Public Enum ComStatBit As Integer
        ''' <summary>
        ''' When set, the wait loops skip Application.DoEvents and block the calling thread instead.
        ''' </summary>
        Debugkey = 2                    'デバッグキー
        mcommopend = 4                  '通信ポート開通中
        ''' <summary>
        ''' Each NowPCHK bit is set when the matching setter's check fails and cleared when it
        ''' passes.
        ''' </summary>
        NowPCHK_Port = 8                '通信パラメータ
        NowPCHK_Baudrate = 16
        NowPCHK_Parity = 32
        NowPCHK_Databit = 64
        NowPCHK_Stopbit = 128
        NowPCHK_Handshake = 256
        NowPCHK_Open = 512
        portopen = 1024                 '通信ポート正常オープン確認済
        ComMsgChk = 4096                'エラーメッセージ表示
    End Enum

    Public Enum CS As Integer
        comSendwait = 200               'コマンドワード送信後の受信間隔
        ''' <summary>
        ''' Milliseconds copied to STD.SendDT.chrlen by FncBaudCheck; slower speeds get longer
        ''' waits.
        ''' </summary>
        rxchrlen9600 = 4
        rxchrlen4800 = 7
        rxchrlen2400 = 15
        rxchrlen19200 = 2
        rxchrlen38400 = 1
    End Enum

    ''' <summary>
    ''' Little-endian UTF-16 that throws on invalid bytes. Received Shift_JIS bytes are converted
    ''' into it before becoming a string.
    ''' </summary>
    Public ReadOnly encUni As New System.Text.UnicodeEncoding(False, True, True)

    Public encSjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")

    '通信パラメータ
    Public STD As New STCOM

    '通信状態
    Public BuffStat As Integer
    ''' <summary>
    ''' These are module fields, so every STDComm instance shares one set of settings, buffers and
    ''' status bits.
    ''' </summary>
    Public ComStat As Integer


    'LRC2チェックサム計算（MEWTOCOLフォーマット用）
    Public Function Mkchecksum2(ByVal strData As String) As String
        ' Subtracts every character code from zero and keeps the last two hex digits. Example:
        ' "AB" gives -(65 + 66) = -131, Hex gives FFFFFF7D, and the result is "7D". Empty input
        ' gives "0", a single character.
        Dim intSum As Integer
        Dim i As Integer
        Dim strhex As String
        intSum = 0
        For i = 0 To strData.Length - 1
            intSum -= AscW(strData.Substring(i, 1))
        Next i

        strhex = Hex(intSum)
        strhex = Right(strhex, 2)

        Mkchecksum2 = strhex
    End Function

    'LRC3チェックサム計算（MODBUS　ASCIIフォーマット用）
    Public Function Mkchecksum3(ByVal strData As String) As String
        Dim intSum As Integer
        Dim i As Integer
        Dim strhex As String
        intSum = 0
        For i = 0 To strData.Length - 2 Step 2
            ' Each pair of hex digits is one byte, so any non-hex character throws.
            intSum -= Convert.ToInt32(strData.Substring(i, 2), 16)
        Next i
        intSum = intSum And &HFF
        ' Example: "0103" gives -(&H01 + &H03) = -4, which masks to &HFC, so the result is "FC".
        ' A masked sum below &H10 is padded to two digits.
        strhex = Hex(intSum)
        strhex = Right("0" & strhex, 2)

        Mkchecksum3 = strhex
    End Function

    '送信文字設定　RTU　初期化
    Public Function Mkchecksum4(ByVal strData As String) As String
        Dim intSum As Integer
        Dim intBff1 As Integer
        Dim Io As Integer
        Dim strhex As String

        ' CRC-16 as used by MODBUS RTU: start value FFFF, reflected polynomial A001, input read as
        ' two hex digits per byte.
        intSum = &HFFFF

        'CRC(model RTU) check sum calc
        For Io = 0 To strData.Length \ 2 - 1

            intBff1 = Val("&H" & strData.Substring(Io * 2, 2))
            intSum = intSum Xor intBff1

            For intBff1 = 0 To 7

                If intSum And &H1 Then
                    intSum = intSum >> 1
                    intSum = intSum Xor &HA001
                Else
                    intSum = intSum >> 1
                End If

            Next intBff1
        Next Io

        strhex = intSum.ToString("X4")

        ' The low CRC byte comes first, then the high byte, both as two hex digits. Example: CRC
        ' 1234 gives "3412".
        strhex = CStr(strhex.Substring(2, 2)) & CStr(strhex.Substring(0, 2))

        Mkchecksum4 = strhex
    End Function

    Public Function Mkchecksum5(ByVal strData As String) As String
        ' CRC of received RTU bytes (one character each), returned as the two CRC characters in
        ' the order they arrive, low byte first.
        Dim i As Integer
        Dim strHex As String
        For i = 0 To strData.Length - 1
            strHex &= Right("00" & Hex(AscW(strData.Substring(i, 1))), 2)
        Next i
        strHex = Mkchecksum4(strHex)
        Mkchecksum5 = ChrW(CInt("&H" & strHex.Substring(0, 2))) & ChrW(CInt("&H" & strHex.Substring(2, 2)))
    End Function

    'チェックサム計算（独自フォーマット用）
    '3.2.1	サムチェック
    '導入以前の旧製品のサムチェック方式を流用
    Public Function Mkchecksum(ByVal strData As String) As String
        Dim intSum As Integer
        Dim intBff1 As Integer
        Dim intBff2 As Integer
        Dim i As Integer
        Dim strhex5 As String
        Dim strhex2 As String
        Dim z As Integer
        Dim Y As Integer
        Dim X As Integer
        Dim IO As Integer
        Dim ZANSHIN As Integer
        Dim strhex As String

        z = 0
        Y = 0
        X = 0
        IO = 0
        ZANSHIN = 0


        ' Walks the text two characters per pass; the i = i + 1 in the body supplies the second
        ' step.
        For i = 0 To (strData.Length - 2)
            intBff1 = Asc(strData.Substring(i, 2))
            intBff2 = Asc(strData.Substring(i + 1, 1))
            intSum = intBff1 * 256 + intBff2

            z = intBff1
            ZANSHIN = z Mod 256
            IO = Fix(z / 256 + 0.00000001)

            Y = intBff2
            X = Y + ZANSHIN
            If X >= 256 Then
                intSum = IO + ZANSHIN + 1
            Else
                intSum = IO + ZANSHIN
            End If

            strhex5 = Hex(intSum)
            strhex2 = Right("00" & strhex5, 2)
            i = i + 1
        Next i

        ' The result is always two hex digits, zero-padded.
        strhex = Hex(intSum)
        strhex = Right("00" & strhex, 2)


        Mkchecksum = strhex
    End Function


End Module
