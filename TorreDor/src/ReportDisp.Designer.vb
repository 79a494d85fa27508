<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportDisp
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
        Me.DataSet1 = New TorreDor.DataSet1
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.ParaName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ParaSet = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Tani = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.headerlbl = New System.Windows.Forms.Label
        Me.titlelbl = New System.Windows.Forms.Label
        Me.daylbl = New System.Windows.Forms.Label
        Me.sonamelbl = New System.Windows.Forms.Label
        Me.addresslbl = New System.Windows.Forms.Label
        Me.tellbl = New System.Windows.Forms.Label
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataSet1
        '
        Me.DataSet1.DataSetName = "DataSet1"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ParaName, Me.ParaSet, Me.Tani})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.TabIndex = 0
        '
        'ParaName
        '
        Me.ParaName.DataPropertyName = "ParaName"
        Me.ParaName.Name = "ParaName"
        Me.ParaName.ReadOnly = True
        Me.ParaName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ParaName.Width = 300
        '
        'ParaSet
        '
        Me.ParaSet.DataPropertyName = "ParaSet"
        Me.ParaSet.Name = "ParaSet"
        Me.ParaSet.ReadOnly = True
        Me.ParaSet.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ParaSet.Width = 300
        '
        'Tani
        '
        Me.Tani.DataPropertyName = "Tani"
        Me.Tani.Name = "Tani"
        Me.Tani.ReadOnly = True
        Me.Tani.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Tani.Width = 120
        '
        'headerlbl
        '
        Me.headerlbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.headerlbl.Name = "headerlbl"
        Me.headerlbl.Size = New System.Drawing.Size(744, 22)
        Me.headerlbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'titlelbl
        '
        Me.titlelbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.titlelbl.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.titlelbl.Name = "titlelbl"
        Me.titlelbl.Size = New System.Drawing.Size(744, 36)
        Me.titlelbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'daylbl
        '
        Me.daylbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.daylbl.Name = "daylbl"
        Me.daylbl.Size = New System.Drawing.Size(744, 22)
        Me.daylbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'sonamelbl
        '
        Me.sonamelbl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.sonamelbl.Name = "sonamelbl"
        Me.sonamelbl.Size = New System.Drawing.Size(744, 22)
        Me.sonamelbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'addresslbl
        '
        Me.addresslbl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.addresslbl.Name = "addresslbl"
        Me.addresslbl.Size = New System.Drawing.Size(744, 22)
        Me.addresslbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tellbl
        '
        Me.tellbl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tellbl.Name = "tellbl"
        Me.tellbl.Size = New System.Drawing.Size(744, 22)
        Me.tellbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ReportDisp
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(744, 600)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.daylbl)
        Me.Controls.Add(Me.titlelbl)
        Me.Controls.Add(Me.headerlbl)
        Me.Controls.Add(Me.sonamelbl)
        Me.Controls.Add(Me.addresslbl)
        Me.Controls.Add(Me.tellbl)
        Me.Name = "ReportDisp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataSet1 As TorreDor.DataSet1
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ParaName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ParaSet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tani As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents headerlbl As System.Windows.Forms.Label
    Friend WithEvents titlelbl As System.Windows.Forms.Label
    Friend WithEvents daylbl As System.Windows.Forms.Label
    Friend WithEvents sonamelbl As System.Windows.Forms.Label
    Friend WithEvents addresslbl As System.Windows.Forms.Label
    Friend WithEvents tellbl As System.Windows.Forms.Label
End Class
