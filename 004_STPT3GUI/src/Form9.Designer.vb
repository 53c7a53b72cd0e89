<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form9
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
        Me.LabelErrorNumber = New System.Windows.Forms.Label
        Me.LabelErrorDescription = New System.Windows.Forms.Label
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LabelErrorNumber
        '
        Me.LabelErrorNumber.AutoSize = True
        Me.LabelErrorNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelErrorNumber.Location = New System.Drawing.Point(3, 19)
        Me.LabelErrorNumber.Name = "LabelErrorNumber"
        Me.LabelErrorNumber.Size = New System.Drawing.Size(100, 16)
        Me.LabelErrorNumber.TabIndex = 0
        Me.LabelErrorNumber.Text = "Error Number"
        '
        'LabelErrorDescription
        '
        Me.LabelErrorDescription.AutoSize = True
        Me.LabelErrorDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelErrorDescription.Location = New System.Drawing.Point(3, 68)
        Me.LabelErrorDescription.Name = "LabelErrorDescription"
        Me.LabelErrorDescription.Size = New System.Drawing.Size(125, 16)
        Me.LabelErrorDescription.TabIndex = 0
        Me.LabelErrorDescription.Text = "Error Description"
        '
        'ButtonClose
        '
        Me.ButtonClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonClose.Location = New System.Drawing.Point(481, 105)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(97, 34)
        Me.ButtonClose.TabIndex = 1
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Form9
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(581, 142)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.LabelErrorDescription)
        Me.Controls.Add(Me.LabelErrorNumber)
        Me.Name = "Form9"
        Me.Text = "Parsing Error"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelErrorNumber As System.Windows.Forms.Label
    Friend WithEvents LabelErrorDescription As System.Windows.Forms.Label
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
End Class
