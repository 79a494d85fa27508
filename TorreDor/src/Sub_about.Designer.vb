<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Sub_about
    Inherits System.Windows.Forms.Form

    'Form はコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Sub_about))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Linklbl = New System.Windows.Forms.LinkLabel
        Me.cprlbl = New System.Windows.Forms.Label
        Me.softlbl = New System.Windows.Forms.Label
        Me.closebut = New System.Windows.Forms.Button
        Me.verlbl = New System.Windows.Forms.Label
        Me.hontailbl = New System.Windows.Forms.Label
        Me.hontaiverlbl = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(433, 172)
        Me.Label1.TabIndex = 17
        '
        'Linklbl
        '
        Me.Linklbl.BackColor = System.Drawing.Color.Transparent
        Me.Linklbl.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Linklbl.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Linklbl.Location = New System.Drawing.Point(12, 130)
        Me.Linklbl.Name = "Linklbl"
        Me.Linklbl.Size = New System.Drawing.Size(399, 25)
        Me.Linklbl.TabIndex = 24
        Me.Linklbl.TabStop = True
        Me.Linklbl.Text = "サンプル計装株式会社"
        Me.Linklbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cprlbl
        '
        Me.cprlbl.BackColor = System.Drawing.Color.Transparent
        Me.cprlbl.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cprlbl.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cprlbl.Location = New System.Drawing.Point(12, 93)
        Me.cprlbl.Name = "cprlbl"
        Me.cprlbl.Size = New System.Drawing.Size(399, 35)
        Me.cprlbl.TabIndex = 22
        Me.cprlbl.Text = "Copyright © 2014 サンプル計装株式会社"
        Me.cprlbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'softlbl
        '
        Me.softlbl.BackColor = System.Drawing.Color.Transparent
        Me.softlbl.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.softlbl.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.softlbl.Location = New System.Drawing.Point(12, 20)
        Me.softlbl.Name = "softlbl"
        Me.softlbl.Size = New System.Drawing.Size(243, 35)
        Me.softlbl.TabIndex = 20
        Me.softlbl.Text = "BCシリーズコンソールソフト"
        Me.softlbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'closebut
        '
        Me.closebut.Font = New System.Drawing.Font("Arial Unicode MS", 10.0!)
        Me.closebut.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.closebut.Location = New System.Drawing.Point(297, 176)
        Me.closebut.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.closebut.Name = "closebut"
        Me.closebut.Size = New System.Drawing.Size(114, 36)
        Me.closebut.TabIndex = 18
        Me.closebut.Text = "終了"
        Me.closebut.UseVisualStyleBackColor = True
        '
        'verlbl
        '
        Me.verlbl.BackColor = System.Drawing.Color.Transparent
        Me.verlbl.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.verlbl.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.verlbl.Location = New System.Drawing.Point(279, 20)
        Me.verlbl.Name = "verlbl"
        Me.verlbl.Size = New System.Drawing.Size(142, 35)
        Me.verlbl.TabIndex = 25
        Me.verlbl.Text = "Version 1.05"
        Me.verlbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'hontailbl
        '
        Me.hontailbl.BackColor = System.Drawing.Color.Transparent
        Me.hontailbl.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hontailbl.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.hontailbl.Location = New System.Drawing.Point(13, 58)
        Me.hontailbl.Name = "hontailbl"
        Me.hontailbl.Size = New System.Drawing.Size(243, 35)
        Me.hontailbl.TabIndex = 26
        Me.hontailbl.Text = "BCシリーズ調節計"
        Me.hontailbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'hontaiverlbl
        '
        Me.hontaiverlbl.BackColor = System.Drawing.Color.Transparent
        Me.hontaiverlbl.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hontaiverlbl.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.hontaiverlbl.Location = New System.Drawing.Point(279, 58)
        Me.hontaiverlbl.Name = "hontaiverlbl"
        Me.hontaiverlbl.Size = New System.Drawing.Size(142, 35)
        Me.hontaiverlbl.TabIndex = 27
        Me.hontaiverlbl.Text = "Version 1.00"
        Me.hontaiverlbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Sub_about
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(433, 225)
        Me.Controls.Add(Me.hontaiverlbl)
        Me.Controls.Add(Me.hontailbl)
        Me.Controls.Add(Me.verlbl)
        Me.Controls.Add(Me.Linklbl)
        Me.Controls.Add(Me.cprlbl)
        Me.Controls.Add(Me.softlbl)
        Me.Controls.Add(Me.closebut)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Sub_about"
        Me.Text = "バージョン情報"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Linklbl As System.Windows.Forms.LinkLabel
    Friend WithEvents cprlbl As System.Windows.Forms.Label
    Friend WithEvents softlbl As System.Windows.Forms.Label
    Friend WithEvents closebut As System.Windows.Forms.Button
    Friend WithEvents verlbl As System.Windows.Forms.Label
    Friend WithEvents hontailbl As System.Windows.Forms.Label
    Friend WithEvents hontaiverlbl As System.Windows.Forms.Label
End Class
