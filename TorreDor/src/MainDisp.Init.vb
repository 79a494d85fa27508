Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The control is created by the field initializer, before the constructor body runs, so it
    ''' already exists when UctLoad is called.
    ''' </summary>
    Friend WithEvents uct As TorreDor.uctPTNGuide = New TorreDor.uctPTNGuide

    Dim _pageNumber As Integer = 0
    Dim _copyNumber As Integer = 0

    ''' <summary>
    ''' This sets the window caption, size and all menu, toolbar, status bar and tab captions from
    ''' My.Resources, so the language follows the resource set in use.
    ''' </summary>
    Private Sub MainDisp_init()
        With Me
            .Text = My.Resources.msg000             '名称変更
            .Size = New Point(1024, 768)            '大きさ変更
            'デフォルト設定
            BCx_width = .Width
            BCx_height = .Height
        End With
        '------------------------------------------------------------------------------------------------------------
        BCx_width = 1024
        BCx_height = 768
        '問い合わせ
        With MenuStrip1
            .Dock = DockStyle.Top
        End With
        FileToolStripMenuItem.Text = My.Resources.msg002
        UploadUToolStripMenuItem.Text = My.Resources.msg003
        DownloadDToolStripMenuItem.Text = My.Resources.msg004
        FileSaveSToolStripMenuItem.Text = My.Resources.msg005
        FileLoadLToolStripMenuItem.Text = My.Resources.msg006
        AllDataAToolStripMenuItem.Text = My.Resources.msg007
        ExportEToolStripMenuItem.Text = My.Resources.msg008
        PrintToolStripMenuItem.Text = My.Resources.msg009
        ExitToolStripMenuItem.Text = My.Resources.msg010            'メニューバーのfileメニュー
        Graph_ToolStripMenuItem.Text = My.Resources.msg011            'メニューバーのグラフメニュー
        SetToolStripMenuItem.Text = My.Resources.msg013             'メニューバーのマークメニュー
        comToolStripMenuItem.Text = My.Resources.msg014
        TypeToolStripMenuItem.Text = My.Resources.msg015
        DataClearRToolStripMenuItem.Text = My.Resources.msg063
        SensorToolStripMenuItem.Text = My.Resources.msg073
        informToolStripMenuItem.Text = My.Resources.msg016
        HelpToolStripMenuItem.Text = My.Resources.msg017
        VerToolStripMenuItem.Text = My.Resources.msg018
        CommunincationErrorInformationToolStripMenuItem.Text = My.Resources.msg081
        '問合せ

        With ToolStrip1
            .Dock = DockStyle.None
        End With

        ToolStriptrace.Text = My.Resources.msg027             'ツールバー表示ボタン

        onlinebut.Text = My.Resources.msg047                    'オンラインコントロールボタン
        ToolStripStatusonline.Text = My.Resources.msg048
        offlinebut.Text = My.Resources.msg048                   'オフラインコントロールボタン

        controlgrb.Text = My.Resources.msg060                   'コントロールBox

        comgrb.Text = My.Resources.CommBox000
        cominfo_but.Text = My.Resources.CommBox000

        Filegrb.Text = My.Resources.msg061                      'ファイル参照

        TabPage1.Text = My.Resources.tabpage00
        TabPage2.Text = My.Resources.tabpage01
        TabPage3.Text = My.Resources.tabpage02
        TabPage4.Text = My.Resources.tabpage03
        TabPage5.Text = My.Resources.tabpage04
        TabPage6.Text = My.Resources.tabpage05

        ToolStripStateCom.Text = ""                             'ステータスバーの通信ステート
        ToolStripStateCom.BackColor = Color.White

        ToolStripStatusLabel2.Text = My.Resources.msg052        'ステータスバーの後ろ

        ToolStripStateMsg.Text = ""                             'ステータスバーのmsg

        ToolStriptrace.Text = My.Resources.msg027              'ステータスバーのmsg
        ToolStripfilesave.Text = My.Resources.msg021
        ToolStripfileload.Text = My.Resources.msg022
        ToolStripupload.Text = My.Resources.msg019
        ToolStripdownload.Text = My.Resources.msg020           'ステータスバーのmsg

        '起動時の横幅取得
        ToolStip_Wei(0) = ToolStripStateCom.Width
        ToolStip_Wei(1) = ToolStripStatusLabel2.Width
        ToolStip_Wei(2) = ToolStripStateMsg.Width

        remotelbl.Text = My.Resources.Selmsg116
        outoffbut.Text = My.Resources.msg074
        timetanilbl.Text = My.Resources.msgtani012
        repeatnolbl.Text = My.Resources.msg079

        'タブコントロールサイズの格納
        With TabControl1
            ' The tab item size is read after the tab captions are set and is kept as the startup
            ' value in Tab_Main_Wid and Tab_Main_Hei.
            Tab_Main_Wid = .ItemSize.Width
            Tab_Main_Hei = .ItemSize.Height
        End With
        '-------------------------------------------------------------------------------------

        uploadlbl.Text = My.Resources.msg051 & My.Resources.msg049   'upload中の表示ラベル
        aboutcom_but.Text = My.Resources.SubOpsetF003     '通信設定ボタン

    End Sub
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' The item groups are sized from the tab pages (BtnTxtlbl_Make); Mono sizes a page only when the
        ' tab control's handle exists, so each page takes the control's display area here.
        For Each tp As TabPage In TabControl1.TabPages : tp.Bounds = TabControl1.DisplayRectangle : Next

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        CommGroup_Make()

        FileGroup_Make()
        BtnTxtlbl_Make()
        UctLoad()
        PaternLoad()
        MainDisp_init()
        ' SaveSizes runs after every control has been created, captioned and sized, so it sees the
        ' finished startup layout.
        SaveSizes(Me)
        junban = 0
        '' 処理関連
        AddHandler Me.Resize, AddressOf MainDisp_Resize
    End Sub
    ''' <summary>
    ''' This builds the single bordered label inside Filegrb that shows file information. It must
    ''' run after InitializeComponent, because Filegrb's size decides the label's size.
    ''' </summary>
    Private Sub FileGroup_Make()

        ' This replaces any earlier array with one that has exactly one element, index 0.
        ReDim Textbox_File(0)
        Textbox_File(0) = New Label
        With Textbox_File(0)
            .Name = "Textbox_File" & 0.ToString
            .TabIndex = 0
            ' The Tag holds the index as a string, not as an Integer.
            .Tag = 0.ToString
            .AutoSize = False
            .BackColor = Color.White
            .Font = New Font("MS UI Gothic", 10)
            ' The label size comes from Filegrb's current size, 32 narrower and 27 shorter. For a
            ' 300x80 group box the label is 268x53 at (15,20), leaving 17 pixels on the right and
            ' 7 at the bottom.
            .Size = New Size(Filegrb.Width - 32, Filegrb.Height - 27)
            .BorderStyle = BorderStyle.FixedSingle
            .Top = 20
            .Left = 15
            Filegrb.Controls.Add(Textbox_File(0))
        End With
    End Sub

    Private Sub Button1_Click_1(ByVal sender As Object, ByVal e As System.EventArgs)
        MsgBox(BCSBut(117).Top, BCSBut(117).Height, BCSBut(117).Width)
    End Sub
End Class
