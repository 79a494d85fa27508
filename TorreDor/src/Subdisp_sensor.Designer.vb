<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Subdisp_sensor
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
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.closebut = New System.Windows.Forms.Button
        Me.sensortype = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.coefficient = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeight = 40
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.sensortype, Me.coefficient})
        Me.DataGridView1.Location = New System.Drawing.Point(12, 12)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidth = 20
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(460, 380)
        Me.DataGridView1.TabIndex = 0
        '
        'sensortype
        '
        Me.sensortype.HeaderText = "Sensor"
        Me.sensortype.Name = "sensortype"
        Me.sensortype.ReadOnly = True
        Me.sensortype.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.sensortype.Width = 240
        '
        'coefficient
        '
        Me.coefficient.HeaderText = "Coefficient"
        Me.coefficient.Name = "coefficient"
        Me.coefficient.ReadOnly = True
        Me.coefficient.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.coefficient.Width = 195
        '
        'closebut
        '
        Me.closebut.Font = New System.Drawing.Font("Arial Unicode MS", 10.0!)
        Me.closebut.Location = New System.Drawing.Point(185, 400)
        Me.closebut.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.closebut.Name = "closebut"
        Me.closebut.Size = New System.Drawing.Size(114, 36)
        Me.closebut.TabIndex = 1
        Me.closebut.Text = "Close"
        Me.closebut.UseVisualStyleBackColor = True
        '
        'Subdisp_sensor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 446)
        Me.Controls.Add(Me.closebut)
        Me.Controls.Add(Me.DataGridView1)
        Me.Name = "Subdisp_sensor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Subdisp_sensor"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents closebut As System.Windows.Forms.Button
    Friend WithEvents sensortype As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coefficient As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
