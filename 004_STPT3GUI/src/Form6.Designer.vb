<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form6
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
        Me.TextBoxFindText = New System.Windows.Forms.TextBox
        Me.CheckBoxMatchCase = New System.Windows.Forms.CheckBox
        Me.ButtonFindText = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonFindNth = New System.Windows.Forms.Button
        Me.TextBoxFindNth = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'TextBoxFindText
        '
        Me.TextBoxFindText.Location = New System.Drawing.Point(12, 6)
        Me.TextBoxFindText.Name = "TextBoxFindText"
        Me.TextBoxFindText.Size = New System.Drawing.Size(320, 20)
        Me.TextBoxFindText.TabIndex = 0
        '
        'CheckBoxMatchCase
        '
        Me.CheckBoxMatchCase.AutoSize = True
        Me.CheckBoxMatchCase.Location = New System.Drawing.Point(12, 36)
        Me.CheckBoxMatchCase.Name = "CheckBoxMatchCase"
        Me.CheckBoxMatchCase.Size = New System.Drawing.Size(82, 17)
        Me.CheckBoxMatchCase.TabIndex = 1
        Me.CheckBoxMatchCase.Text = "Match case"
        Me.CheckBoxMatchCase.UseVisualStyleBackColor = True
        '
        'ButtonFindText
        '
        Me.ButtonFindText.Location = New System.Drawing.Point(338, 4)
        Me.ButtonFindText.Name = "ButtonFindText"
        Me.ButtonFindText.Size = New System.Drawing.Size(75, 23)
        Me.ButtonFindText.TabIndex = 4
        Me.ButtonFindText.Text = "Find Next"
        Me.ButtonFindText.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(419, 4)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 5
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonFindNth
        '
        Me.ButtonFindNth.Location = New System.Drawing.Point(338, 32)
        Me.ButtonFindNth.Name = "ButtonFindNth"
        Me.ButtonFindNth.Size = New System.Drawing.Size(75, 23)
        Me.ButtonFindNth.TabIndex = 6
        Me.ButtonFindNth.Text = "Find nth"
        Me.ButtonFindNth.UseVisualStyleBackColor = True
        '
        'TextBoxFindNth
        '
        Me.TextBoxFindNth.Location = New System.Drawing.Point(419, 34)
        Me.TextBoxFindNth.Name = "TextBoxFindNth"
        Me.TextBoxFindNth.Size = New System.Drawing.Size(74, 20)
        Me.TextBoxFindNth.TabIndex = 7
        '
        'Form6
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(502, 59)
        Me.Controls.Add(Me.TextBoxFindNth)
        Me.Controls.Add(Me.ButtonFindNth)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonFindText)
        Me.Controls.Add(Me.CheckBoxMatchCase)
        Me.Controls.Add(Me.TextBoxFindText)
        Me.Name = "Form6"
        Me.Text = "Search for Text"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxFindText As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxMatchCase As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonFindText As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonFindNth As System.Windows.Forms.Button
    Friend WithEvents TextBoxFindNth As System.Windows.Forms.TextBox
End Class
