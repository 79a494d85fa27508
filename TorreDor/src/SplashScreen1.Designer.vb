<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplashScreen1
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
        Me.components = New System.ComponentModel.Container()
        Me.opentimer = New System.Windows.Forms.Timer(Me.components)
        Me.softlbl = New System.Windows.Forms.Label
        Me.verlbl = New System.Windows.Forms.Label
        Me.cprlbl = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'opentimer
        '
        Me.opentimer.Interval = 2000
        '
        'softlbl
        '
        Me.softlbl.BackColor = System.Drawing.Color.Transparent
        Me.softlbl.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.softlbl.Location = New System.Drawing.Point(12, 40)
        Me.softlbl.Name = "softlbl"
        Me.softlbl.Size = New System.Drawing.Size(409, 40)
        Me.softlbl.TabIndex = 0
        Me.softlbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'verlbl
        '
        Me.verlbl.BackColor = System.Drawing.Color.Transparent
        Me.verlbl.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.verlbl.Location = New System.Drawing.Point(12, 90)
        Me.verlbl.Name = "verlbl"
        Me.verlbl.Size = New System.Drawing.Size(409, 30)
        Me.verlbl.TabIndex = 1
        Me.verlbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cprlbl
        '
        Me.cprlbl.BackColor = System.Drawing.Color.Transparent
        Me.cprlbl.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cprlbl.Location = New System.Drawing.Point(12, 165)
        Me.cprlbl.Name = "cprlbl"
        Me.cprlbl.Size = New System.Drawing.Size(409, 25)
        Me.cprlbl.TabIndex = 2
        Me.cprlbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SplashScreen1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(433, 200)
        Me.ControlBox = False
        Me.Controls.Add(Me.cprlbl)
        Me.Controls.Add(Me.verlbl)
        Me.Controls.Add(Me.softlbl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "SplashScreen1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents opentimer As System.Windows.Forms.Timer
    Friend WithEvents softlbl As System.Windows.Forms.Label
    Friend WithEvents verlbl As System.Windows.Forms.Label
    Friend WithEvents cprlbl As System.Windows.Forms.Label
End Class
