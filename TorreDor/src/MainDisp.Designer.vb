Partial Class MainDisp
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainDisp))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UploadUToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DownloadDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileLoadLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSaveSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllDataAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Graph_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.comToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SensorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataClearRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.informToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CommunincationErrorInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripupload = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripdownload = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripfileload = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripfilesave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStriptrace = New System.Windows.Forms.ToolStripButton()
        Me.controlgrb = New System.Windows.Forms.GroupBox()
        Me.hblbl = New System.Windows.Forms.Label()
        Me.Iholdlbl = New System.Windows.Forms.Label()
        Me.repeatnotxb = New System.Windows.Forms.Label()
        Me.repeatnolbl = New System.Windows.Forms.Label()
        Me.offlinebut = New System.Windows.Forms.Button()
        Me.timetanilbl = New System.Windows.Forms.Label()
        Me.remotelbl = New System.Windows.Forms.Label()
        Me.outoffbut = New System.Windows.Forms.Button()
        Me.ptendlbl = New System.Windows.Forms.Label()
        Me.waitlbl = New System.Windows.Forms.Label()
        Me.uplbl = New System.Windows.Forms.Label()
        Me.timelbl = New System.Windows.Forms.Label()
        Me.steplbl = New System.Windows.Forms.Label()
        Me.svtanilbl = New System.Windows.Forms.Label()
        Me.pvtanilbl = New System.Windows.Forms.Label()
        Me.lplbl = New System.Windows.Forms.Label()
        Me.evt2lbl = New System.Windows.Forms.Label()
        Me.evt1lbl = New System.Windows.Forms.Label()
        Me.out2lbl = New System.Windows.Forms.Label()
        Me.out1lbl = New System.Windows.Forms.Label()
        Me.ct2tani = New System.Windows.Forms.Label()
        Me.ct1tani = New System.Windows.Forms.Label()
        Me.ct2txb = New System.Windows.Forms.Label()
        Me.ct2lbl = New System.Windows.Forms.Label()
        Me.ct1txb = New System.Windows.Forms.Label()
        Me.ct1lbl = New System.Windows.Forms.Label()
        Me.mv2tani = New System.Windows.Forms.Label()
        Me.mv1tani = New System.Windows.Forms.Label()
        Me.mv2txb = New System.Windows.Forms.Label()
        Me.mv2lbl = New System.Windows.Forms.Label()
        Me.mv1txb = New System.Windows.Forms.Label()
        Me.mv1lbl = New System.Windows.Forms.Label()
        Me.timetxb = New System.Windows.Forms.Label()
        Me.advbut = New System.Windows.Forms.Button()
        Me.autobut = New System.Windows.Forms.Button()
        Me.holdbut = New System.Windows.Forms.Button()
        Me.atbut = New System.Windows.Forms.Button()
        Me.steptxb = New System.Windows.Forms.Label()
        Me.runtxb = New System.Windows.Forms.Label()
        Me.runbut = New System.Windows.Forms.Button()
        Me.proglbl = New System.Windows.Forms.Label()
        Me.svtxb = New System.Windows.Forms.Label()
        Me.svlbl = New System.Windows.Forms.Label()
        Me.pvtxb = New System.Windows.Forms.Label()
        Me.pvlbl = New System.Windows.Forms.Label()
        Me.onlinebut = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStateCom = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusonline = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatuscom = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusspeed = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusbit_parity = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusstopbit = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatuskikino = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusprotocol = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStateMsg = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Filegrb = New System.Windows.Forms.GroupBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.SD_tm2s = New System.Windows.Forms.Timer(Me.components)
        Me.tm2s = New System.Windows.Forms.Timer(Me.components)
        Me.tmMain = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.Logging_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.cominfo_but = New System.Windows.Forms.Button()
        Me.comgrb = New System.Windows.Forms.GroupBox()
        Me.aboutcom_but = New System.Windows.Forms.Button()
        Me.GrBox_ComState = New System.Windows.Forms.GroupBox()
        Me.LblComState = New System.Windows.Forms.Label()
        Me.BtnComState = New System.Windows.Forms.Button()
        Me.uploadlbl = New System.Windows.Forms.Label()
        Me.lblmError = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.controlgrb.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.comgrb.SuspendLayout()
        Me.GrBox_ComState.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.Graph_ToolStripMenuItem, Me.SetToolStripMenuItem, Me.informToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip2"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UploadUToolStripMenuItem, Me.DownloadDToolStripMenuItem, Me.FileLoadLToolStripMenuItem, Me.FileSaveSToolStripMenuItem, Me.AllDataAToolStripMenuItem, Me.ExportEToolStripMenuItem, Me.PrintToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FileToolStripMenuItem.ShowShortcutKeys = False
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.FileToolStripMenuItem.Text = "File(&F)"
        '
        'UploadUToolStripMenuItem
        '
        Me.UploadUToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.UploadUToolStripMenuItem.Image = CType(resources.GetObject("UploadUToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UploadUToolStripMenuItem.Name = "UploadUToolStripMenuItem"
        Me.UploadUToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.UploadUToolStripMenuItem.ShowShortcutKeys = False
        Me.UploadUToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.UploadUToolStripMenuItem.Text = "Upload(&U)"
        '
        'DownloadDToolStripMenuItem
        '
        Me.DownloadDToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.DownloadDToolStripMenuItem.Image = CType(resources.GetObject("DownloadDToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DownloadDToolStripMenuItem.Name = "DownloadDToolStripMenuItem"
        Me.DownloadDToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.DownloadDToolStripMenuItem.ShowShortcutKeys = False
        Me.DownloadDToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DownloadDToolStripMenuItem.Text = "Download(&D)"
        '
        'FileLoadLToolStripMenuItem
        '
        Me.FileLoadLToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.FileLoadLToolStripMenuItem.Image = CType(resources.GetObject("FileLoadLToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FileLoadLToolStripMenuItem.Name = "FileLoadLToolStripMenuItem"
        Me.FileLoadLToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.FileLoadLToolStripMenuItem.ShowShortcutKeys = False
        Me.FileLoadLToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.FileLoadLToolStripMenuItem.Text = "File load(&L)"
        '
        'FileSaveSToolStripMenuItem
        '
        Me.FileSaveSToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.FileSaveSToolStripMenuItem.Image = CType(resources.GetObject("FileSaveSToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FileSaveSToolStripMenuItem.Name = "FileSaveSToolStripMenuItem"
        Me.FileSaveSToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.FileSaveSToolStripMenuItem.ShowShortcutKeys = False
        Me.FileSaveSToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.FileSaveSToolStripMenuItem.Text = "File save(&S)"
        '
        'AllDataAToolStripMenuItem
        '
        Me.AllDataAToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.AllDataAToolStripMenuItem.Name = "AllDataAToolStripMenuItem"
        Me.AllDataAToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.AllDataAToolStripMenuItem.ShowShortcutKeys = False
        Me.AllDataAToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AllDataAToolStripMenuItem.Text = "All Data(&A)"
        '
        'ExportEToolStripMenuItem
        '
        Me.ExportEToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.ExportEToolStripMenuItem.Name = "ExportEToolStripMenuItem"
        Me.ExportEToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.ExportEToolStripMenuItem.ShowShortcutKeys = False
        Me.ExportEToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ExportEToolStripMenuItem.Text = "Export(&X)"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PrintToolStripMenuItem.ShowShortcutKeys = False
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.PrintToolStripMenuItem.Text = "Print(&P)"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.ExitToolStripMenuItem.ShowShortcutKeys = False
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ExitToolStripMenuItem.Text = "Exit(&E)"
        '
        'Graph_ToolStripMenuItem
        '
        Me.Graph_ToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.Graph_ToolStripMenuItem.Name = "Graph_ToolStripMenuItem"
        Me.Graph_ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.Graph_ToolStripMenuItem.ShowShortcutKeys = False
        Me.Graph_ToolStripMenuItem.Size = New System.Drawing.Size(68, 20)
        Me.Graph_ToolStripMenuItem.Text = "Chart(&C)"
        '
        'SetToolStripMenuItem
        '
        Me.SetToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.comToolStripMenuItem, Me.TypeToolStripMenuItem, Me.SensorToolStripMenuItem, Me.DataClearRToolStripMenuItem})
        Me.SetToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.SetToolStripMenuItem.Name = "SetToolStripMenuItem"
        Me.SetToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SetToolStripMenuItem.ShowShortcutKeys = False
        Me.SetToolStripMenuItem.Size = New System.Drawing.Size(76, 20)
        Me.SetToolStripMenuItem.Text = "Setting(&S)"
        '
        'comToolStripMenuItem
        '
        Me.comToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.comToolStripMenuItem.Name = "comToolStripMenuItem"
        Me.comToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.comToolStripMenuItem.ShowShortcutKeys = False
        Me.comToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.comToolStripMenuItem.Text = "Communication setting(&C)"
        '
        'TypeToolStripMenuItem
        '
        Me.TypeToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.TypeToolStripMenuItem.Name = "TypeToolStripMenuItem"
        Me.TypeToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.TypeToolStripMenuItem.ShowShortcutKeys = False
        Me.TypeToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.TypeToolStripMenuItem.Text = "Model change(&O)"
        '
        'SensorToolStripMenuItem
        '
        Me.SensorToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.SensorToolStripMenuItem.Name = "SensorToolStripMenuItem"
        Me.SensorToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.K), System.Windows.Forms.Keys)
        Me.SensorToolStripMenuItem.ShowShortcutKeys = False
        Me.SensorToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.SensorToolStripMenuItem.Text = "Sensor correction coefficient(&K)"
        '
        'DataClearRToolStripMenuItem
        '
        Me.DataClearRToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.DataClearRToolStripMenuItem.Name = "DataClearRToolStripMenuItem"
        Me.DataClearRToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.DataClearRToolStripMenuItem.ShowShortcutKeys = False
        Me.DataClearRToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.DataClearRToolStripMenuItem.Text = "Data clear(&R)"
        '
        'informToolStripMenuItem
        '
        Me.informToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem, Me.CommunincationErrorInformationToolStripMenuItem, Me.VerToolStripMenuItem})
        Me.informToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.informToolStripMenuItem.Name = "informToolStripMenuItem"
        Me.informToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.informToolStripMenuItem.ShowShortcutKeys = False
        Me.informToolStripMenuItem.Size = New System.Drawing.Size(94, 20)
        Me.informToolStripMenuItem.Text = "Information(&I)"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.HelpToolStripMenuItem.ShowShortcutKeys = False
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.HelpToolStripMenuItem.Text = "Help(&H)"
        '
        'CommunincationErrorInformationToolStripMenuItem
        '
        Me.CommunincationErrorInformationToolStripMenuItem.Name = "CommunincationErrorInformationToolStripMenuItem"
        Me.CommunincationErrorInformationToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.CommunincationErrorInformationToolStripMenuItem.ShowShortcutKeys = False
        Me.CommunincationErrorInformationToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.CommunincationErrorInformationToolStripMenuItem.Text = "Communincation error information(&E)"
        '
        'VerToolStripMenuItem
        '
        Me.VerToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.VerToolStripMenuItem.Name = "VerToolStripMenuItem"
        Me.VerToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.VerToolStripMenuItem.ShowShortcutKeys = False
        Me.VerToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.VerToolStripMenuItem.Text = "Version information(&V)"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripupload, Me.ToolStripdownload, Me.ToolStripfileload, Me.ToolStripfilesave, Me.ToolStriptrace})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1008, 31)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripupload
        '
        Me.ToolStripupload.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripupload.Image = CType(resources.GetObject("ToolStripupload.Image"), System.Drawing.Image)
        Me.ToolStripupload.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripupload.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripupload.Name = "ToolStripupload"
        Me.ToolStripupload.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripupload.Text = "Upload"
        '
        'ToolStripdownload
        '
        Me.ToolStripdownload.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripdownload.Image = CType(resources.GetObject("ToolStripdownload.Image"), System.Drawing.Image)
        Me.ToolStripdownload.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripdownload.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripdownload.Name = "ToolStripdownload"
        Me.ToolStripdownload.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripdownload.Text = "download"
        '
        'ToolStripfileload
        '
        Me.ToolStripfileload.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripfileload.Image = CType(resources.GetObject("ToolStripfileload.Image"), System.Drawing.Image)
        Me.ToolStripfileload.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripfileload.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripfileload.Name = "ToolStripfileload"
        Me.ToolStripfileload.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripfileload.Text = "file load"
        '
        'ToolStripfilesave
        '
        Me.ToolStripfilesave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripfilesave.Image = CType(resources.GetObject("ToolStripfilesave.Image"), System.Drawing.Image)
        Me.ToolStripfilesave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripfilesave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripfilesave.Name = "ToolStripfilesave"
        Me.ToolStripfilesave.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripfilesave.Text = "File save"
        '
        'ToolStriptrace
        '
        Me.ToolStriptrace.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStriptrace.Image = CType(resources.GetObject("ToolStriptrace.Image"), System.Drawing.Image)
        Me.ToolStriptrace.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStriptrace.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStriptrace.Name = "ToolStriptrace"
        Me.ToolStriptrace.Size = New System.Drawing.Size(28, 28)
        Me.ToolStriptrace.Text = "グラフ表示"
        '
        'controlgrb
        '
        Me.controlgrb.BackColor = System.Drawing.Color.White
        Me.controlgrb.Controls.Add(Me.hblbl)
        Me.controlgrb.Controls.Add(Me.Iholdlbl)
        Me.controlgrb.Controls.Add(Me.repeatnotxb)
        Me.controlgrb.Controls.Add(Me.repeatnolbl)
        Me.controlgrb.Controls.Add(Me.offlinebut)
        Me.controlgrb.Controls.Add(Me.timetanilbl)
        Me.controlgrb.Controls.Add(Me.remotelbl)
        Me.controlgrb.Controls.Add(Me.outoffbut)
        Me.controlgrb.Controls.Add(Me.ptendlbl)
        Me.controlgrb.Controls.Add(Me.waitlbl)
        Me.controlgrb.Controls.Add(Me.uplbl)
        Me.controlgrb.Controls.Add(Me.timelbl)
        Me.controlgrb.Controls.Add(Me.steplbl)
        Me.controlgrb.Controls.Add(Me.svtanilbl)
        Me.controlgrb.Controls.Add(Me.pvtanilbl)
        Me.controlgrb.Controls.Add(Me.lplbl)
        Me.controlgrb.Controls.Add(Me.evt2lbl)
        Me.controlgrb.Controls.Add(Me.evt1lbl)
        Me.controlgrb.Controls.Add(Me.out2lbl)
        Me.controlgrb.Controls.Add(Me.out1lbl)
        Me.controlgrb.Controls.Add(Me.ct2tani)
        Me.controlgrb.Controls.Add(Me.ct1tani)
        Me.controlgrb.Controls.Add(Me.ct2txb)
        Me.controlgrb.Controls.Add(Me.ct2lbl)
        Me.controlgrb.Controls.Add(Me.ct1txb)
        Me.controlgrb.Controls.Add(Me.ct1lbl)
        Me.controlgrb.Controls.Add(Me.mv2tani)
        Me.controlgrb.Controls.Add(Me.mv1tani)
        Me.controlgrb.Controls.Add(Me.mv2txb)
        Me.controlgrb.Controls.Add(Me.mv2lbl)
        Me.controlgrb.Controls.Add(Me.mv1txb)
        Me.controlgrb.Controls.Add(Me.mv1lbl)
        Me.controlgrb.Controls.Add(Me.timetxb)
        Me.controlgrb.Controls.Add(Me.advbut)
        Me.controlgrb.Controls.Add(Me.autobut)
        Me.controlgrb.Controls.Add(Me.holdbut)
        Me.controlgrb.Controls.Add(Me.atbut)
        Me.controlgrb.Controls.Add(Me.steptxb)
        Me.controlgrb.Controls.Add(Me.runtxb)
        Me.controlgrb.Controls.Add(Me.runbut)
        Me.controlgrb.Controls.Add(Me.proglbl)
        Me.controlgrb.Controls.Add(Me.svtxb)
        Me.controlgrb.Controls.Add(Me.svlbl)
        Me.controlgrb.Controls.Add(Me.pvtxb)
        Me.controlgrb.Controls.Add(Me.pvlbl)
        Me.controlgrb.Controls.Add(Me.onlinebut)
        Me.controlgrb.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.controlgrb.Location = New System.Drawing.Point(5, 75)
        Me.controlgrb.Name = "controlgrb"
        Me.controlgrb.Size = New System.Drawing.Size(331, 523)
        Me.controlgrb.TabIndex = 4
        Me.controlgrb.TabStop = False
        Me.controlgrb.Text = "Control information"
        '
        'hblbl
        '
        Me.hblbl.BackColor = System.Drawing.Color.White
        Me.hblbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hblbl.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hblbl.Location = New System.Drawing.Point(5, 308)
        Me.hblbl.Name = "hblbl"
        Me.hblbl.Size = New System.Drawing.Size(63, 24)
        Me.hblbl.TabIndex = 53
        Me.hblbl.Text = "HB"
        Me.hblbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Iholdlbl
        '
        Me.Iholdlbl.BackColor = System.Drawing.Color.White
        Me.Iholdlbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Iholdlbl.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Iholdlbl.Location = New System.Drawing.Point(5, 490)
        Me.Iholdlbl.Name = "Iholdlbl"
        Me.Iholdlbl.Size = New System.Drawing.Size(63, 24)
        Me.Iholdlbl.TabIndex = 52
        Me.Iholdlbl.Text = "I.Hold"
        Me.Iholdlbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'repeatnotxb
        '
        Me.repeatnotxb.BackColor = System.Drawing.Color.White
        Me.repeatnotxb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.repeatnotxb.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.repeatnotxb.Location = New System.Drawing.Point(222, 296)
        Me.repeatnotxb.Name = "repeatnotxb"
        Me.repeatnotxb.Size = New System.Drawing.Size(102, 24)
        Me.repeatnotxb.TabIndex = 51
        Me.repeatnotxb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'repeatnolbl
        '
        Me.repeatnolbl.AutoSize = True
        Me.repeatnolbl.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.repeatnolbl.Location = New System.Drawing.Point(106, 300)
        Me.repeatnolbl.Name = "repeatnolbl"
        Me.repeatnolbl.Size = New System.Drawing.Size(85, 16)
        Me.repeatnolbl.TabIndex = 50
        Me.repeatnolbl.Text = "リピート回数"
        '
        'offlinebut
        '
        Me.offlinebut.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.offlinebut.Location = New System.Drawing.Point(169, 22)
        Me.offlinebut.Name = "offlinebut"
        Me.offlinebut.Size = New System.Drawing.Size(156, 32)
        Me.offlinebut.TabIndex = 49
        Me.offlinebut.Text = "OFFLINE"
        Me.offlinebut.UseVisualStyleBackColor = True
        '
        'timetanilbl
        '
        Me.timetanilbl.AutoSize = True
        Me.timetanilbl.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.timetanilbl.Location = New System.Drawing.Point(266, 366)
        Me.timetanilbl.Name = "timetanilbl"
        Me.timetanilbl.Size = New System.Drawing.Size(48, 16)
        Me.timetanilbl.TabIndex = 48
        Me.timetanilbl.Text = "分：秒"
        '
        'remotelbl
        '
        Me.remotelbl.BackColor = System.Drawing.Color.White
        Me.remotelbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.remotelbl.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.remotelbl.Location = New System.Drawing.Point(5, 360)
        Me.remotelbl.Name = "remotelbl"
        Me.remotelbl.Size = New System.Drawing.Size(63, 24)
        Me.remotelbl.TabIndex = 37
        Me.remotelbl.Text = "リモート"
        Me.remotelbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'outoffbut
        '
        Me.outoffbut.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.outoffbut.Location = New System.Drawing.Point(109, 264)
        Me.outoffbut.Name = "outoffbut"
        Me.outoffbut.Size = New System.Drawing.Size(216, 25)
        Me.outoffbut.TabIndex = 46
        Me.outoffbut.Tag = "5"
        Me.outoffbut.Text = "出力OUT/OFF"
        Me.outoffbut.UseVisualStyleBackColor = True
        '
        'ptendlbl
        '
        Me.ptendlbl.BackColor = System.Drawing.Color.White
        Me.ptendlbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ptendlbl.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ptendlbl.Location = New System.Drawing.Point(5, 464)
        Me.ptendlbl.Name = "ptendlbl"
        Me.ptendlbl.Size = New System.Drawing.Size(63, 24)
        Me.ptendlbl.TabIndex = 38
        Me.ptendlbl.Text = "P.End"
        Me.ptendlbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'waitlbl
        '
        Me.waitlbl.BackColor = System.Drawing.Color.White
        Me.waitlbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.waitlbl.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.waitlbl.Location = New System.Drawing.Point(5, 438)
        Me.waitlbl.Name = "waitlbl"
        Me.waitlbl.Size = New System.Drawing.Size(63, 24)
        Me.waitlbl.TabIndex = 36
        Me.waitlbl.Text = "WAIT"
        Me.waitlbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'uplbl
        '
        Me.uplbl.BackColor = System.Drawing.Color.White
        Me.uplbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uplbl.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.uplbl.Location = New System.Drawing.Point(5, 230)
        Me.uplbl.Name = "uplbl"
        Me.uplbl.Size = New System.Drawing.Size(63, 24)
        Me.uplbl.TabIndex = 42
        Me.uplbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'timelbl
        '
        Me.timelbl.AutoSize = True
        Me.timelbl.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.timelbl.Location = New System.Drawing.Point(107, 366)
        Me.timelbl.Name = "timelbl"
        Me.timelbl.Size = New System.Drawing.Size(42, 16)
        Me.timelbl.TabIndex = 40
        Me.timelbl.Text = "TIME"
        '
        'steplbl
        '
        Me.steplbl.AutoSize = True
        Me.steplbl.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.steplbl.Location = New System.Drawing.Point(107, 334)
        Me.steplbl.Name = "steplbl"
        Me.steplbl.Size = New System.Drawing.Size(46, 16)
        Me.steplbl.TabIndex = 39
        Me.steplbl.Text = "STEP"
        '
        'svtanilbl
        '
        Me.svtanilbl.AutoSize = True
        Me.svtanilbl.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.svtanilbl.Location = New System.Drawing.Point(166, 185)
        Me.svtanilbl.Name = "svtanilbl"
        Me.svtanilbl.Size = New System.Drawing.Size(31, 21)
        Me.svtanilbl.TabIndex = 38
        Me.svtanilbl.Text = "℃"
        '
        'pvtanilbl
        '
        Me.pvtanilbl.AutoSize = True
        Me.pvtanilbl.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pvtanilbl.Location = New System.Drawing.Point(165, 101)
        Me.pvtanilbl.Name = "pvtanilbl"
        Me.pvtanilbl.Size = New System.Drawing.Size(31, 21)
        Me.pvtanilbl.TabIndex = 37
        Me.pvtanilbl.Text = "℃"
        '
        'lplbl
        '
        Me.lplbl.BackColor = System.Drawing.Color.White
        Me.lplbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lplbl.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lplbl.Location = New System.Drawing.Point(5, 334)
        Me.lplbl.Name = "lplbl"
        Me.lplbl.Size = New System.Drawing.Size(63, 24)
        Me.lplbl.TabIndex = 35
        Me.lplbl.Text = "LP"
        Me.lplbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'evt2lbl
        '
        Me.evt2lbl.BackColor = System.Drawing.Color.White
        Me.evt2lbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.evt2lbl.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.evt2lbl.Location = New System.Drawing.Point(5, 282)
        Me.evt2lbl.Name = "evt2lbl"
        Me.evt2lbl.Size = New System.Drawing.Size(63, 24)
        Me.evt2lbl.TabIndex = 34
        Me.evt2lbl.Text = "EV2"
        Me.evt2lbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'evt1lbl
        '
        Me.evt1lbl.BackColor = System.Drawing.Color.White
        Me.evt1lbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.evt1lbl.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.evt1lbl.Location = New System.Drawing.Point(5, 256)
        Me.evt1lbl.Name = "evt1lbl"
        Me.evt1lbl.Size = New System.Drawing.Size(63, 24)
        Me.evt1lbl.TabIndex = 33
        Me.evt1lbl.Text = "EV1"
        Me.evt1lbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'out2lbl
        '
        Me.out2lbl.BackColor = System.Drawing.Color.White
        Me.out2lbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.out2lbl.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.out2lbl.Location = New System.Drawing.Point(5, 412)
        Me.out2lbl.Name = "out2lbl"
        Me.out2lbl.Size = New System.Drawing.Size(63, 24)
        Me.out2lbl.TabIndex = 32
        Me.out2lbl.Text = "OUT2"
        Me.out2lbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'out1lbl
        '
        Me.out1lbl.BackColor = System.Drawing.Color.White
        Me.out1lbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.out1lbl.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.out1lbl.Location = New System.Drawing.Point(5, 386)
        Me.out1lbl.Name = "out1lbl"
        Me.out1lbl.Size = New System.Drawing.Size(63, 24)
        Me.out1lbl.TabIndex = 31
        Me.out1lbl.Text = "OUT1"
        Me.out1lbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ct2tani
        '
        Me.ct2tani.AutoSize = True
        Me.ct2tani.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ct2tani.Location = New System.Drawing.Point(266, 494)
        Me.ct2tani.Name = "ct2tani"
        Me.ct2tani.Size = New System.Drawing.Size(18, 16)
        Me.ct2tani.TabIndex = 30
        Me.ct2tani.Text = "A"
        '
        'ct1tani
        '
        Me.ct1tani.AutoSize = True
        Me.ct1tani.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ct1tani.Location = New System.Drawing.Point(266, 461)
        Me.ct1tani.Name = "ct1tani"
        Me.ct1tani.Size = New System.Drawing.Size(18, 16)
        Me.ct1tani.TabIndex = 29
        Me.ct1tani.Text = "A"
        '
        'ct2txb
        '
        Me.ct2txb.BackColor = System.Drawing.Color.White
        Me.ct2txb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ct2txb.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ct2txb.Location = New System.Drawing.Point(170, 490)
        Me.ct2txb.Name = "ct2txb"
        Me.ct2txb.Size = New System.Drawing.Size(85, 24)
        Me.ct2txb.TabIndex = 28
        Me.ct2txb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ct2lbl
        '
        Me.ct2lbl.AutoSize = True
        Me.ct2lbl.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ct2lbl.Location = New System.Drawing.Point(107, 494)
        Me.ct2lbl.Name = "ct2lbl"
        Me.ct2lbl.Size = New System.Drawing.Size(36, 16)
        Me.ct2lbl.TabIndex = 27
        Me.ct2lbl.Text = "CT2"
        '
        'ct1txb
        '
        Me.ct1txb.BackColor = System.Drawing.Color.White
        Me.ct1txb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ct1txb.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ct1txb.Location = New System.Drawing.Point(170, 458)
        Me.ct1txb.Name = "ct1txb"
        Me.ct1txb.Size = New System.Drawing.Size(85, 24)
        Me.ct1txb.TabIndex = 26
        Me.ct1txb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ct1lbl
        '
        Me.ct1lbl.AutoSize = True
        Me.ct1lbl.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ct1lbl.Location = New System.Drawing.Point(107, 461)
        Me.ct1lbl.Name = "ct1lbl"
        Me.ct1lbl.Size = New System.Drawing.Size(36, 16)
        Me.ct1lbl.TabIndex = 25
        Me.ct1lbl.Text = "CT1"
        '
        'mv2tani
        '
        Me.mv2tani.AutoSize = True
        Me.mv2tani.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mv2tani.Location = New System.Drawing.Point(266, 430)
        Me.mv2tani.Name = "mv2tani"
        Me.mv2tani.Size = New System.Drawing.Size(16, 16)
        Me.mv2tani.TabIndex = 24
        Me.mv2tani.Text = "%"
        '
        'mv1tani
        '
        Me.mv1tani.AutoSize = True
        Me.mv1tani.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mv1tani.Location = New System.Drawing.Point(266, 397)
        Me.mv1tani.Name = "mv1tani"
        Me.mv1tani.Size = New System.Drawing.Size(16, 16)
        Me.mv1tani.TabIndex = 23
        Me.mv1tani.Text = "%"
        '
        'mv2txb
        '
        Me.mv2txb.BackColor = System.Drawing.Color.White
        Me.mv2txb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mv2txb.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mv2txb.Location = New System.Drawing.Point(170, 426)
        Me.mv2txb.Name = "mv2txb"
        Me.mv2txb.Size = New System.Drawing.Size(85, 24)
        Me.mv2txb.TabIndex = 22
        Me.mv2txb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'mv2lbl
        '
        Me.mv2lbl.AutoSize = True
        Me.mv2lbl.Location = New System.Drawing.Point(107, 430)
        Me.mv2lbl.Name = "mv2lbl"
        Me.mv2lbl.Size = New System.Drawing.Size(38, 16)
        Me.mv2lbl.TabIndex = 21
        Me.mv2lbl.Text = "MV2"
        '
        'mv1txb
        '
        Me.mv1txb.BackColor = System.Drawing.Color.White
        Me.mv1txb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mv1txb.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mv1txb.Location = New System.Drawing.Point(170, 394)
        Me.mv1txb.Name = "mv1txb"
        Me.mv1txb.Size = New System.Drawing.Size(85, 24)
        Me.mv1txb.TabIndex = 20
        Me.mv1txb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'mv1lbl
        '
        Me.mv1lbl.AutoSize = True
        Me.mv1lbl.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mv1lbl.Location = New System.Drawing.Point(107, 397)
        Me.mv1lbl.Name = "mv1lbl"
        Me.mv1lbl.Size = New System.Drawing.Size(38, 16)
        Me.mv1lbl.TabIndex = 19
        Me.mv1lbl.Text = "MV1"
        '
        'timetxb
        '
        Me.timetxb.BackColor = System.Drawing.Color.White
        Me.timetxb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.timetxb.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.timetxb.Location = New System.Drawing.Point(170, 362)
        Me.timetxb.Name = "timetxb"
        Me.timetxb.Size = New System.Drawing.Size(84, 24)
        Me.timetxb.TabIndex = 18
        Me.timetxb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'advbut
        '
        Me.advbut.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.advbut.Location = New System.Drawing.Point(260, 161)
        Me.advbut.Margin = New System.Windows.Forms.Padding(0)
        Me.advbut.Name = "advbut"
        Me.advbut.Size = New System.Drawing.Size(65, 24)
        Me.advbut.TabIndex = 16
        Me.advbut.Tag = "2"
        Me.advbut.Text = "ADV"
        Me.advbut.UseVisualStyleBackColor = True
        '
        'autobut
        '
        Me.autobut.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.autobut.Location = New System.Drawing.Point(260, 127)
        Me.autobut.Name = "autobut"
        Me.autobut.Size = New System.Drawing.Size(65, 24)
        Me.autobut.TabIndex = 15
        Me.autobut.Tag = "3"
        Me.autobut.Text = "AUTO"
        Me.autobut.UseVisualStyleBackColor = True
        '
        'holdbut
        '
        Me.holdbut.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.holdbut.Location = New System.Drawing.Point(260, 195)
        Me.holdbut.Name = "holdbut"
        Me.holdbut.Size = New System.Drawing.Size(65, 24)
        Me.holdbut.TabIndex = 14
        Me.holdbut.Tag = "1"
        Me.holdbut.Text = "HOLD"
        Me.holdbut.UseVisualStyleBackColor = True
        '
        'atbut
        '
        Me.atbut.BackColor = System.Drawing.Color.Transparent
        Me.atbut.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.atbut.Location = New System.Drawing.Point(260, 93)
        Me.atbut.Name = "atbut"
        Me.atbut.Size = New System.Drawing.Size(65, 24)
        Me.atbut.TabIndex = 13
        Me.atbut.Tag = "0"
        Me.atbut.Text = "AT"
        Me.atbut.UseVisualStyleBackColor = True
        '
        'steptxb
        '
        Me.steptxb.BackColor = System.Drawing.Color.White
        Me.steptxb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.steptxb.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.steptxb.Location = New System.Drawing.Point(170, 330)
        Me.steptxb.Name = "steptxb"
        Me.steptxb.Size = New System.Drawing.Size(84, 24)
        Me.steptxb.TabIndex = 12
        Me.steptxb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'runtxb
        '
        Me.runtxb.BackColor = System.Drawing.Color.White
        Me.runtxb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.runtxb.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.runtxb.Location = New System.Drawing.Point(222, 264)
        Me.runtxb.Name = "runtxb"
        Me.runtxb.Size = New System.Drawing.Size(102, 24)
        Me.runtxb.TabIndex = 10
        Me.runtxb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'runbut
        '
        Me.runbut.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.runbut.Location = New System.Drawing.Point(109, 264)
        Me.runbut.Name = "runbut"
        Me.runbut.Size = New System.Drawing.Size(102, 24)
        Me.runbut.TabIndex = 9
        Me.runbut.Tag = "4"
        Me.runbut.Text = "RUN/STOP"
        Me.runbut.UseVisualStyleBackColor = True
        '
        'proglbl
        '
        Me.proglbl.BackColor = System.Drawing.Color.White
        Me.proglbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.proglbl.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.proglbl.Location = New System.Drawing.Point(110, 230)
        Me.proglbl.Name = "proglbl"
        Me.proglbl.Size = New System.Drawing.Size(214, 24)
        Me.proglbl.TabIndex = 8
        Me.proglbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'svtxb
        '
        Me.svtxb.BackColor = System.Drawing.Color.White
        Me.svtxb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.svtxb.Font = New System.Drawing.Font("MS UI Gothic", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.svtxb.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.svtxb.Location = New System.Drawing.Point(5, 167)
        Me.svtxb.Name = "svtxb"
        Me.svtxb.Size = New System.Drawing.Size(156, 52)
        Me.svtxb.TabIndex = 5
        Me.svtxb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'svlbl
        '
        Me.svlbl.AutoSize = True
        Me.svlbl.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.svlbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.svlbl.Location = New System.Drawing.Point(7, 141)
        Me.svlbl.Name = "svlbl"
        Me.svlbl.Size = New System.Drawing.Size(38, 21)
        Me.svlbl.TabIndex = 4
        Me.svlbl.Text = "SV"
        '
        'pvtxb
        '
        Me.pvtxb.BackColor = System.Drawing.Color.White
        Me.pvtxb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pvtxb.Font = New System.Drawing.Font("MS UI Gothic", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pvtxb.ForeColor = System.Drawing.Color.Fuchsia
        Me.pvtxb.Location = New System.Drawing.Point(5, 83)
        Me.pvtxb.Name = "pvtxb"
        Me.pvtxb.Size = New System.Drawing.Size(156, 52)
        Me.pvtxb.TabIndex = 3
        Me.pvtxb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pvlbl
        '
        Me.pvlbl.AutoSize = True
        Me.pvlbl.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pvlbl.ForeColor = System.Drawing.Color.Fuchsia
        Me.pvlbl.Location = New System.Drawing.Point(7, 57)
        Me.pvlbl.Name = "pvlbl"
        Me.pvlbl.Size = New System.Drawing.Size(38, 21)
        Me.pvlbl.TabIndex = 2
        Me.pvlbl.Text = "PV"
        '
        'onlinebut
        '
        Me.onlinebut.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.onlinebut.Location = New System.Drawing.Point(5, 22)
        Me.onlinebut.Name = "onlinebut"
        Me.onlinebut.Size = New System.Drawing.Size(156, 32)
        Me.onlinebut.TabIndex = 0
        Me.onlinebut.Text = "ONLINE"
        Me.onlinebut.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStateCom, Me.ToolStripStatusonline, Me.ToolStripStatusLabel2, Me.ToolStripStatuscom, Me.ToolStripStatusspeed, Me.ToolStripStatusbit_parity, Me.ToolStripStatusstopbit, Me.ToolStripStatuskikino, Me.ToolStripStatusprotocol, Me.ToolStripStateMsg})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 705)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1008, 25)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStateCom
        '
        Me.ToolStripStateCom.AutoSize = False
        Me.ToolStripStateCom.Name = "ToolStripStateCom"
        Me.ToolStripStateCom.Size = New System.Drawing.Size(30, 20)
        Me.ToolStripStateCom.Text = "OK"
        '
        'ToolStripStatusonline
        '
        Me.ToolStripStatusonline.AutoSize = False
        Me.ToolStripStatusonline.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusonline.Name = "ToolStripStatusonline"
        Me.ToolStripStatusonline.Size = New System.Drawing.Size(80, 20)
        Me.ToolStripStatusonline.Text = "OFFLINE"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.AutoSize = False
        Me.ToolStripStatusLabel2.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(100, 20)
        Me.ToolStripStatusLabel2.Text = "Logging"
        '
        'ToolStripStatuscom
        '
        Me.ToolStripStatuscom.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatuscom.Name = "ToolStripStatuscom"
        Me.ToolStripStatuscom.Size = New System.Drawing.Size(35, 20)
        Me.ToolStripStatuscom.Text = "COM"
        '
        'ToolStripStatusspeed
        '
        Me.ToolStripStatusspeed.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusspeed.Name = "ToolStripStatusspeed"
        Me.ToolStripStatusspeed.Size = New System.Drawing.Size(41, 20)
        Me.ToolStripStatusspeed.Text = "Speed"
        '
        'ToolStripStatusbit_parity
        '
        Me.ToolStripStatusbit_parity.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusbit_parity.Name = "ToolStripStatusbit_parity"
        Me.ToolStripStatusbit_parity.Size = New System.Drawing.Size(44, 20)
        Me.ToolStripStatusbit_parity.Text = "databit"
        '
        'ToolStripStatusstopbit
        '
        Me.ToolStripStatusstopbit.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusstopbit.Name = "ToolStripStatusstopbit"
        Me.ToolStripStatusstopbit.Size = New System.Drawing.Size(45, 20)
        Me.ToolStripStatusstopbit.Text = "stopbit"
        '
        'ToolStripStatuskikino
        '
        Me.ToolStripStatuskikino.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatuskikino.Name = "ToolStripStatuskikino"
        Me.ToolStripStatuskikino.Size = New System.Drawing.Size(49, 20)
        Me.ToolStripStatuskikino.Text = "number"
        '
        'ToolStripStatusprotocol
        '
        Me.ToolStripStatusprotocol.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusprotocol.Name = "ToolStripStatusprotocol"
        Me.ToolStripStatusprotocol.Size = New System.Drawing.Size(56, 20)
        Me.ToolStripStatusprotocol.Text = "Protocol"
        '
        'ToolStripStateMsg
        '
        Me.ToolStripStateMsg.AutoSize = False
        Me.ToolStripStateMsg.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStateMsg.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripStateMsg.Name = "ToolStripStateMsg"
        Me.ToolStripStateMsg.Size = New System.Drawing.Size(135, 20)
        Me.ToolStripStateMsg.Text = "communication error"
        '
        'Filegrb
        '
        Me.Filegrb.BackColor = System.Drawing.Color.White
        Me.Filegrb.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Filegrb.Location = New System.Drawing.Point(5, 642)
        Me.Filegrb.Name = "Filegrb"
        Me.Filegrb.Size = New System.Drawing.Size(331, 58)
        Me.Filegrb.TabIndex = 7
        Me.Filegrb.TabStop = False
        Me.Filegrb.Text = "File name"
        '
        'TabPage1
        '
        Me.TabPage1.AutoScroll = True
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TabPage1.Size = New System.Drawing.Size(633, 617)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabControl1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabControl1.ItemSize = New System.Drawing.Size(145, 22)
        Me.TabControl1.Location = New System.Drawing.Point(342, 53)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(641, 647)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 10
        '
        'TabPage2
        '
        Me.TabPage2.AutoScroll = True
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TabPage2.Size = New System.Drawing.Size(633, 617)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TabPage2"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.White
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(633, 617)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "TabPage3"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.White
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(633, 617)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "TabPage4"
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.White
        Me.TabPage5.Location = New System.Drawing.Point(4, 26)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(633, 617)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "TabPage5"
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.White
        Me.TabPage6.Location = New System.Drawing.Point(4, 26)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(633, 617)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "TabPage6"
        '
        'SD_tm2s
        '
        Me.SD_tm2s.Interval = 3000
        '
        'tm2s
        '
        Me.tm2s.Interval = 2000
        '
        'tmMain
        '
        Me.tmMain.Interval = 200
        '
        'cominfo_but
        '
        Me.cominfo_but.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cominfo_but.Location = New System.Drawing.Point(68, 608)
        Me.cominfo_but.Name = "cominfo_but"
        Me.cominfo_but.Size = New System.Drawing.Size(207, 25)
        Me.cominfo_but.TabIndex = 24
        Me.cominfo_but.Text = "Communication information"
        Me.cominfo_but.UseVisualStyleBackColor = True
        '
        'comgrb
        '
        Me.comgrb.BackColor = System.Drawing.SystemColors.Control
        Me.comgrb.Controls.Add(Me.aboutcom_but)
        Me.comgrb.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.comgrb.Location = New System.Drawing.Point(612, 483)
        Me.comgrb.Name = "comgrb"
        Me.comgrb.Size = New System.Drawing.Size(362, 210)
        Me.comgrb.TabIndex = 28
        Me.comgrb.TabStop = False
        Me.comgrb.Text = "Communication information"
        '
        'aboutcom_but
        '
        Me.aboutcom_but.Cursor = System.Windows.Forms.Cursors.Default
        Me.aboutcom_but.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.aboutcom_but.Location = New System.Drawing.Point(123, 177)
        Me.aboutcom_but.Name = "aboutcom_but"
        Me.aboutcom_but.Size = New System.Drawing.Size(112, 27)
        Me.aboutcom_but.TabIndex = 25
        Me.aboutcom_but.Text = "Cancel"
        Me.aboutcom_but.UseVisualStyleBackColor = True
        '
        'GrBox_ComState
        '
        Me.GrBox_ComState.BackColor = System.Drawing.SystemColors.Control
        Me.GrBox_ComState.Controls.Add(Me.LblComState)
        Me.GrBox_ComState.Controls.Add(Me.BtnComState)
        Me.GrBox_ComState.Location = New System.Drawing.Point(174, 316)
        Me.GrBox_ComState.Name = "GrBox_ComState"
        Me.GrBox_ComState.Size = New System.Drawing.Size(660, 99)
        Me.GrBox_ComState.TabIndex = 42
        Me.GrBox_ComState.TabStop = False
        '
        'LblComState
        '
        Me.LblComState.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.LblComState.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblComState.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.LblComState.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblComState.Location = New System.Drawing.Point(11, 18)
        Me.LblComState.Name = "LblComState"
        Me.LblComState.Size = New System.Drawing.Size(643, 28)
        Me.LblComState.TabIndex = 2
        Me.LblComState.Text = "Communication condition is presently being set."
        Me.LblComState.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnComState
        '
        Me.BtnComState.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.BtnComState.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnComState.Location = New System.Drawing.Point(267, 57)
        Me.BtnComState.Name = "BtnComState"
        Me.BtnComState.Size = New System.Drawing.Size(112, 27)
        Me.BtnComState.TabIndex = 1
        Me.BtnComState.Text = "Cancel"
        Me.BtnComState.UseVisualStyleBackColor = True
        '
        'uploadlbl
        '
        Me.uploadlbl.BackColor = System.Drawing.Color.LightSkyBlue
        Me.uploadlbl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uploadlbl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.uploadlbl.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uploadlbl.ForeColor = System.Drawing.Color.Black
        Me.uploadlbl.ImageKey = "(なし)"
        Me.uploadlbl.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.uploadlbl.Location = New System.Drawing.Point(208, 327)
        Me.uploadlbl.Name = "uploadlbl"
        Me.uploadlbl.Size = New System.Drawing.Size(592, 76)
        Me.uploadlbl.TabIndex = 43
        Me.uploadlbl.Text = "Please wait a moment. Uploading data now."
        Me.uploadlbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.uploadlbl.Visible = False
        '
        'lblmError
        '
        Me.lblmError.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblmError.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblmError.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblmError.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmError.ForeColor = System.Drawing.Color.White
        Me.lblmError.ImageKey = "(なし)"
        Me.lblmError.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblmError.Location = New System.Drawing.Point(114, 327)
        Me.lblmError.Name = "lblmError"
        Me.lblmError.Size = New System.Drawing.Size(780, 76)
        Me.lblmError.TabIndex = 45
        Me.lblmError.Text = "Error in the communication."
        Me.lblmError.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblmError.Visible = False
        '
        'MainDisp
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.lblmError)
        Me.Controls.Add(Me.uploadlbl)
        Me.Controls.Add(Me.GrBox_ComState)
        Me.Controls.Add(Me.comgrb)
        Me.Controls.Add(Me.cominfo_but)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Filegrb)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.controlgrb)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "MainDisp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BCx2コンソールソフト"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.controlgrb.ResumeLayout(False)
        Me.controlgrb.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.comgrb.ResumeLayout(False)
        Me.GrBox_ComState.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
