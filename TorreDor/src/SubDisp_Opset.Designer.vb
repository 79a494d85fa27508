#Disable Warning BC42016 ' 暗黙的な変換です。'Integer' から 'Single' に変換しています。
#Disable Warning BC42016 ' 暗黙的な変換です。'Integer' から 'Single' に変換しています。
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SubDisp_Opset
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SubDisp_Opset))
        Me.SubOp_GrBoxInfo = New System.Windows.Forms.GroupBox()
        Me.GrBoxInfo_GrBoxP24 = New System.Windows.Forms.GroupBox()
        Me.GrBoxp24_TxtP24 = New System.Windows.Forms.Label()
        Me.GrBoxInfo_GrBoxgaibu = New System.Windows.Forms.GroupBox()
        Me.GrBoxgaibu_Txtgaibu = New System.Windows.Forms.Label()
        Me.GrBoxInfo_GrBoxdensou = New System.Windows.Forms.GroupBox()
        Me.GrBoxdensou_Txtdensou = New System.Windows.Forms.Label()
        Me.GrBoxInfo_GrBoxheater = New System.Windows.Forms.GroupBox()
        Me.GrBoxheater_Txtheater = New System.Windows.Forms.Label()
        Me.GrBoxInfo_GrBoxDIinput = New System.Windows.Forms.GroupBox()
        Me.GrBoxdiinput_Txtdiinput = New System.Windows.Forms.Label()
        Me.GrBoxInfo_GrBoxOut2 = New System.Windows.Forms.GroupBox()
        Me.GrBoxout2_Txtout2 = New System.Windows.Forms.Label()
        Me.GrBoxInfo_GrBoxSerial = New System.Windows.Forms.GroupBox()
        Me.GrBoxSerial_TxtSerial = New System.Windows.Forms.Label()
        Me.GrBoxInfo_GrBoxHtCool = New System.Windows.Forms.GroupBox()
        Me.GrBoxHtCool_TxtHtCool = New System.Windows.Forms.Label()
        Me.GrBoxInfo_GrBoxAlrm2 = New System.Windows.Forms.GroupBox()
        Me.GrBoxAlrm2_TxtAlrm2 = New System.Windows.Forms.Label()
        Me.GrBoxInfo_GrBoxOut = New System.Windows.Forms.GroupBox()
        Me.GrBoxOut_TxtOut = New System.Windows.Forms.Label()
        Me.SubOp_GrBoxInfoUnit = New System.Windows.Forms.GroupBox()
        Me.GrBoxInfo_GrBoxP24Unit = New System.Windows.Forms.GroupBox()
        Me.GrBoxP24Unit_RdBtnAdd = New System.Windows.Forms.RadioButton()
        Me.GrBoxP24Unit_RdBtnNot = New System.Windows.Forms.RadioButton()
        Me.GrBoxInfo_GrBoxheatercurrentUnit = New System.Windows.Forms.GroupBox()
        Me.GrBoxheatercurrentUnit_RdBtn20A = New System.Windows.Forms.RadioButton()
        Me.GrBoxheatercurrentUnit_RdBtn100A = New System.Windows.Forms.RadioButton()
        Me.GrBoxInfo_GrBoxgaibuUnit = New System.Windows.Forms.GroupBox()
        Me.GrBoxgaibuUnit_RdBtnadd = New System.Windows.Forms.RadioButton()
        Me.GrBoxgaibuUnit_RdBtnnot = New System.Windows.Forms.RadioButton()
        Me.GrBoxInfo_GrBoxdensouUnit = New System.Windows.Forms.GroupBox()
        Me.GrBoxdensouUnit_RdBtnadd = New System.Windows.Forms.RadioButton()
        Me.GrBoxdensouUnit_RdBtnnot = New System.Windows.Forms.RadioButton()
        Me.GrBoxInfo_GrBoxheaterUnit = New System.Windows.Forms.GroupBox()
        Me.GrBoxheaterUnit_RdBtnadd = New System.Windows.Forms.RadioButton()
        Me.GrBoxheaterUnit_RdBtnnot = New System.Windows.Forms.RadioButton()
        Me.GrBoxInfo_GrBoxdiinputUnit = New System.Windows.Forms.GroupBox()
        Me.GrBoxdiinputUnit_RdBtnadd = New System.Windows.Forms.RadioButton()
        Me.GrBoxdiinputUnit_RdBtnnot = New System.Windows.Forms.RadioButton()
        Me.GrBoxInfo_GrBoxOut2Unit = New System.Windows.Forms.GroupBox()
        Me.TxtOut2Unit_RdBtnA = New System.Windows.Forms.RadioButton()
        Me.TxtOut2Unit_RdBtnS = New System.Windows.Forms.RadioButton()
        Me.TxtOut2Unit_RdBtnR = New System.Windows.Forms.RadioButton()
        Me.GrBoxInfo_GrBoxHtCoolUnit = New System.Windows.Forms.GroupBox()
        Me.GrBoxHtCoolUnit_RdBtnAdd = New System.Windows.Forms.RadioButton()
        Me.GrBoxHtCoolUnit_RdBtnNot = New System.Windows.Forms.RadioButton()
        Me.GrBoxInfo_GrBoxSerialUnit = New System.Windows.Forms.GroupBox()
        Me.GrBoxSerialUnit_RdBtnAdd = New System.Windows.Forms.RadioButton()
        Me.GrBoxSerialUnit_RdBtnNot = New System.Windows.Forms.RadioButton()
        Me.GrBoxInfo_GrBoxAlrm2Unit = New System.Windows.Forms.GroupBox()
        Me.GrBoxAlrm2Unit_RdBtnAdd = New System.Windows.Forms.RadioButton()
        Me.GrBoxAlrm2Unit_RdBtnNot = New System.Windows.Forms.RadioButton()
        Me.GrBoxInfo_GrBoxOutUnit = New System.Windows.Forms.GroupBox()
        Me.TxtOutUnit_RdBtnA = New System.Windows.Forms.RadioButton()
        Me.TxtOutUnit_RdBtnS = New System.Windows.Forms.RadioButton()
        Me.TxtOutUnit_RdBtnR = New System.Windows.Forms.RadioButton()
        Me.SubOp_BtnChange = New System.Windows.Forms.Button()
        Me.SubOp_BtnCancel = New System.Windows.Forms.Button()
        Me.SubOp_GrBoxInfo.SuspendLayout()
        Me.GrBoxInfo_GrBoxP24.SuspendLayout()
        Me.GrBoxInfo_GrBoxgaibu.SuspendLayout()
        Me.GrBoxInfo_GrBoxdensou.SuspendLayout()
        Me.GrBoxInfo_GrBoxheater.SuspendLayout()
        Me.GrBoxInfo_GrBoxDIinput.SuspendLayout()
        Me.GrBoxInfo_GrBoxOut2.SuspendLayout()
        Me.GrBoxInfo_GrBoxSerial.SuspendLayout()
        Me.GrBoxInfo_GrBoxHtCool.SuspendLayout()
        Me.GrBoxInfo_GrBoxAlrm2.SuspendLayout()
        Me.GrBoxInfo_GrBoxOut.SuspendLayout()
        Me.SubOp_GrBoxInfoUnit.SuspendLayout()
        Me.GrBoxInfo_GrBoxP24Unit.SuspendLayout()
        Me.GrBoxInfo_GrBoxheatercurrentUnit.SuspendLayout()
        Me.GrBoxInfo_GrBoxgaibuUnit.SuspendLayout()
        Me.GrBoxInfo_GrBoxdensouUnit.SuspendLayout()
        Me.GrBoxInfo_GrBoxheaterUnit.SuspendLayout()
        Me.GrBoxInfo_GrBoxdiinputUnit.SuspendLayout()
        Me.GrBoxInfo_GrBoxOut2Unit.SuspendLayout()
        Me.GrBoxInfo_GrBoxHtCoolUnit.SuspendLayout()
        Me.GrBoxInfo_GrBoxSerialUnit.SuspendLayout()
        Me.GrBoxInfo_GrBoxAlrm2Unit.SuspendLayout()
        Me.GrBoxInfo_GrBoxOutUnit.SuspendLayout()
        Me.SuspendLayout()
        '
        'SubOp_GrBoxInfo
        '
        Me.SubOp_GrBoxInfo.Controls.Add(Me.GrBoxInfo_GrBoxP24)
        Me.SubOp_GrBoxInfo.Controls.Add(Me.GrBoxInfo_GrBoxgaibu)
        Me.SubOp_GrBoxInfo.Controls.Add(Me.GrBoxInfo_GrBoxdensou)
        Me.SubOp_GrBoxInfo.Controls.Add(Me.GrBoxInfo_GrBoxheater)
        Me.SubOp_GrBoxInfo.Controls.Add(Me.GrBoxInfo_GrBoxDIinput)
        Me.SubOp_GrBoxInfo.Controls.Add(Me.GrBoxInfo_GrBoxOut2)
        Me.SubOp_GrBoxInfo.Controls.Add(Me.GrBoxInfo_GrBoxSerial)
        Me.SubOp_GrBoxInfo.Controls.Add(Me.GrBoxInfo_GrBoxHtCool)
        Me.SubOp_GrBoxInfo.Controls.Add(Me.GrBoxInfo_GrBoxAlrm2)
        Me.SubOp_GrBoxInfo.Controls.Add(Me.GrBoxInfo_GrBoxOut)
        Me.SubOp_GrBoxInfo.Location = New System.Drawing.Point(19, 13)
        Me.SubOp_GrBoxInfo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SubOp_GrBoxInfo.Name = "SubOp_GrBoxInfo"
        Me.SubOp_GrBoxInfo.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SubOp_GrBoxInfo.Size = New System.Drawing.Size(319, 572)
        Me.SubOp_GrBoxInfo.TabIndex = 0
        Me.SubOp_GrBoxInfo.TabStop = False
        Me.SubOp_GrBoxInfo.Text = "Current unit information"
        '
        'GrBoxInfo_GrBoxP24
        '
        Me.GrBoxInfo_GrBoxP24.Controls.Add(Me.GrBoxp24_TxtP24)
        Me.GrBoxInfo_GrBoxP24.Location = New System.Drawing.Point(11, 462)
        Me.GrBoxInfo_GrBoxP24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxInfo_GrBoxP24.Name = "GrBoxInfo_GrBoxP24"
        Me.GrBoxInfo_GrBoxP24.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxInfo_GrBoxP24.Size = New System.Drawing.Size(294, 47)
        Me.GrBoxInfo_GrBoxP24.TabIndex = 9
        Me.GrBoxInfo_GrBoxP24.TabStop = False
        Me.GrBoxInfo_GrBoxP24.Text = "DC24V絶縁電圧"
        '
        'GrBoxp24_TxtP24
        '
        Me.GrBoxp24_TxtP24.BackColor = System.Drawing.Color.White
        Me.GrBoxp24_TxtP24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GrBoxp24_TxtP24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GrBoxp24_TxtP24.Location = New System.Drawing.Point(10, 23)
        Me.GrBoxp24_TxtP24.Name = "GrBoxp24_TxtP24"
        Me.GrBoxp24_TxtP24.Size = New System.Drawing.Size(265, 20)
        Me.GrBoxp24_TxtP24.TabIndex = 4
        '
        'GrBoxInfo_GrBoxgaibu
        '
        Me.GrBoxInfo_GrBoxgaibu.Controls.Add(Me.GrBoxgaibu_Txtgaibu)
        Me.GrBoxInfo_GrBoxgaibu.Location = New System.Drawing.Point(11, 410)
        Me.GrBoxInfo_GrBoxgaibu.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxInfo_GrBoxgaibu.Name = "GrBoxInfo_GrBoxgaibu"
        Me.GrBoxInfo_GrBoxgaibu.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxInfo_GrBoxgaibu.Size = New System.Drawing.Size(294, 47)
        Me.GrBoxInfo_GrBoxgaibu.TabIndex = 8
        Me.GrBoxInfo_GrBoxgaibu.TabStop = False
        Me.GrBoxInfo_GrBoxgaibu.Text = "外部設定"
        '
        'GrBoxgaibu_Txtgaibu
        '
        Me.GrBoxgaibu_Txtgaibu.BackColor = System.Drawing.Color.White
        Me.GrBoxgaibu_Txtgaibu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GrBoxgaibu_Txtgaibu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GrBoxgaibu_Txtgaibu.Location = New System.Drawing.Point(10, 23)
        Me.GrBoxgaibu_Txtgaibu.Name = "GrBoxgaibu_Txtgaibu"
        Me.GrBoxgaibu_Txtgaibu.Size = New System.Drawing.Size(265, 20)
        Me.GrBoxgaibu_Txtgaibu.TabIndex = 4
        '
        'GrBoxInfo_GrBoxdensou
        '
        Me.GrBoxInfo_GrBoxdensou.Controls.Add(Me.GrBoxdensou_Txtdensou)
        Me.GrBoxInfo_GrBoxdensou.Location = New System.Drawing.Point(11, 355)
        Me.GrBoxInfo_GrBoxdensou.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxInfo_GrBoxdensou.Name = "GrBoxInfo_GrBoxdensou"
        Me.GrBoxInfo_GrBoxdensou.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxInfo_GrBoxdensou.Size = New System.Drawing.Size(294, 47)
        Me.GrBoxInfo_GrBoxdensou.TabIndex = 7
        Me.GrBoxInfo_GrBoxdensou.TabStop = False
        Me.GrBoxInfo_GrBoxdensou.Text = "伝送"
        '
        'GrBoxdensou_Txtdensou
        '
        Me.GrBoxdensou_Txtdensou.BackColor = System.Drawing.Color.White
        Me.GrBoxdensou_Txtdensou.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GrBoxdensou_Txtdensou.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GrBoxdensou_Txtdensou.Location = New System.Drawing.Point(10, 23)
        Me.GrBoxdensou_Txtdensou.Name = "GrBoxdensou_Txtdensou"
        Me.GrBoxdensou_Txtdensou.Size = New System.Drawing.Size(265, 20)
        Me.GrBoxdensou_Txtdensou.TabIndex = 4
        '
        'GrBoxInfo_GrBoxheater
        '
        Me.GrBoxInfo_GrBoxheater.Controls.Add(Me.GrBoxheater_Txtheater)
        Me.GrBoxInfo_GrBoxheater.Location = New System.Drawing.Point(11, 300)
        Me.GrBoxInfo_GrBoxheater.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxInfo_GrBoxheater.Name = "GrBoxInfo_GrBoxheater"
        Me.GrBoxInfo_GrBoxheater.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxInfo_GrBoxheater.Size = New System.Drawing.Size(294, 47)
        Me.GrBoxInfo_GrBoxheater.TabIndex = 6
        Me.GrBoxInfo_GrBoxheater.TabStop = False
        Me.GrBoxInfo_GrBoxheater.Text = "Heater current alarm"
        '
        'GrBoxheater_Txtheater
        '
        Me.GrBoxheater_Txtheater.BackColor = System.Drawing.Color.White
        Me.GrBoxheater_Txtheater.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GrBoxheater_Txtheater.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GrBoxheater_Txtheater.Location = New System.Drawing.Point(10, 23)
        Me.GrBoxheater_Txtheater.Name = "GrBoxheater_Txtheater"
        Me.GrBoxheater_Txtheater.Size = New System.Drawing.Size(265, 20)
        Me.GrBoxheater_Txtheater.TabIndex = 4
        '
        'GrBoxInfo_GrBoxDIinput
        '
        Me.GrBoxInfo_GrBoxDIinput.Controls.Add(Me.GrBoxdiinput_Txtdiinput)
        Me.GrBoxInfo_GrBoxDIinput.Location = New System.Drawing.Point(11, 242)
        Me.GrBoxInfo_GrBoxDIinput.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxInfo_GrBoxDIinput.Name = "GrBoxInfo_GrBoxDIinput"
        Me.GrBoxInfo_GrBoxDIinput.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxInfo_GrBoxDIinput.Size = New System.Drawing.Size(294, 47)
        Me.GrBoxInfo_GrBoxDIinput.TabIndex = 5
        Me.GrBoxInfo_GrBoxDIinput.TabStop = False
        Me.GrBoxInfo_GrBoxDIinput.Text = "DI Input"
        '
        'GrBoxdiinput_Txtdiinput
        '
        Me.GrBoxdiinput_Txtdiinput.BackColor = System.Drawing.Color.White
        Me.GrBoxdiinput_Txtdiinput.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GrBoxdiinput_Txtdiinput.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GrBoxdiinput_Txtdiinput.Location = New System.Drawing.Point(10, 23)
        Me.GrBoxdiinput_Txtdiinput.Name = "GrBoxdiinput_Txtdiinput"
        Me.GrBoxdiinput_Txtdiinput.Size = New System.Drawing.Size(265, 20)
        Me.GrBoxdiinput_Txtdiinput.TabIndex = 4
        '
        'GrBoxInfo_GrBoxOut2
        '
        Me.GrBoxInfo_GrBoxOut2.Controls.Add(Me.GrBoxout2_Txtout2)
        Me.GrBoxInfo_GrBoxOut2.Location = New System.Drawing.Point(11, 77)
        Me.GrBoxInfo_GrBoxOut2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxInfo_GrBoxOut2.Name = "GrBoxInfo_GrBoxOut2"
        Me.GrBoxInfo_GrBoxOut2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxInfo_GrBoxOut2.Size = New System.Drawing.Size(294, 47)
        Me.GrBoxInfo_GrBoxOut2.TabIndex = 4
        Me.GrBoxInfo_GrBoxOut2.TabStop = False
        Me.GrBoxInfo_GrBoxOut2.Text = "Output2 type"
        '
        'GrBoxout2_Txtout2
        '
        Me.GrBoxout2_Txtout2.BackColor = System.Drawing.Color.White
        Me.GrBoxout2_Txtout2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GrBoxout2_Txtout2.Location = New System.Drawing.Point(10, 23)
        Me.GrBoxout2_Txtout2.Name = "GrBoxout2_Txtout2"
        Me.GrBoxout2_Txtout2.Size = New System.Drawing.Size(265, 20)
        Me.GrBoxout2_Txtout2.TabIndex = 4
        '
        'GrBoxInfo_GrBoxSerial
        '
        Me.GrBoxInfo_GrBoxSerial.Controls.Add(Me.GrBoxSerial_TxtSerial)
        Me.GrBoxInfo_GrBoxSerial.Location = New System.Drawing.Point(11, 517)
        Me.GrBoxInfo_GrBoxSerial.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxInfo_GrBoxSerial.Name = "GrBoxInfo_GrBoxSerial"
        Me.GrBoxInfo_GrBoxSerial.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxInfo_GrBoxSerial.Size = New System.Drawing.Size(294, 47)
        Me.GrBoxInfo_GrBoxSerial.TabIndex = 3
        Me.GrBoxInfo_GrBoxSerial.TabStop = False
        Me.GrBoxInfo_GrBoxSerial.Text = "Serial communication"
        '
        'GrBoxSerial_TxtSerial
        '
        Me.GrBoxSerial_TxtSerial.BackColor = System.Drawing.Color.White
        Me.GrBoxSerial_TxtSerial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GrBoxSerial_TxtSerial.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GrBoxSerial_TxtSerial.Location = New System.Drawing.Point(10, 23)
        Me.GrBoxSerial_TxtSerial.Name = "GrBoxSerial_TxtSerial"
        Me.GrBoxSerial_TxtSerial.Size = New System.Drawing.Size(265, 20)
        Me.GrBoxSerial_TxtSerial.TabIndex = 4
        '
        'GrBoxInfo_GrBoxHtCool
        '
        Me.GrBoxInfo_GrBoxHtCool.Controls.Add(Me.GrBoxHtCool_TxtHtCool)
        Me.GrBoxInfo_GrBoxHtCool.Location = New System.Drawing.Point(11, 187)
        Me.GrBoxInfo_GrBoxHtCool.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxInfo_GrBoxHtCool.Name = "GrBoxInfo_GrBoxHtCool"
        Me.GrBoxInfo_GrBoxHtCool.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxInfo_GrBoxHtCool.Size = New System.Drawing.Size(294, 47)
        Me.GrBoxInfo_GrBoxHtCool.TabIndex = 2
        Me.GrBoxInfo_GrBoxHtCool.TabStop = False
        Me.GrBoxInfo_GrBoxHtCool.Text = "Heating/Cooling control"
        '
        'GrBoxHtCool_TxtHtCool
        '
        Me.GrBoxHtCool_TxtHtCool.BackColor = System.Drawing.Color.White
        Me.GrBoxHtCool_TxtHtCool.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GrBoxHtCool_TxtHtCool.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GrBoxHtCool_TxtHtCool.Location = New System.Drawing.Point(10, 23)
        Me.GrBoxHtCool_TxtHtCool.Name = "GrBoxHtCool_TxtHtCool"
        Me.GrBoxHtCool_TxtHtCool.Size = New System.Drawing.Size(265, 20)
        Me.GrBoxHtCool_TxtHtCool.TabIndex = 4
        '
        'GrBoxInfo_GrBoxAlrm2
        '
        Me.GrBoxInfo_GrBoxAlrm2.Controls.Add(Me.GrBoxAlrm2_TxtAlrm2)
        Me.GrBoxInfo_GrBoxAlrm2.Location = New System.Drawing.Point(11, 132)
        Me.GrBoxInfo_GrBoxAlrm2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxInfo_GrBoxAlrm2.Name = "GrBoxInfo_GrBoxAlrm2"
        Me.GrBoxInfo_GrBoxAlrm2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxInfo_GrBoxAlrm2.Size = New System.Drawing.Size(294, 47)
        Me.GrBoxInfo_GrBoxAlrm2.TabIndex = 1
        Me.GrBoxInfo_GrBoxAlrm2.TabStop = False
        Me.GrBoxInfo_GrBoxAlrm2.Text = "EV2"
        '
        'GrBoxAlrm2_TxtAlrm2
        '
        Me.GrBoxAlrm2_TxtAlrm2.BackColor = System.Drawing.Color.White
        Me.GrBoxAlrm2_TxtAlrm2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GrBoxAlrm2_TxtAlrm2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GrBoxAlrm2_TxtAlrm2.Location = New System.Drawing.Point(10, 23)
        Me.GrBoxAlrm2_TxtAlrm2.Name = "GrBoxAlrm2_TxtAlrm2"
        Me.GrBoxAlrm2_TxtAlrm2.Size = New System.Drawing.Size(265, 20)
        Me.GrBoxAlrm2_TxtAlrm2.TabIndex = 4
        '
        'GrBoxInfo_GrBoxOut
        '
        Me.GrBoxInfo_GrBoxOut.Controls.Add(Me.GrBoxOut_TxtOut)
        Me.GrBoxInfo_GrBoxOut.Location = New System.Drawing.Point(11, 22)
        Me.GrBoxInfo_GrBoxOut.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxInfo_GrBoxOut.Name = "GrBoxInfo_GrBoxOut"
        Me.GrBoxInfo_GrBoxOut.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxInfo_GrBoxOut.Size = New System.Drawing.Size(294, 47)
        Me.GrBoxInfo_GrBoxOut.TabIndex = 0
        Me.GrBoxInfo_GrBoxOut.TabStop = False
        Me.GrBoxInfo_GrBoxOut.Text = "Output1 type"
        '
        'GrBoxOut_TxtOut
        '
        Me.GrBoxOut_TxtOut.BackColor = System.Drawing.Color.White
        Me.GrBoxOut_TxtOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GrBoxOut_TxtOut.Location = New System.Drawing.Point(10, 22)
        Me.GrBoxOut_TxtOut.Name = "GrBoxOut_TxtOut"
        Me.GrBoxOut_TxtOut.Size = New System.Drawing.Size(265, 20)
        Me.GrBoxOut_TxtOut.TabIndex = 4
        '
        'SubOp_GrBoxInfoUnit
        '
        Me.SubOp_GrBoxInfoUnit.Controls.Add(Me.GrBoxInfo_GrBoxP24Unit)
        Me.SubOp_GrBoxInfoUnit.Controls.Add(Me.GrBoxInfo_GrBoxheatercurrentUnit)
        Me.SubOp_GrBoxInfoUnit.Controls.Add(Me.GrBoxInfo_GrBoxgaibuUnit)
        Me.SubOp_GrBoxInfoUnit.Controls.Add(Me.GrBoxInfo_GrBoxdensouUnit)
        Me.SubOp_GrBoxInfoUnit.Controls.Add(Me.GrBoxInfo_GrBoxheaterUnit)
        Me.SubOp_GrBoxInfoUnit.Controls.Add(Me.GrBoxInfo_GrBoxdiinputUnit)
        Me.SubOp_GrBoxInfoUnit.Controls.Add(Me.GrBoxInfo_GrBoxOut2Unit)
        Me.SubOp_GrBoxInfoUnit.Controls.Add(Me.GrBoxInfo_GrBoxHtCoolUnit)
        Me.SubOp_GrBoxInfoUnit.Controls.Add(Me.GrBoxInfo_GrBoxSerialUnit)
        Me.SubOp_GrBoxInfoUnit.Controls.Add(Me.GrBoxInfo_GrBoxAlrm2Unit)
        Me.SubOp_GrBoxInfoUnit.Controls.Add(Me.GrBoxInfo_GrBoxOutUnit)
        Me.SubOp_GrBoxInfoUnit.Location = New System.Drawing.Point(344, 12)
        Me.SubOp_GrBoxInfoUnit.Name = "SubOp_GrBoxInfoUnit"
        Me.SubOp_GrBoxInfoUnit.Size = New System.Drawing.Size(478, 574)
        Me.SubOp_GrBoxInfoUnit.TabIndex = 1
        Me.SubOp_GrBoxInfoUnit.TabStop = False
        Me.SubOp_GrBoxInfoUnit.Text = "Unit information after change"
        '
        'GrBoxInfo_GrBoxP24Unit
        '
        Me.GrBoxInfo_GrBoxP24Unit.Controls.Add(Me.GrBoxP24Unit_RdBtnAdd)
        Me.GrBoxInfo_GrBoxP24Unit.Controls.Add(Me.GrBoxP24Unit_RdBtnNot)
        Me.GrBoxInfo_GrBoxP24Unit.Location = New System.Drawing.Point(11, 463)
        Me.GrBoxInfo_GrBoxP24Unit.Name = "GrBoxInfo_GrBoxP24Unit"
        Me.GrBoxInfo_GrBoxP24Unit.Size = New System.Drawing.Size(454, 47)
        Me.GrBoxInfo_GrBoxP24Unit.TabIndex = 10
        Me.GrBoxInfo_GrBoxP24Unit.TabStop = False
        Me.GrBoxInfo_GrBoxP24Unit.Text = "DC24V絶縁電圧"
        '
        'GrBoxP24Unit_RdBtnAdd
        '
        Me.GrBoxP24Unit_RdBtnAdd.AutoSize = True
        Me.GrBoxP24Unit_RdBtnAdd.Location = New System.Drawing.Point(207, 22)
        Me.GrBoxP24Unit_RdBtnAdd.Name = "GrBoxP24Unit_RdBtnAdd"
        Me.GrBoxP24Unit_RdBtnAdd.Size = New System.Drawing.Size(55, 16)
        Me.GrBoxP24Unit_RdBtnAdd.TabIndex = 1
        Me.GrBoxP24Unit_RdBtnAdd.TabStop = True
        Me.GrBoxP24Unit_RdBtnAdd.Text = "Added"
        Me.GrBoxP24Unit_RdBtnAdd.UseVisualStyleBackColor = True
        '
        'GrBoxP24Unit_RdBtnNot
        '
        Me.GrBoxP24Unit_RdBtnNot.AutoSize = True
        Me.GrBoxP24Unit_RdBtnNot.Location = New System.Drawing.Point(23, 22)
        Me.GrBoxP24Unit_RdBtnNot.Name = "GrBoxP24Unit_RdBtnNot"
        Me.GrBoxP24Unit_RdBtnNot.Size = New System.Drawing.Size(75, 16)
        Me.GrBoxP24Unit_RdBtnNot.TabIndex = 0
        Me.GrBoxP24Unit_RdBtnNot.TabStop = True
        Me.GrBoxP24Unit_RdBtnNot.Text = "Not added"
        Me.GrBoxP24Unit_RdBtnNot.UseVisualStyleBackColor = True
        '
        'GrBoxInfo_GrBoxheatercurrentUnit
        '
        Me.GrBoxInfo_GrBoxheatercurrentUnit.Controls.Add(Me.GrBoxheatercurrentUnit_RdBtn20A)
        Me.GrBoxInfo_GrBoxheatercurrentUnit.Controls.Add(Me.GrBoxheatercurrentUnit_RdBtn100A)
        Me.GrBoxInfo_GrBoxheatercurrentUnit.Location = New System.Drawing.Point(250, 303)
        Me.GrBoxInfo_GrBoxheatercurrentUnit.Name = "GrBoxInfo_GrBoxheatercurrentUnit"
        Me.GrBoxInfo_GrBoxheatercurrentUnit.Size = New System.Drawing.Size(215, 47)
        Me.GrBoxInfo_GrBoxheatercurrentUnit.TabIndex = 9
        Me.GrBoxInfo_GrBoxheatercurrentUnit.TabStop = False
        '
        'GrBoxheatercurrentUnit_RdBtn20A
        '
        Me.GrBoxheatercurrentUnit_RdBtn20A.AutoSize = True
        Me.GrBoxheatercurrentUnit_RdBtn20A.Location = New System.Drawing.Point(24, 18)
        Me.GrBoxheatercurrentUnit_RdBtn20A.Name = "GrBoxheatercurrentUnit_RdBtn20A"
        Me.GrBoxheatercurrentUnit_RdBtn20A.Size = New System.Drawing.Size(51, 16)
        Me.GrBoxheatercurrentUnit_RdBtn20A.TabIndex = 3
        Me.GrBoxheatercurrentUnit_RdBtn20A.TabStop = True
        Me.GrBoxheatercurrentUnit_RdBtn20A.Text = "20.0A"
        Me.GrBoxheatercurrentUnit_RdBtn20A.UseVisualStyleBackColor = True
        '
        'GrBoxheatercurrentUnit_RdBtn100A
        '
        Me.GrBoxheatercurrentUnit_RdBtn100A.AutoSize = True
        Me.GrBoxheatercurrentUnit_RdBtn100A.Location = New System.Drawing.Point(123, 18)
        Me.GrBoxheatercurrentUnit_RdBtn100A.Name = "GrBoxheatercurrentUnit_RdBtn100A"
        Me.GrBoxheatercurrentUnit_RdBtn100A.Size = New System.Drawing.Size(57, 16)
        Me.GrBoxheatercurrentUnit_RdBtn100A.TabIndex = 2
        Me.GrBoxheatercurrentUnit_RdBtn100A.TabStop = True
        Me.GrBoxheatercurrentUnit_RdBtn100A.Text = "100.0A"
        Me.GrBoxheatercurrentUnit_RdBtn100A.UseVisualStyleBackColor = True
        '
        'GrBoxInfo_GrBoxgaibuUnit
        '
        Me.GrBoxInfo_GrBoxgaibuUnit.Controls.Add(Me.GrBoxgaibuUnit_RdBtnadd)
        Me.GrBoxInfo_GrBoxgaibuUnit.Controls.Add(Me.GrBoxgaibuUnit_RdBtnnot)
        Me.GrBoxInfo_GrBoxgaibuUnit.Location = New System.Drawing.Point(11, 409)
        Me.GrBoxInfo_GrBoxgaibuUnit.Name = "GrBoxInfo_GrBoxgaibuUnit"
        Me.GrBoxInfo_GrBoxgaibuUnit.Size = New System.Drawing.Size(454, 47)
        Me.GrBoxInfo_GrBoxgaibuUnit.TabIndex = 8
        Me.GrBoxInfo_GrBoxgaibuUnit.TabStop = False
        Me.GrBoxInfo_GrBoxgaibuUnit.Text = "外部設定"
        '
        'GrBoxgaibuUnit_RdBtnadd
        '
        Me.GrBoxgaibuUnit_RdBtnadd.AutoSize = True
        Me.GrBoxgaibuUnit_RdBtnadd.Location = New System.Drawing.Point(202, 22)
        Me.GrBoxgaibuUnit_RdBtnadd.Name = "GrBoxgaibuUnit_RdBtnadd"
        Me.GrBoxgaibuUnit_RdBtnadd.Size = New System.Drawing.Size(55, 16)
        Me.GrBoxgaibuUnit_RdBtnadd.TabIndex = 1
        Me.GrBoxgaibuUnit_RdBtnadd.TabStop = True
        Me.GrBoxgaibuUnit_RdBtnadd.Text = "Added"
        Me.GrBoxgaibuUnit_RdBtnadd.UseVisualStyleBackColor = True
        '
        'GrBoxgaibuUnit_RdBtnnot
        '
        Me.GrBoxgaibuUnit_RdBtnnot.AutoSize = True
        Me.GrBoxgaibuUnit_RdBtnnot.Location = New System.Drawing.Point(23, 22)
        Me.GrBoxgaibuUnit_RdBtnnot.Name = "GrBoxgaibuUnit_RdBtnnot"
        Me.GrBoxgaibuUnit_RdBtnnot.Size = New System.Drawing.Size(75, 16)
        Me.GrBoxgaibuUnit_RdBtnnot.TabIndex = 0
        Me.GrBoxgaibuUnit_RdBtnnot.TabStop = True
        Me.GrBoxgaibuUnit_RdBtnnot.Text = "Not added"
        Me.GrBoxgaibuUnit_RdBtnnot.UseVisualStyleBackColor = True
        '
        'GrBoxInfo_GrBoxdensouUnit
        '
        Me.GrBoxInfo_GrBoxdensouUnit.Controls.Add(Me.GrBoxdensouUnit_RdBtnadd)
        Me.GrBoxInfo_GrBoxdensouUnit.Controls.Add(Me.GrBoxdensouUnit_RdBtnnot)
        Me.GrBoxInfo_GrBoxdensouUnit.Location = New System.Drawing.Point(11, 356)
        Me.GrBoxInfo_GrBoxdensouUnit.Name = "GrBoxInfo_GrBoxdensouUnit"
        Me.GrBoxInfo_GrBoxdensouUnit.Size = New System.Drawing.Size(454, 47)
        Me.GrBoxInfo_GrBoxdensouUnit.TabIndex = 7
        Me.GrBoxInfo_GrBoxdensouUnit.TabStop = False
        Me.GrBoxInfo_GrBoxdensouUnit.Text = "伝送"
        '
        'GrBoxdensouUnit_RdBtnadd
        '
        Me.GrBoxdensouUnit_RdBtnadd.AutoSize = True
        Me.GrBoxdensouUnit_RdBtnadd.Location = New System.Drawing.Point(202, 22)
        Me.GrBoxdensouUnit_RdBtnadd.Name = "GrBoxdensouUnit_RdBtnadd"
        Me.GrBoxdensouUnit_RdBtnadd.Size = New System.Drawing.Size(55, 16)
        Me.GrBoxdensouUnit_RdBtnadd.TabIndex = 1
        Me.GrBoxdensouUnit_RdBtnadd.TabStop = True
        Me.GrBoxdensouUnit_RdBtnadd.Text = "Added"
        Me.GrBoxdensouUnit_RdBtnadd.UseVisualStyleBackColor = True
        '
        'GrBoxdensouUnit_RdBtnnot
        '
        Me.GrBoxdensouUnit_RdBtnnot.AutoSize = True
        Me.GrBoxdensouUnit_RdBtnnot.Location = New System.Drawing.Point(23, 22)
        Me.GrBoxdensouUnit_RdBtnnot.Name = "GrBoxdensouUnit_RdBtnnot"
        Me.GrBoxdensouUnit_RdBtnnot.Size = New System.Drawing.Size(75, 16)
        Me.GrBoxdensouUnit_RdBtnnot.TabIndex = 0
        Me.GrBoxdensouUnit_RdBtnnot.TabStop = True
        Me.GrBoxdensouUnit_RdBtnnot.Text = "Not added"
        Me.GrBoxdensouUnit_RdBtnnot.UseVisualStyleBackColor = True
        '
        'GrBoxInfo_GrBoxheaterUnit
        '
        Me.GrBoxInfo_GrBoxheaterUnit.Controls.Add(Me.GrBoxheaterUnit_RdBtnadd)
        Me.GrBoxInfo_GrBoxheaterUnit.Controls.Add(Me.GrBoxheaterUnit_RdBtnnot)
        Me.GrBoxInfo_GrBoxheaterUnit.Location = New System.Drawing.Point(11, 301)
        Me.GrBoxInfo_GrBoxheaterUnit.Name = "GrBoxInfo_GrBoxheaterUnit"
        Me.GrBoxInfo_GrBoxheaterUnit.Size = New System.Drawing.Size(215, 47)
        Me.GrBoxInfo_GrBoxheaterUnit.TabIndex = 6
        Me.GrBoxInfo_GrBoxheaterUnit.TabStop = False
        Me.GrBoxInfo_GrBoxheaterUnit.Text = "Heater current alarm"
        '
        'GrBoxheaterUnit_RdBtnadd
        '
        Me.GrBoxheaterUnit_RdBtnadd.AutoSize = True
        Me.GrBoxheaterUnit_RdBtnadd.Location = New System.Drawing.Point(137, 22)
        Me.GrBoxheaterUnit_RdBtnadd.Name = "GrBoxheaterUnit_RdBtnadd"
        Me.GrBoxheaterUnit_RdBtnadd.Size = New System.Drawing.Size(55, 16)
        Me.GrBoxheaterUnit_RdBtnadd.TabIndex = 1
        Me.GrBoxheaterUnit_RdBtnadd.TabStop = True
        Me.GrBoxheaterUnit_RdBtnadd.Text = "Added"
        Me.GrBoxheaterUnit_RdBtnadd.UseVisualStyleBackColor = True
        '
        'GrBoxheaterUnit_RdBtnnot
        '
        Me.GrBoxheaterUnit_RdBtnnot.AutoSize = True
        Me.GrBoxheaterUnit_RdBtnnot.Location = New System.Drawing.Point(23, 22)
        Me.GrBoxheaterUnit_RdBtnnot.Name = "GrBoxheaterUnit_RdBtnnot"
        Me.GrBoxheaterUnit_RdBtnnot.Size = New System.Drawing.Size(75, 16)
        Me.GrBoxheaterUnit_RdBtnnot.TabIndex = 0
        Me.GrBoxheaterUnit_RdBtnnot.TabStop = True
        Me.GrBoxheaterUnit_RdBtnnot.Text = "Not added"
        Me.GrBoxheaterUnit_RdBtnnot.UseVisualStyleBackColor = True
        '
        'GrBoxInfo_GrBoxdiinputUnit
        '
        Me.GrBoxInfo_GrBoxdiinputUnit.Controls.Add(Me.GrBoxdiinputUnit_RdBtnadd)
        Me.GrBoxInfo_GrBoxdiinputUnit.Controls.Add(Me.GrBoxdiinputUnit_RdBtnnot)
        Me.GrBoxInfo_GrBoxdiinputUnit.Location = New System.Drawing.Point(11, 243)
        Me.GrBoxInfo_GrBoxdiinputUnit.Name = "GrBoxInfo_GrBoxdiinputUnit"
        Me.GrBoxInfo_GrBoxdiinputUnit.Size = New System.Drawing.Size(454, 47)
        Me.GrBoxInfo_GrBoxdiinputUnit.TabIndex = 5
        Me.GrBoxInfo_GrBoxdiinputUnit.TabStop = False
        Me.GrBoxInfo_GrBoxdiinputUnit.Text = "DI Input"
        '
        'GrBoxdiinputUnit_RdBtnadd
        '
        Me.GrBoxdiinputUnit_RdBtnadd.AutoSize = True
        Me.GrBoxdiinputUnit_RdBtnadd.Location = New System.Drawing.Point(202, 22)
        Me.GrBoxdiinputUnit_RdBtnadd.Name = "GrBoxdiinputUnit_RdBtnadd"
        Me.GrBoxdiinputUnit_RdBtnadd.Size = New System.Drawing.Size(55, 16)
        Me.GrBoxdiinputUnit_RdBtnadd.TabIndex = 1
        Me.GrBoxdiinputUnit_RdBtnadd.TabStop = True
        Me.GrBoxdiinputUnit_RdBtnadd.Text = "Added"
        Me.GrBoxdiinputUnit_RdBtnadd.UseVisualStyleBackColor = True
        '
        'GrBoxdiinputUnit_RdBtnnot
        '
        Me.GrBoxdiinputUnit_RdBtnnot.AutoSize = True
        Me.GrBoxdiinputUnit_RdBtnnot.Location = New System.Drawing.Point(23, 22)
        Me.GrBoxdiinputUnit_RdBtnnot.Name = "GrBoxdiinputUnit_RdBtnnot"
        Me.GrBoxdiinputUnit_RdBtnnot.Size = New System.Drawing.Size(75, 16)
        Me.GrBoxdiinputUnit_RdBtnnot.TabIndex = 0
        Me.GrBoxdiinputUnit_RdBtnnot.TabStop = True
        Me.GrBoxdiinputUnit_RdBtnnot.Text = "Not added"
        Me.GrBoxdiinputUnit_RdBtnnot.UseVisualStyleBackColor = True
        '
        'GrBoxInfo_GrBoxOut2Unit
        '
        Me.GrBoxInfo_GrBoxOut2Unit.Controls.Add(Me.TxtOut2Unit_RdBtnA)
        Me.GrBoxInfo_GrBoxOut2Unit.Controls.Add(Me.TxtOut2Unit_RdBtnS)
        Me.GrBoxInfo_GrBoxOut2Unit.Controls.Add(Me.TxtOut2Unit_RdBtnR)
        Me.GrBoxInfo_GrBoxOut2Unit.Location = New System.Drawing.Point(11, 78)
        Me.GrBoxInfo_GrBoxOut2Unit.Name = "GrBoxInfo_GrBoxOut2Unit"
        Me.GrBoxInfo_GrBoxOut2Unit.Size = New System.Drawing.Size(454, 47)
        Me.GrBoxInfo_GrBoxOut2Unit.TabIndex = 4
        Me.GrBoxInfo_GrBoxOut2Unit.TabStop = False
        Me.GrBoxInfo_GrBoxOut2Unit.Text = "Output2 type"
        '
        'TxtOut2Unit_RdBtnA
        '
        Me.TxtOut2Unit_RdBtnA.AutoSize = True
        Me.TxtOut2Unit_RdBtnA.Location = New System.Drawing.Point(359, 22)
        Me.TxtOut2Unit_RdBtnA.Name = "TxtOut2Unit_RdBtnA"
        Me.TxtOut2Unit_RdBtnA.Size = New System.Drawing.Size(39, 16)
        Me.TxtOut2Unit_RdBtnA.TabIndex = 2
        Me.TxtOut2Unit_RdBtnA.TabStop = True
        Me.TxtOut2Unit_RdBtnA.Text = "DA"
        Me.TxtOut2Unit_RdBtnA.UseVisualStyleBackColor = True
        '
        'TxtOut2Unit_RdBtnS
        '
        Me.TxtOut2Unit_RdBtnS.AutoSize = True
        Me.TxtOut2Unit_RdBtnS.Location = New System.Drawing.Point(202, 22)
        Me.TxtOut2Unit_RdBtnS.Name = "TxtOut2Unit_RdBtnS"
        Me.TxtOut2Unit_RdBtnS.Size = New System.Drawing.Size(38, 16)
        Me.TxtOut2Unit_RdBtnS.TabIndex = 1
        Me.TxtOut2Unit_RdBtnS.TabStop = True
        Me.TxtOut2Unit_RdBtnS.Text = "DS"
        Me.TxtOut2Unit_RdBtnS.UseVisualStyleBackColor = True
        '
        'TxtOut2Unit_RdBtnR
        '
        Me.TxtOut2Unit_RdBtnR.AutoSize = True
        Me.TxtOut2Unit_RdBtnR.Location = New System.Drawing.Point(23, 22)
        Me.TxtOut2Unit_RdBtnR.Name = "TxtOut2Unit_RdBtnR"
        Me.TxtOut2Unit_RdBtnR.Size = New System.Drawing.Size(39, 16)
        Me.TxtOut2Unit_RdBtnR.TabIndex = 0
        Me.TxtOut2Unit_RdBtnR.TabStop = True
        Me.TxtOut2Unit_RdBtnR.Text = "DR"
        Me.TxtOut2Unit_RdBtnR.UseVisualStyleBackColor = True
        '
        'GrBoxInfo_GrBoxHtCoolUnit
        '
        Me.GrBoxInfo_GrBoxHtCoolUnit.Controls.Add(Me.GrBoxHtCoolUnit_RdBtnAdd)
        Me.GrBoxInfo_GrBoxHtCoolUnit.Controls.Add(Me.GrBoxHtCoolUnit_RdBtnNot)
        Me.GrBoxInfo_GrBoxHtCoolUnit.Location = New System.Drawing.Point(11, 188)
        Me.GrBoxInfo_GrBoxHtCoolUnit.Name = "GrBoxInfo_GrBoxHtCoolUnit"
        Me.GrBoxInfo_GrBoxHtCoolUnit.Size = New System.Drawing.Size(454, 47)
        Me.GrBoxInfo_GrBoxHtCoolUnit.TabIndex = 2
        Me.GrBoxInfo_GrBoxHtCoolUnit.TabStop = False
        Me.GrBoxInfo_GrBoxHtCoolUnit.Text = "Heating/Cooling control"
        '
        'GrBoxHtCoolUnit_RdBtnAdd
        '
        Me.GrBoxHtCoolUnit_RdBtnAdd.AutoSize = True
        Me.GrBoxHtCoolUnit_RdBtnAdd.Location = New System.Drawing.Point(202, 18)
        Me.GrBoxHtCoolUnit_RdBtnAdd.Name = "GrBoxHtCoolUnit_RdBtnAdd"
        Me.GrBoxHtCoolUnit_RdBtnAdd.Size = New System.Drawing.Size(55, 16)
        Me.GrBoxHtCoolUnit_RdBtnAdd.TabIndex = 1
        Me.GrBoxHtCoolUnit_RdBtnAdd.TabStop = True
        Me.GrBoxHtCoolUnit_RdBtnAdd.Text = "Added"
        Me.GrBoxHtCoolUnit_RdBtnAdd.UseVisualStyleBackColor = True
        '
        'GrBoxHtCoolUnit_RdBtnNot
        '
        Me.GrBoxHtCoolUnit_RdBtnNot.AutoSize = True
        Me.GrBoxHtCoolUnit_RdBtnNot.Location = New System.Drawing.Point(23, 22)
        Me.GrBoxHtCoolUnit_RdBtnNot.Name = "GrBoxHtCoolUnit_RdBtnNot"
        Me.GrBoxHtCoolUnit_RdBtnNot.Size = New System.Drawing.Size(75, 16)
        Me.GrBoxHtCoolUnit_RdBtnNot.TabIndex = 0
        Me.GrBoxHtCoolUnit_RdBtnNot.TabStop = True
        Me.GrBoxHtCoolUnit_RdBtnNot.Text = "Not added"
        Me.GrBoxHtCoolUnit_RdBtnNot.UseVisualStyleBackColor = True
        '
        'GrBoxInfo_GrBoxSerialUnit
        '
        Me.GrBoxInfo_GrBoxSerialUnit.Controls.Add(Me.GrBoxSerialUnit_RdBtnAdd)
        Me.GrBoxInfo_GrBoxSerialUnit.Controls.Add(Me.GrBoxSerialUnit_RdBtnNot)
        Me.GrBoxInfo_GrBoxSerialUnit.Location = New System.Drawing.Point(11, 521)
        Me.GrBoxInfo_GrBoxSerialUnit.Name = "GrBoxInfo_GrBoxSerialUnit"
        Me.GrBoxInfo_GrBoxSerialUnit.Size = New System.Drawing.Size(454, 47)
        Me.GrBoxInfo_GrBoxSerialUnit.TabIndex = 3
        Me.GrBoxInfo_GrBoxSerialUnit.TabStop = False
        Me.GrBoxInfo_GrBoxSerialUnit.Text = "Serial communication"
        '
        'GrBoxSerialUnit_RdBtnAdd
        '
        Me.GrBoxSerialUnit_RdBtnAdd.AutoSize = True
        Me.GrBoxSerialUnit_RdBtnAdd.Location = New System.Drawing.Point(207, 22)
        Me.GrBoxSerialUnit_RdBtnAdd.Name = "GrBoxSerialUnit_RdBtnAdd"
        Me.GrBoxSerialUnit_RdBtnAdd.Size = New System.Drawing.Size(55, 16)
        Me.GrBoxSerialUnit_RdBtnAdd.TabIndex = 1
        Me.GrBoxSerialUnit_RdBtnAdd.TabStop = True
        Me.GrBoxSerialUnit_RdBtnAdd.Text = "Added"
        Me.GrBoxSerialUnit_RdBtnAdd.UseVisualStyleBackColor = True
        '
        'GrBoxSerialUnit_RdBtnNot
        '
        Me.GrBoxSerialUnit_RdBtnNot.AutoSize = True
        Me.GrBoxSerialUnit_RdBtnNot.Location = New System.Drawing.Point(23, 22)
        Me.GrBoxSerialUnit_RdBtnNot.Name = "GrBoxSerialUnit_RdBtnNot"
        Me.GrBoxSerialUnit_RdBtnNot.Size = New System.Drawing.Size(75, 16)
        Me.GrBoxSerialUnit_RdBtnNot.TabIndex = 0
        Me.GrBoxSerialUnit_RdBtnNot.TabStop = True
        Me.GrBoxSerialUnit_RdBtnNot.Text = "Not added"
        Me.GrBoxSerialUnit_RdBtnNot.UseVisualStyleBackColor = True
        '
        'GrBoxInfo_GrBoxAlrm2Unit
        '
        Me.GrBoxInfo_GrBoxAlrm2Unit.Controls.Add(Me.GrBoxAlrm2Unit_RdBtnAdd)
        Me.GrBoxInfo_GrBoxAlrm2Unit.Controls.Add(Me.GrBoxAlrm2Unit_RdBtnNot)
        Me.GrBoxInfo_GrBoxAlrm2Unit.Location = New System.Drawing.Point(11, 133)
        Me.GrBoxInfo_GrBoxAlrm2Unit.Name = "GrBoxInfo_GrBoxAlrm2Unit"
        Me.GrBoxInfo_GrBoxAlrm2Unit.Size = New System.Drawing.Size(454, 47)
        Me.GrBoxInfo_GrBoxAlrm2Unit.TabIndex = 1
        Me.GrBoxInfo_GrBoxAlrm2Unit.TabStop = False
        Me.GrBoxInfo_GrBoxAlrm2Unit.Text = "EV2"
        '
        'GrBoxAlrm2Unit_RdBtnAdd
        '
        Me.GrBoxAlrm2Unit_RdBtnAdd.AutoSize = True
        Me.GrBoxAlrm2Unit_RdBtnAdd.Location = New System.Drawing.Point(202, 18)
        Me.GrBoxAlrm2Unit_RdBtnAdd.Name = "GrBoxAlrm2Unit_RdBtnAdd"
        Me.GrBoxAlrm2Unit_RdBtnAdd.Size = New System.Drawing.Size(55, 16)
        Me.GrBoxAlrm2Unit_RdBtnAdd.TabIndex = 1
        Me.GrBoxAlrm2Unit_RdBtnAdd.TabStop = True
        Me.GrBoxAlrm2Unit_RdBtnAdd.Text = "Added"
        Me.GrBoxAlrm2Unit_RdBtnAdd.UseVisualStyleBackColor = True
        '
        'GrBoxAlrm2Unit_RdBtnNot
        '
        Me.GrBoxAlrm2Unit_RdBtnNot.AutoSize = True
        Me.GrBoxAlrm2Unit_RdBtnNot.Location = New System.Drawing.Point(23, 22)
        Me.GrBoxAlrm2Unit_RdBtnNot.Name = "GrBoxAlrm2Unit_RdBtnNot"
        Me.GrBoxAlrm2Unit_RdBtnNot.Size = New System.Drawing.Size(75, 16)
        Me.GrBoxAlrm2Unit_RdBtnNot.TabIndex = 0
        Me.GrBoxAlrm2Unit_RdBtnNot.TabStop = True
        Me.GrBoxAlrm2Unit_RdBtnNot.Text = "Not added"
        Me.GrBoxAlrm2Unit_RdBtnNot.UseVisualStyleBackColor = True
        '
        'GrBoxInfo_GrBoxOutUnit
        '
        Me.GrBoxInfo_GrBoxOutUnit.Controls.Add(Me.TxtOutUnit_RdBtnA)
        Me.GrBoxInfo_GrBoxOutUnit.Controls.Add(Me.TxtOutUnit_RdBtnS)
        Me.GrBoxInfo_GrBoxOutUnit.Controls.Add(Me.TxtOutUnit_RdBtnR)
        Me.GrBoxInfo_GrBoxOutUnit.Location = New System.Drawing.Point(11, 23)
        Me.GrBoxInfo_GrBoxOutUnit.Name = "GrBoxInfo_GrBoxOutUnit"
        Me.GrBoxInfo_GrBoxOutUnit.Size = New System.Drawing.Size(454, 47)
        Me.GrBoxInfo_GrBoxOutUnit.TabIndex = 0
        Me.GrBoxInfo_GrBoxOutUnit.TabStop = False
        Me.GrBoxInfo_GrBoxOutUnit.Text = "Output1 type"
        '
        'TxtOutUnit_RdBtnA
        '
        Me.TxtOutUnit_RdBtnA.AutoSize = True
        Me.TxtOutUnit_RdBtnA.Location = New System.Drawing.Point(359, 22)
        Me.TxtOutUnit_RdBtnA.Name = "TxtOutUnit_RdBtnA"
        Me.TxtOutUnit_RdBtnA.Size = New System.Drawing.Size(46, 16)
        Me.TxtOutUnit_RdBtnA.TabIndex = 2
        Me.TxtOutUnit_RdBtnA.TabStop = True
        Me.TxtOutUnit_RdBtnA.Text = "A/M"
        Me.TxtOutUnit_RdBtnA.UseVisualStyleBackColor = True
        '
        'TxtOutUnit_RdBtnS
        '
        Me.TxtOutUnit_RdBtnS.AutoSize = True
        Me.TxtOutUnit_RdBtnS.Location = New System.Drawing.Point(202, 22)
        Me.TxtOutUnit_RdBtnS.Name = "TxtOutUnit_RdBtnS"
        Me.TxtOutUnit_RdBtnS.Size = New System.Drawing.Size(45, 16)
        Me.TxtOutUnit_RdBtnS.TabIndex = 1
        Me.TxtOutUnit_RdBtnS.TabStop = True
        Me.TxtOutUnit_RdBtnS.Text = "S/M"
        Me.TxtOutUnit_RdBtnS.UseVisualStyleBackColor = True
        '
        'TxtOutUnit_RdBtnR
        '
        Me.TxtOutUnit_RdBtnR.AutoSize = True
        Me.TxtOutUnit_RdBtnR.Location = New System.Drawing.Point(23, 22)
        Me.TxtOutUnit_RdBtnR.Name = "TxtOutUnit_RdBtnR"
        Me.TxtOutUnit_RdBtnR.Size = New System.Drawing.Size(46, 16)
        Me.TxtOutUnit_RdBtnR.TabIndex = 0
        Me.TxtOutUnit_RdBtnR.TabStop = True
        Me.TxtOutUnit_RdBtnR.Text = "R/M"
        Me.TxtOutUnit_RdBtnR.UseVisualStyleBackColor = True
        '
        'SubOp_BtnChange
        '
        Me.SubOp_BtnChange.Location = New System.Drawing.Point(283, 592)
        Me.SubOp_BtnChange.Name = "SubOp_BtnChange"
        Me.SubOp_BtnChange.Size = New System.Drawing.Size(109, 43)
        Me.SubOp_BtnChange.TabIndex = 2
        Me.SubOp_BtnChange.Text = "Change"
        Me.SubOp_BtnChange.UseVisualStyleBackColor = True
        '
        'SubOp_BtnCancel
        '
        Me.SubOp_BtnCancel.Location = New System.Drawing.Point(438, 592)
        Me.SubOp_BtnCancel.Name = "SubOp_BtnCancel"
        Me.SubOp_BtnCancel.Size = New System.Drawing.Size(109, 43)
        Me.SubOp_BtnCancel.TabIndex = 3
        Me.SubOp_BtnCancel.Text = "Cancel"
        Me.SubOp_BtnCancel.UseVisualStyleBackColor = True
        '
        'SubDisp_Opset
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(839, 647)
        Me.Controls.Add(Me.SubOp_BtnCancel)
        Me.Controls.Add(Me.SubOp_BtnChange)
        Me.Controls.Add(Me.SubOp_GrBoxInfoUnit)
        Me.Controls.Add(Me.SubOp_GrBoxInfo)
        Me.Font = New System.Drawing.Font("Arial Unicode MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "SubDisp_Opset"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SubDisp_Opset"
        Me.SubOp_GrBoxInfo.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxP24.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxgaibu.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxdensou.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxheater.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxDIinput.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxOut2.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxSerial.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxHtCool.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxAlrm2.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxOut.ResumeLayout(False)
        Me.SubOp_GrBoxInfoUnit.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxP24Unit.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxP24Unit.PerformLayout()
        Me.GrBoxInfo_GrBoxheatercurrentUnit.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxheatercurrentUnit.PerformLayout()
        Me.GrBoxInfo_GrBoxgaibuUnit.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxgaibuUnit.PerformLayout()
        Me.GrBoxInfo_GrBoxdensouUnit.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxdensouUnit.PerformLayout()
        Me.GrBoxInfo_GrBoxheaterUnit.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxheaterUnit.PerformLayout()
        Me.GrBoxInfo_GrBoxdiinputUnit.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxdiinputUnit.PerformLayout()
        Me.GrBoxInfo_GrBoxOut2Unit.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxOut2Unit.PerformLayout()
        Me.GrBoxInfo_GrBoxHtCoolUnit.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxHtCoolUnit.PerformLayout()
        Me.GrBoxInfo_GrBoxSerialUnit.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxSerialUnit.PerformLayout()
        Me.GrBoxInfo_GrBoxAlrm2Unit.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxAlrm2Unit.PerformLayout()
        Me.GrBoxInfo_GrBoxOutUnit.ResumeLayout(False)
        Me.GrBoxInfo_GrBoxOutUnit.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SubOp_GrBoxInfo As System.Windows.Forms.GroupBox
    Friend WithEvents GrBoxInfo_GrBoxSerial As System.Windows.Forms.GroupBox
    Friend WithEvents GrBoxInfo_GrBoxHtCool As System.Windows.Forms.GroupBox
    Friend WithEvents GrBoxInfo_GrBoxAlrm2 As System.Windows.Forms.GroupBox
    Friend WithEvents GrBoxInfo_GrBoxOut As System.Windows.Forms.GroupBox
    Friend WithEvents SubOp_GrBoxInfoUnit As System.Windows.Forms.GroupBox
    Friend WithEvents GrBoxInfo_GrBoxHtCoolUnit As System.Windows.Forms.GroupBox
    Friend WithEvents GrBoxInfo_GrBoxSerialUnit As System.Windows.Forms.GroupBox
    Friend WithEvents GrBoxInfo_GrBoxAlrm2Unit As System.Windows.Forms.GroupBox
    Friend WithEvents GrBoxInfo_GrBoxOutUnit As System.Windows.Forms.GroupBox
    Friend WithEvents SubOp_BtnChange As System.Windows.Forms.Button
    Friend WithEvents SubOp_BtnCancel As System.Windows.Forms.Button
    Friend WithEvents GrBoxHtCoolUnit_RdBtnAdd As System.Windows.Forms.RadioButton
    Friend WithEvents GrBoxHtCoolUnit_RdBtnNot As System.Windows.Forms.RadioButton
    Friend WithEvents GrBoxSerialUnit_RdBtnAdd As System.Windows.Forms.RadioButton
    Friend WithEvents GrBoxSerialUnit_RdBtnNot As System.Windows.Forms.RadioButton
    Friend WithEvents GrBoxAlrm2Unit_RdBtnAdd As System.Windows.Forms.RadioButton
    Friend WithEvents GrBoxAlrm2Unit_RdBtnNot As System.Windows.Forms.RadioButton
    Friend WithEvents TxtOutUnit_RdBtnS As System.Windows.Forms.RadioButton
    Friend WithEvents TxtOutUnit_RdBtnR As System.Windows.Forms.RadioButton
    Friend WithEvents GrBoxOut_TxtOut As System.Windows.Forms.Label
    Friend WithEvents GrBoxAlrm2_TxtAlrm2 As System.Windows.Forms.Label
    Friend WithEvents GrBoxHtCool_TxtHtCool As System.Windows.Forms.Label
    Friend WithEvents GrBoxSerial_TxtSerial As System.Windows.Forms.Label
    Friend WithEvents GrBoxInfo_GrBoxOut2 As System.Windows.Forms.GroupBox
    Friend WithEvents GrBoxout2_Txtout2 As System.Windows.Forms.Label
    Friend WithEvents GrBoxInfo_GrBoxOut2Unit As System.Windows.Forms.GroupBox
    Friend WithEvents TxtOut2Unit_RdBtnA As System.Windows.Forms.RadioButton
    Friend WithEvents TxtOut2Unit_RdBtnS As System.Windows.Forms.RadioButton
    Friend WithEvents TxtOut2Unit_RdBtnR As System.Windows.Forms.RadioButton
    Friend WithEvents TxtOutUnit_RdBtnA As System.Windows.Forms.RadioButton
    Friend WithEvents GrBoxInfo_GrBoxheater As System.Windows.Forms.GroupBox
    Friend WithEvents GrBoxheater_Txtheater As System.Windows.Forms.Label
    Friend WithEvents GrBoxInfo_GrBoxDIinput As System.Windows.Forms.GroupBox
    Friend WithEvents GrBoxdiinput_Txtdiinput As System.Windows.Forms.Label
    Friend WithEvents GrBoxInfo_GrBoxheaterUnit As System.Windows.Forms.GroupBox
    Friend WithEvents GrBoxheaterUnit_RdBtnadd As System.Windows.Forms.RadioButton
    Friend WithEvents GrBoxheaterUnit_RdBtnnot As System.Windows.Forms.RadioButton
    Friend WithEvents GrBoxInfo_GrBoxdiinputUnit As System.Windows.Forms.GroupBox
    Friend WithEvents GrBoxdiinputUnit_RdBtnadd As System.Windows.Forms.RadioButton
    Friend WithEvents GrBoxdiinputUnit_RdBtnnot As System.Windows.Forms.RadioButton
    Friend WithEvents GrBoxInfo_GrBoxgaibu As System.Windows.Forms.GroupBox
    Friend WithEvents GrBoxgaibu_Txtgaibu As System.Windows.Forms.Label
    Friend WithEvents GrBoxInfo_GrBoxdensou As System.Windows.Forms.GroupBox
    Friend WithEvents GrBoxdensou_Txtdensou As System.Windows.Forms.Label
    Friend WithEvents GrBoxInfo_GrBoxgaibuUnit As System.Windows.Forms.GroupBox
    Friend WithEvents GrBoxgaibuUnit_RdBtnadd As System.Windows.Forms.RadioButton
    Friend WithEvents GrBoxgaibuUnit_RdBtnnot As System.Windows.Forms.RadioButton
    Friend WithEvents GrBoxInfo_GrBoxdensouUnit As System.Windows.Forms.GroupBox
    Friend WithEvents GrBoxdensouUnit_RdBtnadd As System.Windows.Forms.RadioButton
    Friend WithEvents GrBoxdensouUnit_RdBtnnot As System.Windows.Forms.RadioButton
    Friend WithEvents GrBoxInfo_GrBoxheatercurrentUnit As System.Windows.Forms.GroupBox
    Friend WithEvents GrBoxheatercurrentUnit_RdBtn20A As System.Windows.Forms.RadioButton
    Friend WithEvents GrBoxheatercurrentUnit_RdBtn100A As System.Windows.Forms.RadioButton
    Friend WithEvents GrBoxInfo_GrBoxP24 As System.Windows.Forms.GroupBox
    Friend WithEvents GrBoxp24_TxtP24 As System.Windows.Forms.Label
    Friend WithEvents GrBoxInfo_GrBoxP24Unit As System.Windows.Forms.GroupBox
    Friend WithEvents GrBoxP24Unit_RdBtnAdd As System.Windows.Forms.RadioButton
    Friend WithEvents GrBoxP24Unit_RdBtnNot As System.Windows.Forms.RadioButton
End Class
