<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class regKeyInput
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.lblEnterReg = New System.Windows.Forms.Label
        Me.tb_regKey = New System.Windows.Forms.TextBox
        Me.btn_submit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblEnterReg
        '
        Me.lblEnterReg.AutoSize = True
        Me.lblEnterReg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnterReg.Location = New System.Drawing.Point(12, 18)
        Me.lblEnterReg.Name = "lblEnterReg"
        Me.lblEnterReg.Size = New System.Drawing.Size(146, 16)
        Me.lblEnterReg.TabIndex = 0
        Me.lblEnterReg.Text = "Enter Registration Key :"
        '
        'tb_regKey
        '
        Me.tb_regKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_regKey.Location = New System.Drawing.Point(164, 15)
        Me.tb_regKey.Name = "tb_regKey"
        Me.tb_regKey.Size = New System.Drawing.Size(289, 22)
        Me.tb_regKey.TabIndex = 1
        '
        'btn_submit
        '
        Me.btn_submit.Location = New System.Drawing.Point(459, 13)
        Me.btn_submit.Name = "btn_submit"
        Me.btn_submit.Size = New System.Drawing.Size(65, 26)
        Me.btn_submit.TabIndex = 2
        Me.btn_submit.Text = "Submit"
        Me.btn_submit.UseVisualStyleBackColor = True
        '
        'regKeyInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(535, 55)
        Me.Controls.Add(Me.btn_submit)
        Me.Controls.Add(Me.tb_regKey)
        Me.Controls.Add(Me.lblEnterReg)
        Me.Name = "regKeyInput"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "STPT 2.0 Registration Key"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblEnterReg As System.Windows.Forms.Label
    Friend WithEvents tb_regKey As System.Windows.Forms.TextBox
    Friend WithEvents btn_submit As System.Windows.Forms.Button
End Class
