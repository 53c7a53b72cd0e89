<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form5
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelCode = New System.Windows.Forms.Label
        Me.NumericUpDownCode = New System.Windows.Forms.NumericUpDown
        Me.LabelCharacter = New System.Windows.Forms.Label
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        CType(Me.NumericUpDownCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelCode
        '
        Me.LabelCode.AutoSize = True
        Me.LabelCode.Location = New System.Drawing.Point(12, 14)
        Me.LabelCode.Name = "LabelCode"
        Me.LabelCode.Size = New System.Drawing.Size(35, 13)
        Me.LabelCode.TabIndex = 0
        Me.LabelCode.Text = "Code"
        '
        'NumericUpDownCode
        '
        Me.NumericUpDownCode.Location = New System.Drawing.Point(56, 12)
        Me.NumericUpDownCode.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NumericUpDownCode.Name = "NumericUpDownCode"
        Me.NumericUpDownCode.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDownCode.TabIndex = 1
        '
        'LabelCharacter
        '
        Me.LabelCharacter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelCharacter.Location = New System.Drawing.Point(128, 12)
        Me.LabelCharacter.Name = "LabelCharacter"
        Me.LabelCharacter.Size = New System.Drawing.Size(30, 20)
        Me.LabelCharacter.TabIndex = 2
        Me.LabelCharacter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(12, 46)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(70, 23)
        Me.ButtonOK.TabIndex = 3
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(88, 46)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(70, 23)
        Me.ButtonCancel.TabIndex = 4
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'Form5
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(172, 81)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.LabelCharacter)
        Me.Controls.Add(Me.NumericUpDownCode)
        Me.Controls.Add(Me.LabelCode)
        Me.Name = "Form5"
        Me.Text = "Extended ASCII"
        CType(Me.NumericUpDownCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelCode As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownCode As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelCharacter As System.Windows.Forms.Label
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
