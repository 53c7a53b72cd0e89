<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form7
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
        Me.TextBoxGotoLine = New System.Windows.Forms.TextBox
        Me.ButtonGoto = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'TextBoxGotoLine
        '
        Me.TextBoxGotoLine.Location = New System.Drawing.Point(22, 22)
        Me.TextBoxGotoLine.Name = "TextBoxGotoLine"
        Me.TextBoxGotoLine.Size = New System.Drawing.Size(98, 20)
        Me.TextBoxGotoLine.TabIndex = 0
        '
        'ButtonGoto
        '
        Me.ButtonGoto.Location = New System.Drawing.Point(139, 20)
        Me.ButtonGoto.Name = "ButtonGoto"
        Me.ButtonGoto.Size = New System.Drawing.Size(64, 23)
        Me.ButtonGoto.TabIndex = 1
        Me.ButtonGoto.Text = "Goto"
        Me.ButtonGoto.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(139, 58)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(64, 23)
        Me.ButtonClose.TabIndex = 1
        Me.ButtonClose.Text = "Cancel"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Form7
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(212, 93)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonGoto)
        Me.Controls.Add(Me.TextBoxGotoLine)
        Me.Name = "Form7"
        Me.Text = "Goto Line"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxGotoLine As System.Windows.Forms.TextBox
    Friend WithEvents ButtonGoto As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
End Class
