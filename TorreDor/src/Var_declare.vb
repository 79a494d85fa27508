' Declares, with no executable code, the global state the rest of the program reads and writes:
' display colors, serial port settings and protocol codes, item tables indexed by item number, the
' communication state variable, status bit masks, form layout records, and chart and logging
' buffers. Every member is a module-level field, constant, enum, structure or delegate type. Any
' code in the project can use them without the module name, and all of it sees one shared copy.
' Array bounds follow VB rules, where a bound n gives indices 0 to n. Several bounds are read from
' AdrNo and AdrNo_all as the module's fields initialize in declaration order. The only
' synchronization objects here are ObjLock and objMutex, and taking them is left to the code that
' uses these fields.
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports System.Drawing
Module Var_declare
    ''' <summary>
    ''' AddImgCallBack takes no arguments and returns an Image, and PicRefressCallBack takes none
    ''' and returns nothing. A method of either shape can be wrapped in one of these and passed to
    ''' Control.Invoke, so that it runs on the thread that owns the control.
    ''' </summary>
    Public Delegate Function AddImgCallBack() As Image
    Public Delegate Sub PicRefressCallBack()

    '-------------------------------------------------------------------------------
    '   Mutex変数の設定
    '--------------------------------------------------------------------------------
    Public objMutex As Mutex

    '-------------------------------------------------------------------------------
    '	定数定義
    '-------------------------------------------------------------------------------
    Public Const REGNAME1 As String = "SHINKO LORBEVIO"          'レジストリ用文字(レベル１)
    Public Const REGNAME2 As String = "TELRELOR-BCx01M"             'レジストリ用文字(レベル２)
    Public Const DataFile As String = "DadrBCS.dat"             'データファイル名（マイドキュメント上)
    Public TopPos As Integer
    Public LeftPos As Integer
    ''' <summary>
    ''' These colors are mutable fields rather than constants, so any code may change them at run
    ''' time. Color is a structure, so reading one into a local gives an independent copy.
    ''' EVT1Color, EVT2Color and HBColor all start at (160, 0, 0), while PVColor is (192, 0, 0).
    ''' </summary>
    Public EVT1Color As Color = Color.FromArgb(160, 0, 0) '暗い赤色設定
    Public EVT2Color As Color = Color.FromArgb(160, 0, 0) '暗い赤色設定
    Public UPColor As Color = Color.Red '赤色設定
    Public DOWNColor As Color = Color.Red '赤色設定
    Public ATColor As Color = Color.FromArgb(250, 220, 0) '黄色
    Public HBColor As Color = Color.FromArgb(160, 0, 0) '暗い赤色設定
    Public OUT1Color As Color = Color.FromArgb(0, 148, 49) '緑色設定
    Public OUT2Color As Color = Color.FromArgb(250, 220, 0) '黄色設定
    Public PVColor As Color = Color.FromArgb(192, 0, 0) '暗い赤色設定
    Public SVColor As Color = Color.FromArgb(0, 148, 49) '緑色設定
    Public ONLINEColor As Color = Color.Cyan
    Public COMERRColor As Color = Color.FromArgb(185, 50, 70)
    Public ButtonColor As Color = Color.FromArgb(198, 198, 198)
    Public comOKColor As Color = Color.FromArgb(11, 211, 24)
    Public ONColor As Color = Color.FromArgb(11, 211, 24)
    Public ONColor_yellow As Color = Color.FromArgb(255, 234, 76)

    ''' <summary>
    ''' Both counts are ordinary fields, not constants. They must stay declared above the arrays
    ''' that use them as bounds: module fields initialize in declaration order, so a bound read
    ''' before its initializer ran would be 0 and give a one-element array. Changing either value
    ''' later does not resize arrays that already exist.
    ''' </summary>
    Public AdrNo As Short = 117     'データテーブル数
    ''' <summary>
    ''' With bound 141, arrays sized by AdrNo_all have 142 slots, indices 0 to 141, which matches
    ''' Com_0000 through Com_0141 exactly. Arrays sized by AdrNo have 118 slots, indices 0 to 117.
    ''' </summary>
    Public AdrNo_all As Short = 141     'データテーブル数

    '----------------------------------
    'Com通信上変数定義
    '----------------------------------
    Friend Structure CMD_RW
        ''' <summary>
        ''' Pairs the read and the write command text for one request; SENDDT holds one of these in
        ''' strCommand.
        ''' </summary>
        Dim Read As String          'Read Command
        Dim Write As String         'Write Command
    End Structure
    ''' <summary>
    ''' The _ComRD pair has 19 slots (0 to 18) and the _block pair below has 201 slots (0 to 200).
    ''' Each String array is parallel to the Boolean array beside it, index for index.
    ''' </summary>
    Friend DataRD_block_ComRD(18) As String
    Friend DataKB_block_ComRD(18) As Boolean
    Friend DataRD_block(200) As String
    Friend DataKB_block(200) As Boolean
    ''' <summary>
    ''' DataRD holds one string per item number and DataKB holds a Boolean for the same index, so
    ''' DataRD(Com_0085) and DataKB(Com_0085) describe the same item.
    ''' </summary>
    Friend DataRD(AdrNo_all) As String
    Friend DataKB(AdrNo_all) As Boolean

    ''' <summary>
    ''' These per-item attribute tables all use the same item number as DataRD, so an item's full
    ''' description is read from the same index across all of them. The Short tables start at 0 and
    ''' the String tables at Nothing until they are filled.
    ''' </summary>
    Friend Com_Mno(AdrNo_all) As String         '項目(管理No)取得用
    Friend Com_Kmk(AdrNo_all) As String         '項目(管理No)取得用
    Friend Com_Sbt(AdrNo_all) As Short          '項目(制御下限表示位置)取得用
    Friend Com_Tbt(AdrNo_all) As Short          '項目(制御上限表示位置)取得用
    Friend Com_Min(AdrNo_all) As Short          '項目(設定下限)取得用
    Friend Com_Max(AdrNo_all) As Short          '項目(設定上限)取得用
    Friend Com_Skc(AdrNo_all) As Short          '項目(小数点位置)取得用
    Friend Com_Wrn(AdrNo_all) As Short          '項目(単位)取得用
    Friend Com_ODt(AdrNo_all) As Short          '項目(書込順)取得用
    ''' <summary>
    ''' Sized from AdrNo rather than AdrNo_all, so it covers items 0 to 117 only.
    ''' </summary>
    Friend BtnVisible(AdrNo) As Boolean         '表示上ボタンVisible On / Off 設定
    ''' <summary>
    ''' Index n is a .NET custom numeric format with n digits after the point. For example,
    ''' 12.3.ToString(arrTen(2)) gives "12.30", and arrTen(0) rounds to a whole number. Only indices
    ''' 0 to 3 exist, so a digit count of 4 or more is out of range.
    ''' </summary>
    Friend arrTen() As String = New String() {"0", "0.0", "0.00", "0.000"}
    ''' <summary>
    ''' Holds fifteen item numbers, all between 7 and 125 and so inside the 0 to 141 range of the
    ''' AdrNo_all tables. Array.IndexOf(time_type_com_no, n) returns -1 when n is not in the list.
    ''' </summary>
    Friend time_type_com_no() As Short = New Short() {7, 10, 13, 16, 19, 22, 25, 28, 31, 104, 110, 111, 113, 114, 125}

    Friend Count As Integer
    Public count_block As Integer
    Public RD_PRS_number As Integer
    Public Const PRS_number As Integer = 1736

    ''' <summary>
    ''' Created with New during initialization, so before anything adds to it, it is an empty list
    ''' rather than Nothing.
    ''' </summary>
    Friend RunKmkArr As New List(Of Short)

    Public download_flag As Boolean = False
    Public notset_flag As Boolean = False

    '-------------------------------------------------------------------------------
    'コマンドシーケンス用変数(変数CommStateが実行される順に遷移、DOWAITで終端)
    '-------------------------------------------------------------------------------
    Friend Enum CState As Int32
        ''' <summary>
        ''' Members have no explicit values, so each takes its position, from DOWAIT 0 to DOCONF 15,
        ''' as the numbered comments record. Inserting or reordering a member renumbers every member
        ''' after it, and with it any integer value stored or compared elsewhere.
        ''' </summary>
        DOWAIT  '0 : 励起シーケンス待ち
        DOOPEN  '1：通信ポートオープン
        DOCOMSET    '2 : コマンドの初期設定中
        DOPORT  '3：通信ポートオープン
        DOREAD
        DOREAD_CHANGEDADD
        DOALLSET        '6:ブロックデータ設定
        DOSPEED     '7:通信速度設定
        DONONC5     '8:次サンプリング時間のタイマーセット
        DOC5CHK     '9:タイマー立ち上がり待ち
        DOPRS
        DOINIT      '11：初期化処理
        DOONLINE
        DOCHECK
        DOSHOW      'シフトレジスタ(送信データ設定中)
        DOCONF      '15：deviceからの応答チェック中

    End Enum
    ''' <summary>
    ''' Starts as DOWAIT because an enum field defaults to 0.
    ''' </summary>
    Friend CommState As CState

    ''' <summary>
    ''' Each Com_ constant equals its own number, from 0 to 141, which gives 142 names that index
    ''' the AdrNo_all tables. For example, DataRD(Com_0085) is DataRD(85).
    ''' </summary>
    Public Const Com_0000 As Short = 0
    Public Const Com_0001 As Short = 1
    Public Const Com_0002 As Short = 2
    Public Const Com_0003 As Short = 3
    Public Const Com_0004 As Short = 4
    Public Const Com_0005 As Short = 5
    Public Const Com_0006 As Short = 6
    Public Const Com_0007 As Short = 7
    Public Const Com_0008 As Short = 8
    Public Const Com_0009 As Short = 9
    Public Const Com_0010 As Short = 10
    Public Const Com_0011 As Short = 11
    Public Const Com_0012 As Short = 12
    Public Const Com_0013 As Short = 13
    Public Const Com_0014 As Short = 14
    Public Const Com_0015 As Short = 15
    Public Const Com_0016 As Short = 16
    Public Const Com_0017 As Short = 17
    Public Const Com_0018 As Short = 18
    Public Const Com_0019 As Short = 19
    Public Const Com_0020 As Short = 20
    Public Const Com_0021 As Short = 21
    Public Const Com_0022 As Short = 22
    Public Const Com_0023 As Short = 23
    Public Const Com_0024 As Short = 24
    Public Const Com_0025 As Short = 25
    Public Const Com_0026 As Short = 26
    Public Const Com_0027 As Short = 27
    Public Const Com_0028 As Short = 28
    Public Const Com_0029 As Short = 29
    Public Const Com_0030 As Short = 30
    Public Const Com_0031 As Short = 31
    Public Const Com_0032 As Short = 32
    Public Const Com_0033 As Short = 33
    Public Const Com_0034 As Short = 34
    Public Const Com_0035 As Short = 35
    Public Const Com_0036 As Short = 36
    Public Const Com_0037 As Short = 37
    Public Const Com_0038 As Short = 38
    Public Const Com_0039 As Short = 39
    Public Const Com_0040 As Short = 40
    Public Const Com_0041 As Short = 41
    Public Const Com_0042 As Short = 42
    Public Const Com_0043 As Short = 43
    Public Const Com_0044 As Short = 44
    Public Const Com_0045 As Short = 45
    Public Const Com_0046 As Short = 46
    Public Const Com_0047 As Short = 47
    Public Const Com_0048 As Short = 48
    Public Const Com_0049 As Short = 49
    Public Const Com_0050 As Short = 50
    Public Const Com_0051 As Short = 51
    Public Const Com_0052 As Short = 52
    Public Const Com_0053 As Short = 53
    Public Const Com_0054 As Short = 54
    Public Const Com_0055 As Short = 55
    Public Const Com_0056 As Short = 56
    Public Const Com_0057 As Short = 57
    Public Const Com_0058 As Short = 58
    Public Const Com_0059 As Short = 59
    Public Const Com_0060 As Short = 60
    Public Const Com_0061 As Short = 61
    Public Const Com_0062 As Short = 62
    Public Const Com_0063 As Short = 63
    Public Const Com_0064 As Short = 64
    Public Const Com_0065 As Short = 65
    Public Const Com_0066 As Short = 66
    Public Const Com_0067 As Short = 67
    Public Const Com_0068 As Short = 68
    Public Const Com_0069 As Short = 69
    Public Const Com_0070 As Short = 70
    Public Const Com_0071 As Short = 71
    Public Const Com_0072 As Short = 72
    Public Const Com_0073 As Short = 73
    Public Const Com_0074 As Short = 74
    Public Const Com_0075 As Short = 75
    Public Const Com_0076 As Short = 76
    Public Const Com_0077 As Short = 77
    Public Const Com_0078 As Short = 78
    Public Const Com_0079 As Short = 79
    Public Const Com_0080 As Short = 80
    Public Const Com_0081 As Short = 81
    Public Const Com_0082 As Short = 82
    Public Const Com_0083 As Short = 83
    Public Const Com_0084 As Short = 84
    Public Const Com_0085 As Short = 85
    Public Const Com_0086 As Short = 86
    Public Const Com_0087 As Short = 87
    Public Const Com_0088 As Short = 88
    Public Const Com_0089 As Short = 89
    Public Const Com_0090 As Short = 90
    Public Const Com_0091 As Short = 91
    Public Const Com_0092 As Short = 92
    Public Const Com_0093 As Short = 93
    Public Const Com_0094 As Short = 94
    Public Const Com_0095 As Short = 95
    Public Const Com_0096 As Short = 96
    Public Const Com_0097 As Short = 97
    Public Const Com_0098 As Short = 98
    Public Const Com_0099 As Short = 99
    Public Const Com_0100 As Short = 100
    Public Const Com_0101 As Short = 101
    Public Const Com_0102 As Short = 102
    Public Const Com_0103 As Short = 103
    Public Const Com_0104 As Short = 104
    Public Const Com_0105 As Short = 105
    Public Const Com_0106 As Short = 106
    Public Const Com_0107 As Short = 107
    Public Const Com_0108 As Short = 108
    Public Const Com_0109 As Short = 109
    Public Const Com_0110 As Short = 110
    Public Const Com_0111 As Short = 111
    Public Const Com_0112 As Short = 112
    Public Const Com_0113 As Short = 113
    Public Const Com_0114 As Short = 114
    Public Const Com_0115 As Short = 115
    Public Const Com_0116 As Short = 116
    Public Const Com_0117 As Short = 117
    Public Const Com_0118 As Short = 118
    Public Const Com_0119 As Short = 119
    Public Const Com_0120 As Short = 120
    Public Const Com_0121 As Short = 121
    Public Const Com_0122 As Short = 122
    Public Const Com_0123 As Short = 123
    Public Const Com_0124 As Short = 124
    Public Const Com_0125 As Short = 125
    Public Const Com_0126 As Short = 126
    Public Const Com_0127 As Short = 127
    Public Const Com_0128 As Short = 128
    Public Const Com_0129 As Short = 129
    Public Const Com_0130 As Short = 130
    Public Const Com_0131 As Short = 131
    Public Const Com_0132 As Short = 132
    ''' <summary>
    ''' Int16 is the same type as Short, so these declarations behave exactly like the ones above.
    ''' </summary>
    Public Const Com_0133 As Int16 = 133
    Public Const Com_0134 As Int16 = 134
    Public Const Com_0135 As Int16 = 135
    Public Const Com_0136 As Int16 = 136
    Public Const Com_0137 As Int16 = 137
    Public Const Com_0138 As Int16 = 138
    Public Const Com_0139 As Int16 = 139
    Public Const Com_0140 As Int16 = 140
    Public Const Com_0141 As Int16 = 141

    Public StepEnd As Boolean       'ステップ終了フラグ
    '-------------------------------------------------------------------------------
    '   フラグビット用定数定義
    '-------------------------------------------------------------------------------
    Public Const B0 As Short = CType(&H1S, Short)
    ''' <summary>
    ''' Each Bn is the single-bit mask 2^n; for example, B1 is 2 and B10 is 1024. To test a bit, use
    ''' (value And Bn) &lt;&gt; 0.
    ''' </summary>
    Public Const B1 As Short = CType(&H2S, Short)
    Public Const B2 As Short = CType(&H4S, Short)
    Public Const B3 As Short = CType(&H8S, Short)
    Public Const B4 As Short = CType(&H10S, Short)
    Public Const B5 As Short = CType(&H20S, Short)
    Public Const B6 As Short = CType(&H40S, Short)
    Public Const B7 As Short = CType(&H80S, Short)
    Public Const B8 As Short = CType(&H100S, Short)
    Public Const B9 As Short = CType(&H200S, Short)
    Public Const B10 As Short = CType(&H400S, Short)
    Public Const B11 As Short = CType(&H800S, Short)
    Public Const B12 As Short = CType(&H1000S, Short)
    Public Const B13 As Short = CType(&H2000S, Short)
    Public Const B14 As Short = CType(&H4000S, Short)
    ''' <summary>
    ''' &amp;H8000S is -32768 as a Short, which is the sign bit. A test such as (value And B15) &gt;
    ''' 0 is therefore never true; compare with &lt;&gt; 0 instead.
    ''' </summary>
    Public Const B15 As Short = CType(&H8000S, Short)

    'Output Status Flag
    Public Const AT_bit As Short = CType(512S, Short)       'D01
    ''' <summary>
    ''' These are the same single bits as B9 to B15: AT_bit is B9, ATS_bit is B10, programmode_bit
    ''' is B11, run_bit is B12, UP_bit is B13, DOWN_bit is B14 and Pend_bit is B15.
    ''' </summary>
    Public Const ATS_bit As Short = CType(1024S, Short)     'D01
    Public Const UP_bit As Short = CType(8192S, Short)        'D05
    Public Const DOWN_bit As Short = CType(16384S, Short) 'D06
    Public Const programmode_bit As Short = CType(2048S, Short)
    Public Const run_bit As Short = CType(4096S, Short)
    Public Const Pend_bit As Short = CType(&H8000S, Short)

    ''' <summary>
    ''' This group reuses bit positions from the group above: hold_bit equals DOWN_bit, wait_bit
    ''' equals UP_bit, manuauto_bit equals ATS_bit and outoff_bit equals AT_bit, while USB_bit is
    ''' B8. A value alone cannot tell the two groups apart; the meaning depends on which status word
    ''' it is tested against.
    ''' </summary>
    Public Const hold_bit As Short = CType(&H4000S, Short)
    Public Const wait_bit As Short = CType(&H2000S, Short)
    Public Const manuauto_bit As Short = CType(&H400S, Short)
    Public Const outoff_bit As Short = CType(&H200S, Short)
    Public Const USB_bit As Short = CType(&H100S, Short) ' USB ON bit

    '----------------------------------------------------------------------------------
    '１．外部機器（内部変数）を構成する構造体定義
    '----------------------------------------------------------------------------------
    Friend InpSens() As Short = New Short() {-200, 1370, -250, 1420, -2000, 4000, -2500, 4500, -200, 1000, -250, 1050, 0, 1760, -50, 1810, _
        0, 1760, -50, 1810, 0, 1820, -50, 1870, -200, 800, -250, 850, -2000, 4000, -2500, 4500, _
        -200, 1300, -250, 1350, 0, 1390, -50, 1440, 0, 2315, -50, 2365, -2000, 8500, -2105, 9000, _
        -2000, 5000, -2070, 5500, -200, 850, -210, 900, -200, 500, -207, 550, -328, 2498, -428, 2598, _
        -3280, 7520, -4280, 8520, -328, 1832, -428, 1932, 32, 3200, -132, 3300, 32, 3200, -132, 3300, _
        32, 3308, -132, 3408, -328, 1472, -428, 1572, -3280, 7520, -4280, 8520, -328, 2372, -428, 2472, _
        32, 2534, -132, 2634, 32, 4199, -132, 4299, -3280, 15620, -3469, 16620, -3280, 9320, -3406, 10320, _
        -328, 1562, -347, 1662, -328, 932, -341, 1032, -2000, 10000, -2120, 11200, -2000, 10000, -2120, 11200, _
        -2000, 10000, -2120, 11200, -2000, 10000, -2120, 11200, -2000, 10000, -2120, 11200, -2000, 10000, -2120, 11200}

    '----------------------------------------------------------------------------------
    '２．マルチドロップ通信設定条件
    '----------------------------------------------------------------------------------
    Public BCSPort As MeldeBex.STDComm                      'STDcomの使用

    ''' <summary>
    ''' Most port settings are held as strings, while Protocol, TimeOut and Sendwait are Short.
    ''' DemoMode defaults to False.
    ''' </summary>
    Friend Structure COMSET     '通信環境構造体
        Dim Protocol As Short       '通信のプロトコル
        Dim Port As String          'ポート
        Dim Speed As String         '通信速度
        Dim Databit As String       'データビット
        Dim Stopbit As String       'ストップビット
        Dim Parity As String        'パリティ
        Dim TimeOut As Short        'タイムアウト時間
        Dim Sendwait As Short       '送信待ち時間
        Dim Retry As String         'リトライ数
        Dim SendAdr As String       '送信先アドレス
        Dim DemoMode As Boolean
    End Structure
    ''' <summary>
    ''' Both variables are of the structure type, so PortPr_temp = PortPr copies every field, and
    ''' later edits to one leave the other unchanged.
    ''' </summary>
    Friend PortPr, PortPr_temp As COMSET   'マルチ通信条件設定用PortPrを定義

    ''' <summary>
    ''' These are the standard ASCII control codes, stored as Short, so building a character from
    ''' one needs a conversion such as ChrW(STX).
    ''' </summary>
    Public Const STX As Short = 2               'STXコード
    Public Const ETX As Short = 3               'ETXコード
    Public Const ACK As Short = 6               'ACKコード
    Public Const NAK As Short = 21              'NAKコード
    Public Const ESC As Short = 27              'ESCコード

    '---------------------------------------------------------------------------
    '   内部変数
    '---------------------------------------------------------------------------
    Public ComStat As Short                  '通信状態
    ''' <summary>
    ''' SyncLock ObjLock blocks anywhere in the program exclude each other across threads because
    ''' they all lock this same instance. It is created during initialization and must not be
    ''' replaced; otherwise code holding the old instance and code holding the new one would no
    ''' longer exclude each other.
    ''' </summary>
    Public ObjLock As New Object
    '---------------------------------------------------------------------
    '   内部フラグ Public flag
    '---------------------------------------------------------------------
    Public loading_error As Boolean = False  'データ読み込みフラグ
    Public offline_flg As Boolean = False 'オフライン中のフラグ
    Public onlining_error As Boolean = False
    Public DataRDcom_0085_temp As String
    Public DataRDcom_0133_temp As String
    Public graphupdate_flg As Boolean = False  'グラフ表示フラグ
    Public opening_flag As Boolean = False     'オープニング中フラグ
    Public comsetend As Boolean = False        '通信中ロックフラグ
    Public doonline_flg As Boolean = False
    Public dooffline_flg As Boolean = False
    Public response_wait As Boolean = False
    Public writting_comerror As Boolean = False '書込中onlinetime計測中フラグ
    Public reading_comerror As Boolean = False '書込中onlinetime計測中フラグ
    Public shokichi_flg As Boolean = False
    Public kishuchigau_online As Boolean = False
    Public reread_flg As Boolean = False
    Public kihenkoukmk_readflg As Boolean = False
    Public gooutcheckcom_flg As Boolean = False
    Public com_property_flag As Boolean = False
    ''' <summary>
    ''' The values are 0, 1 and 2, taken from declaration order.
    ''' </summary>
    Enum RDFs
        _NoneFile = 0
        _ReadFile
        _BCxFile
    End Enum
    '----------------------------------------------------------------------
    '   起動・制御フラグ Public flag
    '----------------------------------------------------------------------
    Public repeatnochange0 As Boolean = False
    ''' <summary>
    ''' These status words default to 0, which has none of the bit masks above set.
    ''' </summary>
    Public MonStat As Short
    Public RunStat As Short
    Public MonStat2 As Short
    Public OckStat As Short
    Public Ockstat2 As Short
    Friend KmkSet As Short = CType(0, Short)
    '-------------------------------------------------------------------------------
    '   動作内部用変数
    '-------------------------------------------------------------------------------
    Friend Structure ControlPositionType
        ''' <summary>
        ''' Holds one control's saved layout and text. Font is a reference type, so copying this
        ''' structure copies a reference to the same Font object rather than creating a new font.
        ''' Fontcolor and Fontcolor_on are Long, not Color.
        ''' </summary>
        Dim Left As Single
        Dim Top As Single
        Dim Width As Single
        Dim Height As Single
        Dim FontSize As Single
        Dim FontName As String
        Dim Fontcolor As Long
        Dim TextAlign As String
        Dim Text As String
        Dim Shape As String
        Dim order As Single
        Dim text_off As String
        Dim text_on As String
        Dim Fontcolor_on As Long
        Dim FontStyle As FontStyle
        Dim Name As String
        Dim Font As Font
    End Structure
    ''' <summary>
    ''' Bound 400 gives 401 records per array, indices 0 to 400. Because the element type is a
    ''' structure, each array is an independent table of records.
    ''' </summary>
    Public MainFrm(400) As ControlPositionType
    Public MainFrm_HasChi1(400) As ControlPositionType
    Public MainFrm_HasChi2(400) As ControlPositionType
    Public MainFrm_HasChi3(400) As ControlPositionType
    Public MainFrm_HasChi4(400) As ControlPositionType
    Public MainFrm_HasChi5(400) As ControlPositionType
    ''' <summary>
    ''' Each Dim of the form a, b As Single declares both names as Single.
    ''' </summary>
    Public Main_Wid, Main_Hei As Single '親画面のX,Y軸
    Public Main_WidSave, Main_HeiSave As Single
    Public Tab_Main_Wid, Tab_Main_Hei As Single
    Public x_scale, y_scale As Single
    ''' <summary>
    ''' Three entries, indices 0 to 2.
    ''' </summary>
    Public ToolStip_Wei(2) As Single
    Public comsetflg As Boolean = False
    '-------------------------------------------------------------------------------
    '   コマンド制御用変数
    '-------------------------------------------------------------------------------
    Friend ReadStat As Boolean, RDFStat As Short   'データ読込
    Friend MultiStat As Short
    Friend MonRUNSTAT As Short
    Public STATUS As Short
    Public STATUS2 As Short
    Public OPUSE As Short
    Public OPUSENew As Short
    Public SETTYPENew As Short
    Public [OPtemp] As Short
    Public [SEtemp] As Short
    Public SETTYPE As Short
    Public Err_STATUS As Short
    '-------------------------------------------------------------------------------
    '   内部関数
    '-------------------------------------------------------------------------------
    '#1.2 形式定義 制御(CNT),単独(S/P),Multi
    Friend Enum Ecst As Integer
        ''' <summary>
        ''' Several names share a value: _OnOff equals _OK (0), _P equals _NonCmd (1), _PI equals
        ''' _NonItem (2), _PD equals _OutRange (3), _PID equals _ATStat (4) and _empty equals
        ''' _NonRespon (6). A comparison such as GetOK = Ecst._OK is therefore also true for _OnOff,
        ''' and converting such a value to text does not show which name was meant. _NG is 99.
        ''' </summary>
        _NG = &H63S    '99 エラーコード
        _OK = &H0S
        _NonCmd = &H1S
        _NonItem = &H2S
        _OutRange = &H3S
        _ATStat = &H4S
        _KeyStat = &H5S
        _NonRespon = &H6S
        _チェックサムエラー = &H7S
        _empty = &H6S
        _OnOff = &H0S
        _P = &H1S
        _PI = &H2S
        _PD = &H3S
        _PID = &H4S
    End Enum
    ''' <summary>
    ''' One record per request. Being a structure, passing it ByVal or copying it into a local gives
    ''' a separate copy, so changes reach the original only through ByRef or by assigning the copy
    ''' back.
    ''' </summary>
    Friend Structure SENDDT '送信データ用 構造体
        Dim strAdr As String
        Dim strSub As String
        Dim strCommand As CMD_RW    'CMD_READ
        Dim strKoumoku As String    '項目数
        Dim strDatanum As String    'データ数
        Dim strBytenum As String   'バイト数
        Dim strData As String    'データ
        Dim Retry As Integer
        Dim KmkCt As Integer
        Dim strSend As String
        Dim strRecv As String
        ''' <summary>
        ''' Until assigned, this defaults to Ecst._OK (value 0), so a fresh record already reads as
        ''' success.
        ''' </summary>
        Dim GetOK As Ecst
        Dim shtKmk As String            '項目
        Dim shtData As String        'データ
        Dim datasuu As Short        '項目数
        Dim x1 As Integer
        Dim y1 As Integer
        Dim Ds As Integer       'データ位置指定
        Dim PT As Integer       'ポインタ指定
        Dim ST As Integer       'ステータス指定
        Dim DsSource As Integer    'データ位置指定
        Dim RDFail As Boolean   'ファイル読込制御(読込時)
    End Structure

    '-------------------------------------------------------------------------------
    '   分類、項目番号定数
    '-------------------------------------------------------------------------------
    Public Enum GKmk As Integer
        ''' <summary>
        ''' Block numbers 201 to 224 lie above the 0 to 141 item numbers, so no block code shares a
        ''' value with an item code, except _ALLBLK, which is 0 like Com_0000.
        ''' </summary>
        _ALLBLK = 0
        _CH1BLK = 201
        _CH2BLK = 202
        _OPTBLK = 203
        _BLKBLK = 204
        _PTBLK = 205
        _PIDBLK = 206
        _WAITBLK = 207
        _EVTBLK = 208
        _OUTBLK = 209
        _TSBLK = 210
        _RPBLK = 211
        _TIM1BLK = 212
        _PID1BLK = 213
        _TS1BLK = 214
        _TS2BLK = 215
        _TS3BLK = 216
        _TS4BLK = 217
        _TS5BLK = 218
        _TS6BLK = 219
        _TS7BLK = 220
        _TS8BLK = 221
        _WAIT1BLK = 222
        _ALM1BLK = 223
        _OUT1BLK = 224
    End Enum

    '  prtc_用  irqc_用
    '1	D201:制御
    '2	D202:プログラム
    '0 D200:動作通常時多重割込 データ数0、コマンドエラー 1 
    '0 D210:操作部 多重割込みデータ数0、コマンドエラー 1 0
    '0 D220:シリアル通信異常
    '0 D0:常時

    '単位構造体
    Friend Structure OCKTYPE
        ''' <summary>
        ''' Nests SENDDT, PARASET and HANI by value, so OCK holds all of them inline rather than by
        ''' reference.
        ''' </summary>
        Dim Sdt As SENDDT
        Dim strSend As String
        Dim strRecv As String
        Dim GetOK As Ecst
        Dim PID As Ecst
        Dim UDS As PARASET
        Dim SHI As HANI
        Dim USBErrCt As Integer
    End Structure
    ''' <summary>
    ''' This is the single global instance. Because it is a field, nested members can be set in
    ''' place, as in OCK.Sdt.Retry = 0, whereas copying OCK.Sdt to a local and changing the copy
    ''' leaves OCK untouched.
    ''' </summary>
    Friend OCK As OCKTYPE

    Friend Structure PARASET '単位
        Dim DispLow As Single
        Dim DispHeight As Single
        Dim RatedLow As Single
        Dim RatedHeight As Single
        Dim InputSpan As Single
        Dim Point As Short
        Dim sensor As Short
    End Structure
    '数値範囲
    ' 基本設定
    '単位構造体
    Friend Structure HANI
        '設定値単位 構造体
        Dim LowSet As Single
        Dim HightSet As Single
        Dim LowSet_mul As Single
        Dim HightSet_mul As Single
        Dim LowSet2 As Single
        Dim HightSet2 As Single
        Dim InputRenewal As Boolean
        Dim BlockRenewal As Boolean
        Dim DigitSet As Short
    End Structure
    '-------------------------------------------------------------------------------
    '   チャート設定用変数
    '-------------------------------------------------------------------------------
    Public chart_set As Integer = 0 'チャート機能中フラグ
    Public onoffenable_flg As Boolean = False
    Public download_menu_flg As Boolean = False
    Public BCx_width As Double
    Public BCx_height As Double
    Public BCx_top As Double
    Public BCx_left As Double
    Public junban As Integer = 0
    ''' <summary>
    ''' Bound 500 gives 501 records, indices 0 to 500.
    ''' </summary>
    Public Controlproperty(500) As ControlPositionType
    Public ConnectNo As Integer
    Public Const DataFile3 As String = "Trace.dat"              'データファイル名（マイドキュメント上)
    Public path As String
    Public Logging_Count As Integer    'ロギング書込回数予定
    Public UctPStat As Short
    Public Graph_number As Integer
    Public Graph_display As Integer
    ''' <summary>
    ''' The Graph_ arrays with bound 5 have six entries each, indices 0 to 5, and are parallel by
    ''' index.
    ''' </summary>
    Public Graph_name(5) As String
    Public Graph_data(5) As String
    Public Graph_unit(5) As String
    Public Graph_range_min(5) As String
    Public Graph_range_max(5) As String
    Public Graph_syousuten(5) As Integer
    Public Graph_choose(5) As Integer
    Public Graph_SH(5) As String
    Public Graph_SL(5) As String
    Friend Graph_Colour(5) As String
    Friend ChartColor As String
    Friend ChartSH As String
    Friend ChartSL As String
    Friend ChartToubun As String
    Friend ChartFulltime As String
    Friend ChartFulltime_draw As String
    Friend ChartFulltime_draw_m As String
    Friend ChartSyousuten As String
    Friend ChartTani As String
    Friend kukaku(5) As String
    Friend youso(5) As String
    Friend yousonumber(5) As String
    Friend TimeCount As String
    Friend PaintCount As String
    Friend Time As String
    Friend nichikan As String
    Friend months As String
    Friend readyear As String
    Friend readmonth As String
    Friend readday As String
    Public hournow As Int16
    Public logtime As Int16
    Friend days As String
    Friend hour1 As Integer
    Friend hour2 As Integer
    Friend hours As Integer

    Private picBox As PictureBox
    Private pnlUp As Panel
    Private pnlDn As Panel
    Public bMap As Bitmap
    Public txtlog As String
    ''' <summary>
    ''' A three-dimensional string table of 31 x 7 x 86401 slots, 18,749,017 references in all. At 8
    ''' bytes per reference in a 64-bit process, that is about 150 MB, allocated when the module's
    ''' fields first initialize, even though every slot starts as Nothing.
    ''' </summary>
    Public databf(30, 6, 86400) As String
    ''' <summary>
    ''' Has 86401 entries, matching the last dimension of databf.
    ''' </summary>
    Public iLine() As Short = New Short(86400) {}
    ''' <summary>
    ''' Min, Max and Average have six entries each, indices 0 to 5.
    ''' </summary>
    Public Min(5) As Double
    Public Max(5) As Double
    Public Average(5) As Double
    ''' <summary>
    ''' Twelve entries, indices 0 to 11.
    ''' </summary>
    Public G_count(11) As Double
    Public graph_sum(11) As Double
    Public jiku_change As Integer
    Public wide As Integer
    Public display As Integer
    Public LogErrflg As Boolean
 
    Friend ptSelect, [ptSelect_temp] As Short
    Public full_screen_flag As Boolean
    Public chart_selected_row As Integer
    Public now_nichikan As Integer
    Public Chart_option(5) As Boolean
    Public Logging_name_strs() As String
    Public Logging_tani_strs() As String
    Public Logging_range_max(5) As String
    Public Logging_range_min(5) As String
    Public Logging_SH(5) As String
    Public Logging_SL(5) As String
    Public Logging_syousuten(5) As Short
    Public Logging_data(5) As String
    Public Graph_set_flag As Boolean
    Public Graph_set_number As Integer
    Public Graph_set_number_x As Integer
    Public Graph_set_number_y As Integer
    Public Graph_set_SH As String
    Public Graph_set_SL As String
    Public Graph_set_syousuuten As Integer
    Public Graph_set_tani As String
    Public Graph_set_data As String
    Public Graph_ziku_min(3) As String
    Public Graph_ziku_max(3) As String
    Public Graph_ziku_syousuten(3) As String
    Public Graph_ziku_tani(3) As String
    Public timemode As Boolean = False
    Public graphopen_first As Boolean = False
    Public graphopened As Boolean = False
    Public oldtime1 As DateTime
    Public oldtime2 As DateTime
    Public oldtime3 As DateTime
    Public lblx_m_createdflg As Boolean = False
    ''' <summary>
    ''' These label arrays are Nothing until assigned, so reading Length or any element before then
    ''' throws NullReferenceException.
    ''' </summary>
    Public lblX() As Label
    Public lblX_m() As Label
    Public lblY() As Label
    Public lblZ() As Label
    Public lblG() As Label
    Public bmap1 As Bitmap
    Public bmap2 As Bitmap
    Public inputtype_graph, inputtype_graph_old As Short
    Public strBff() As String
    Public optionchanged As Boolean = False
    Public option_addtono As Boolean = False
    Public option_MV2 As Boolean = False
    Public option_CT As Boolean = False
    Public shinkocheck As Integer = 0
    Public onlinebutclick_flg As Boolean = False
    Public closesubdisp_set_flg As Boolean = False
    ''' <summary>
    ''' Four parallel arrays of 1001 entries each, indices 0 to 1000; the same index in each
    ''' describes one error row.
    ''' </summary>
    Public errorcode(1000) As String
    Public errorkmkstt(1000) As Integer
    Public errorkmkname(1000) As String
    Public errormemo(1000) As String
    Public errorno As Long
    ''' <summary>
    ''' Nothing until assigned, like the other arrays declared without a bound.
    ''' </summary>
    Public errorlist() As String
    Public Time_Chngeflg As Boolean
End Module
