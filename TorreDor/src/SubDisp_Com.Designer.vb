<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SubDisp_Com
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SubDisp_Com))
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.paritylbl = New System.Windows.Forms.Label()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.BtnOk = New System.Windows.Forms.Button()
        Me.CmbSend = New System.Windows.Forms.ComboBox()
        Me.CmbTimeout = New System.Windows.Forms.ComboBox()
        Me.standbylbl = New System.Windows.Forms.Label()
        Me.timeoutlbl = New System.Windows.Forms.Label()
        Me.stoplbl = New System.Windows.Forms.Label()
        Me.databitlbl = New System.Windows.Forms.Label()
        Me.speedlbl = New System.Windows.Forms.Label()
        Me.CmbPort = New System.Windows.Forms.ComboBox()
        Me.comlbl = New System.Windows.Forms.Label()
        Me.retrylbl = New System.Windows.Forms.Label()
        Me.CmbRetry = New System.Windows.Forms.ComboBox()
        Me.CmbSpeed = New System.Windows.Forms.ComboBox()
        Me.CmbDatabit = New System.Windows.Forms.ComboBox()
        Me.CmbParity = New System.Windows.Forms.ComboBox()
        Me.CmbStopbit = New System.Windows.Forms.ComboBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.cmbpro = New System.Windows.Forms.ComboBox()
        Me.protocollbl = New System.Windows.Forms.Label()
        Me.cmbnum = New System.Windows.Forms.ComboBox()
        Me.numlbl = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'paritylbl
        '
        resources.ApplyResources(Me.paritylbl, "paritylbl")
        Me.paritylbl.Name = "paritylbl"
        '
        'BtnCancel
        '
        resources.ApplyResources(Me.BtnCancel, "BtnCancel")
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'BtnOk
        '
        Me.BtnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        resources.ApplyResources(Me.BtnOk, "BtnOk")
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.UseVisualStyleBackColor = True
        '
        'CmbSend
        '
        Me.CmbSend.FormattingEnabled = True
        Me.CmbSend.Items.AddRange(New Object() {resources.GetString("CmbSend.Items"), resources.GetString("CmbSend.Items1"), resources.GetString("CmbSend.Items2"), resources.GetString("CmbSend.Items3"), resources.GetString("CmbSend.Items4"), resources.GetString("CmbSend.Items5"), resources.GetString("CmbSend.Items6"), resources.GetString("CmbSend.Items7"), resources.GetString("CmbSend.Items8"), resources.GetString("CmbSend.Items9"), resources.GetString("CmbSend.Items10"), resources.GetString("CmbSend.Items11"), resources.GetString("CmbSend.Items12")})
        resources.ApplyResources(Me.CmbSend, "CmbSend")
        Me.CmbSend.Name = "CmbSend"
        '
        'CmbTimeout
        '
        Me.CmbTimeout.FormattingEnabled = True
        Me.CmbTimeout.Items.AddRange(New Object() {resources.GetString("CmbTimeout.Items"), resources.GetString("CmbTimeout.Items1"), resources.GetString("CmbTimeout.Items2"), resources.GetString("CmbTimeout.Items3"), resources.GetString("CmbTimeout.Items4"), resources.GetString("CmbTimeout.Items5"), resources.GetString("CmbTimeout.Items6"), resources.GetString("CmbTimeout.Items7"), resources.GetString("CmbTimeout.Items8"), resources.GetString("CmbTimeout.Items9"), resources.GetString("CmbTimeout.Items10"), resources.GetString("CmbTimeout.Items11"), resources.GetString("CmbTimeout.Items12"), resources.GetString("CmbTimeout.Items13")})
        resources.ApplyResources(Me.CmbTimeout, "CmbTimeout")
        Me.CmbTimeout.Name = "CmbTimeout"
        '
        'standbylbl
        '
        resources.ApplyResources(Me.standbylbl, "standbylbl")
        Me.standbylbl.Name = "standbylbl"
        '
        'timeoutlbl
        '
        resources.ApplyResources(Me.timeoutlbl, "timeoutlbl")
        Me.timeoutlbl.Name = "timeoutlbl"
        '
        'stoplbl
        '
        resources.ApplyResources(Me.stoplbl, "stoplbl")
        Me.stoplbl.Name = "stoplbl"
        '
        'databitlbl
        '
        resources.ApplyResources(Me.databitlbl, "databitlbl")
        Me.databitlbl.Name = "databitlbl"
        '
        'speedlbl
        '
        resources.ApplyResources(Me.speedlbl, "speedlbl")
        Me.speedlbl.Name = "speedlbl"
        '
        'CmbPort
        '
        Me.CmbPort.FormattingEnabled = True
        Me.CmbPort.Items.AddRange(New Object() {resources.GetString("CmbPort.Items"), resources.GetString("CmbPort.Items1"), resources.GetString("CmbPort.Items2"), resources.GetString("CmbPort.Items3"), resources.GetString("CmbPort.Items4"), resources.GetString("CmbPort.Items5"), resources.GetString("CmbPort.Items6"), resources.GetString("CmbPort.Items7")})
        resources.ApplyResources(Me.CmbPort, "CmbPort")
        Me.CmbPort.Name = "CmbPort"
        '
        'comlbl
        '
        resources.ApplyResources(Me.comlbl, "comlbl")
        Me.comlbl.Name = "comlbl"
        '
        'retrylbl
        '
        resources.ApplyResources(Me.retrylbl, "retrylbl")
        Me.retrylbl.Name = "retrylbl"
        '
        'CmbRetry
        '
        Me.CmbRetry.FormattingEnabled = True
        Me.CmbRetry.Items.AddRange(New Object() {resources.GetString("CmbRetry.Items"), resources.GetString("CmbRetry.Items1"), resources.GetString("CmbRetry.Items2"), resources.GetString("CmbRetry.Items3"), resources.GetString("CmbRetry.Items4"), resources.GetString("CmbRetry.Items5"), resources.GetString("CmbRetry.Items6"), resources.GetString("CmbRetry.Items7"), resources.GetString("CmbRetry.Items8"), resources.GetString("CmbRetry.Items9"), resources.GetString("CmbRetry.Items10")})
        resources.ApplyResources(Me.CmbRetry, "CmbRetry")
        Me.CmbRetry.Name = "CmbRetry"
        '
        'CmbSpeed
        '
        Me.CmbSpeed.FormattingEnabled = True
        Me.CmbSpeed.Items.AddRange(New Object() {resources.GetString("CmbSpeed.Items"), resources.GetString("CmbSpeed.Items1"), resources.GetString("CmbSpeed.Items2")})
        resources.ApplyResources(Me.CmbSpeed, "CmbSpeed")
        Me.CmbSpeed.Name = "CmbSpeed"
        '
        'CmbDatabit
        '
        Me.CmbDatabit.FormattingEnabled = True
        Me.CmbDatabit.Items.AddRange(New Object() {resources.GetString("CmbDatabit.Items"), resources.GetString("CmbDatabit.Items1")})
        resources.ApplyResources(Me.CmbDatabit, "CmbDatabit")
        Me.CmbDatabit.Name = "CmbDatabit"
        '
        'CmbParity
        '
        Me.CmbParity.FormattingEnabled = True
        Me.CmbParity.Items.AddRange(New Object() {resources.GetString("CmbParity.Items"), resources.GetString("CmbParity.Items1"), resources.GetString("CmbParity.Items2")})
        resources.ApplyResources(Me.CmbParity, "CmbParity")
        Me.CmbParity.Name = "CmbParity"
        '
        'CmbStopbit
        '
        Me.CmbStopbit.FormattingEnabled = True
        Me.CmbStopbit.Items.AddRange(New Object() {resources.GetString("CmbStopbit.Items"), resources.GetString("CmbStopbit.Items1")})
        resources.ApplyResources(Me.CmbStopbit, "CmbStopbit")
        Me.CmbStopbit.Name = "CmbStopbit"
        '
        'cmbpro
        '
        Me.cmbpro.FormattingEnabled = True
        Me.cmbpro.Items.AddRange(New Object() {resources.GetString("cmbpro.Items"), resources.GetString("cmbpro.Items1"), resources.GetString("cmbpro.Items2")})
        resources.ApplyResources(Me.cmbpro, "cmbpro")
        Me.cmbpro.Name = "cmbpro"
        '
        'protocollbl
        '
        resources.ApplyResources(Me.protocollbl, "protocollbl")
        Me.protocollbl.Name = "protocollbl"
        '
        'cmbnum
        '
        Me.cmbnum.FormattingEnabled = True
        resources.ApplyResources(Me.cmbnum, "cmbnum")
        Me.cmbnum.Name = "cmbnum"
        '
        'numlbl
        '
        resources.ApplyResources(Me.numlbl, "numlbl")
        Me.numlbl.Name = "numlbl"
        '
        'SubDisp_Com
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cmbnum)
        Me.Controls.Add(Me.numlbl)
        Me.Controls.Add(Me.cmbpro)
        Me.Controls.Add(Me.protocollbl)
        Me.Controls.Add(Me.CmbStopbit)
        Me.Controls.Add(Me.CmbParity)
        Me.Controls.Add(Me.CmbDatabit)
        Me.Controls.Add(Me.CmbSpeed)
        Me.Controls.Add(Me.CmbRetry)
        Me.Controls.Add(Me.retrylbl)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.paritylbl)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOk)
        Me.Controls.Add(Me.CmbSend)
        Me.Controls.Add(Me.CmbTimeout)
        Me.Controls.Add(Me.standbylbl)
        Me.Controls.Add(Me.timeoutlbl)
        Me.Controls.Add(Me.stoplbl)
        Me.Controls.Add(Me.databitlbl)
        Me.Controls.Add(Me.speedlbl)
        Me.Controls.Add(Me.CmbPort)
        Me.Controls.Add(Me.comlbl)
        Me.MaximizeBox = False
        Me.Name = "SubDisp_Com"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents paritylbl As System.Windows.Forms.Label
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents BtnOk As System.Windows.Forms.Button
    Friend WithEvents CmbSend As System.Windows.Forms.ComboBox
    Friend WithEvents CmbTimeout As System.Windows.Forms.ComboBox
    Friend WithEvents standbylbl As System.Windows.Forms.Label
    Friend WithEvents timeoutlbl As System.Windows.Forms.Label
    Friend WithEvents stoplbl As System.Windows.Forms.Label
    Friend WithEvents databitlbl As System.Windows.Forms.Label
    Friend WithEvents speedlbl As System.Windows.Forms.Label
    Friend WithEvents CmbPort As System.Windows.Forms.ComboBox
    Friend WithEvents comlbl As System.Windows.Forms.Label
    Friend WithEvents retrylbl As System.Windows.Forms.Label
    Friend WithEvents CmbRetry As System.Windows.Forms.ComboBox
    Friend WithEvents CmbSpeed As System.Windows.Forms.ComboBox
    Friend WithEvents CmbDatabit As System.Windows.Forms.ComboBox
    Friend WithEvents CmbParity As System.Windows.Forms.ComboBox
    Friend WithEvents CmbStopbit As System.Windows.Forms.ComboBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cmbpro As System.Windows.Forms.ComboBox
    Friend WithEvents protocollbl As System.Windows.Forms.Label
    Friend WithEvents cmbnum As System.Windows.Forms.ComboBox
    Friend WithEvents numlbl As System.Windows.Forms.Label
End Class
