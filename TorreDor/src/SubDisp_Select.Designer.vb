<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SubDisp_Select
    Inherits System.Windows.Forms.Form

    'The form overrides Dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SubDisp_Select))
        Me.GrBoxName = New System.Windows.Forms.GroupBox()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.TxtValue = New System.Windows.Forms.Label()
        Me.TxtnCom = New System.Windows.Forms.Label()
        Me.TxtKekka = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'GrBoxName
        '
        Me.GrBoxName.BackColor = System.Drawing.Color.White
        Me.GrBoxName.Dock = System.Windows.Forms.DockStyle.Top
        Me.GrBoxName.Location = New System.Drawing.Point(11, 22)
        Me.GrBoxName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxName.Name = "GrBoxName"
        Me.GrBoxName.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GrBoxName.Size = New System.Drawing.Size(788, 323)
        Me.GrBoxName.TabIndex = 0
        Me.GrBoxName.TabStop = False
        Me.GrBoxName.Text = "Alarm type selection"
        '
        'BtnOK
        '
        Me.BtnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtnOK.Font = New System.Drawing.Font("Arial Unicode MS", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnOK.Location = New System.Drawing.Point(295, 416)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(118, 45)
        Me.BtnOK.TabIndex = 1
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Font = New System.Drawing.Font("Arial Unicode MS", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnCancel.Location = New System.Drawing.Point(423, 416)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(118, 45)
        Me.BtnCancel.TabIndex = 2
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'TxtValue
        '
        Me.TxtValue.AutoSize = True
        Me.TxtValue.Location = New System.Drawing.Point(66, -1)
        Me.TxtValue.Name = "TxtValue"
        Me.TxtValue.Size = New System.Drawing.Size(65, 19)
        Me.TxtValue.TabIndex = 3
        Me.TxtValue.Text = "TxtValue"
        Me.TxtValue.Visible = False
        '
        'TxtnCom
        '
        Me.TxtnCom.AutoSize = True
        Me.TxtnCom.Location = New System.Drawing.Point(14, -1)
        Me.TxtnCom.Name = "TxtnCom"
        Me.TxtnCom.Size = New System.Drawing.Size(66, 19)
        Me.TxtnCom.TabIndex = 4
        Me.TxtnCom.Text = "TxtnCom"
        Me.TxtnCom.Visible = False
        '
        'TxtKekka
        '
        Me.TxtKekka.AutoSize = True
        Me.TxtKekka.Location = New System.Drawing.Point(117, -1)
        Me.TxtKekka.Name = "TxtKekka"
        Me.TxtKekka.Size = New System.Drawing.Size(68, 19)
        Me.TxtKekka.TabIndex = 5
        Me.TxtKekka.Text = "TxtKekka"
        Me.TxtKekka.Visible = False
        '
        'SubDisp_Select
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(810, 477)
        Me.Controls.Add(Me.TxtKekka)
        Me.Controls.Add(Me.TxtnCom)
        Me.Controls.Add(Me.TxtValue)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.GrBoxName)
        Me.Font = New System.Drawing.Font("Arial Unicode MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "SubDisp_Select"
        Me.Padding = New System.Windows.Forms.Padding(11, 22, 11, 22)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Setting item selection "
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GrBoxName As System.Windows.Forms.GroupBox
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents TxtValue As System.Windows.Forms.Label
    Friend WithEvents TxtnCom As System.Windows.Forms.Label
    Friend WithEvents TxtKekka As System.Windows.Forms.Label
End Class
