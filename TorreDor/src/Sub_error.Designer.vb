<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Sub_error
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Sub_error))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.closebut = New System.Windows.Forms.Button
        Me.errno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.erritem = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.errdetail = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.errmemo = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeight = 40
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.errno, Me.erritem, Me.errdetail, Me.errmemo})
        Me.DataGridView1.Location = New System.Drawing.Point(12, 12)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.RowHeadersWidth = 20
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(1079, 427)
        Me.DataGridView1.TabIndex = 2
        '
        'closebut
        '
        Me.closebut.Font = New System.Drawing.Font("Arial Unicode MS", 10.0!)
        Me.closebut.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.closebut.Location = New System.Drawing.Point(493, 446)
        Me.closebut.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.closebut.Name = "closebut"
        Me.closebut.Size = New System.Drawing.Size(114, 36)
        Me.closebut.TabIndex = 19
        Me.closebut.Text = "Close"
        Me.closebut.UseVisualStyleBackColor = True
        '
        'errno
        '
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.errno.DefaultCellStyle = DataGridViewCellStyle4
        Me.errno.HeaderText = "No."
        Me.errno.Name = "errno"
        Me.errno.ReadOnly = True
        Me.errno.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.errno.Width = 60
        '
        'erritem
        '
        Me.erritem.HeaderText = "Error data item"
        Me.erritem.Name = "erritem"
        Me.erritem.ReadOnly = True
        Me.erritem.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.erritem.Width = 375
        '
        'errdetail
        '
        Me.errdetail.HeaderText = "Error detail"
        Me.errdetail.Name = "errdetail"
        Me.errdetail.ReadOnly = True
        Me.errdetail.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.errdetail.Width = 200
        '
        'errmemo
        '
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.errmemo.DefaultCellStyle = DataGridViewCellStyle6
        Me.errmemo.HeaderText = "Memo"
        Me.errmemo.Name = "errmemo"
        Me.errmemo.ReadOnly = True
        Me.errmemo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.errmemo.Width = 420
        '
        'Sub_error
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1104, 486)
        Me.Controls.Add(Me.closebut)
        Me.Controls.Add(Me.DataGridView1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Sub_error"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sub_error"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents closebut As System.Windows.Forms.Button
    Friend WithEvents errno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents erritem As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents errdetail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents errmemo As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
