Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.CheckBoxDisplayResultsInParsedOutputWindow.Location = New System.Drawing.Point(361, 181)
        Me.CheckBoxDisplayResultsInParsedOutputWindow.Name = "CheckBoxDisplayResultsInParsedOutputWindow"
        Me.CheckBoxDisplayResultsInParsedOutputWindow.Size = New System.Drawing.Size(223, 17)
        Me.CheckBoxDisplayResultsInParsedOutputWindow.TabIndex = 61
        Me.CheckBoxDisplayResultsInParsedOutputWindow.Text = "Display Results In Parsed Output Window"
        Me.CheckBoxDisplayResultsInParsedOutputWindow.UseVisualStyleBackColor = True
        '
        'LabelFileSizeLimitForDisplay
        '
        Me.LabelFileSizeLimitForDisplay.AutoSize = True
        Me.LabelFileSizeLimitForDisplay.Location = New System.Drawing.Point(184, 163)
        Me.LabelFileSizeLimitForDisplay.Name = "LabelFileSizeLimitForDisplay"
        Me.LabelFileSizeLimitForDisplay.Size = New System.Drawing.Size(103, 13)
        Me.LabelFileSizeLimitForDisplay.TabIndex = 60
        Me.LabelFileSizeLimitForDisplay.Text = "Line Limit for Display"
        '
        'TextBoxFileSizeLimitForDisplay
        '
        Me.TextBoxFileSizeLimitForDisplay.Location = New System.Drawing.Point(186, 179)
        Me.TextBoxFileSizeLimitForDisplay.Name = "TextBoxFileSizeLimitForDisplay"
        Me.TextBoxFileSizeLimitForDisplay.Size = New System.Drawing.Size(120, 20)
        Me.TextBoxFileSizeLimitForDisplay.TabIndex = 59
        '
        'TabPageAbout
        '
        Me.TabPageAbout.BackgroundImage = CType(resources.GetObject("TabPageAbout.BackgroundImage"), System.Drawing.Image)
        Me.TabPageAbout.Controls.Add(Me.lbl_patent)
        Me.TabPageAbout.Controls.Add(Me.lbl_version)
        Me.TabPageAbout.Controls.Add(Me.lbl_key)
        Me.TabPageAbout.Controls.Add(Me.lbl_regKey)
        Me.TabPageAbout.Controls.Add(Me.btn_enterRegKey)
        Me.TabPageAbout.Controls.Add(Me.lbl_status)
        Me.TabPageAbout.Controls.Add(Me.lbl_regStatus)
        Me.TabPageAbout.Location = New System.Drawing.Point(4, 22)
        Me.TabPageAbout.Name = "TabPageAbout"
        Me.TabPageAbout.Size = New System.Drawing.Size(880, 577)
        Me.TabPageAbout.TabIndex = 9
        Me.TabPageAbout.Text = "About"
        Me.TabPageAbout.UseVisualStyleBackColor = True
        '
        'lbl_patent
        '
        Me.lbl_patent.AutoSize = True
        Me.lbl_patent.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_patent.ForeColor = System.Drawing.Color.White
        Me.lbl_patent.Location = New System.Drawing.Point(773, 36)
        Me.lbl_patent.Name = "lbl_patent"
        Me.lbl_patent.Size = New System.Drawing.Size(99, 19)
        Me.lbl_patent.TabIndex = 9
        Me.lbl_patent.Text = "Patent Pending"
        '
        'lbl_version
        '
        Me.lbl_version.AutoSize = True
        Me.lbl_version.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_version.ForeColor = System.Drawing.Color.White
        Me.lbl_version.Location = New System.Drawing.Point(784, 9)
        Me.lbl_version.Name = "lbl_version"
        Me.lbl_version.Size = New System.Drawing.Size(88, 19)
        Me.lbl_version.TabIndex = 8
        Me.lbl_version.Text = "Version 3.00"
        '
        'lbl_key
        '
        Me.lbl_key.AutoSize = True
        Me.lbl_key.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_key.ForeColor = System.Drawing.Color.White
        Me.lbl_key.Location = New System.Drawing.Point(568, 346)
        Me.lbl_key.Name = "lbl_key"
        Me.lbl_key.Size = New System.Drawing.Size(0, 21)
        Me.lbl_key.TabIndex = 7
        '
        'lbl_regKey
        '
        Me.lbl_regKey.AutoSize = True
        Me.lbl_regKey.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_regKey.ForeColor = System.Drawing.Color.White
        Me.lbl_regKey.Location = New System.Drawing.Point(419, 346)
        Me.lbl_regKey.Name = "lbl_regKey"
        Me.lbl_regKey.Size = New System.Drawing.Size(143, 21)
        Me.lbl_regKey.TabIndex = 6
        Me.lbl_regKey.Text = "Registration Key :"
        '
        'btn_enterRegKey
        '
        Me.btn_enterRegKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_enterRegKey.Location = New System.Drawing.Point(18, 380)
        Me.btn_enterRegKey.Name = "btn_enterRegKey"
        Me.btn_enterRegKey.Size = New System.Drawing.Size(150, 25)
        Me.btn_enterRegKey.TabIndex = 5
        Me.btn_enterRegKey.Text = "Enter Registration Key"
        Me.btn_enterRegKey.UseVisualStyleBackColor = True
        '
        'lbl_status
        '
        Me.lbl_status.AutoSize = True
        Me.lbl_status.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_status.ForeColor = System.Drawing.Color.White
        Me.lbl_status.Location = New System.Drawing.Point(180, 346)
        Me.lbl_status.Name = "lbl_status"
        Me.lbl_status.Size = New System.Drawing.Size(0, 21)
        Me.lbl_status.TabIndex = 4
        '
        'lbl_regStatus
        '
        Me.lbl_regStatus.AutoSize = True
        Me.lbl_regStatus.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_regStatus.ForeColor = System.Drawing.Color.White
        Me.lbl_regStatus.Location = New System.Drawing.Point(15, 346)
        Me.lbl_regStatus.Name = "lbl_regStatus"
        Me.lbl_regStatus.Size = New System.Drawing.Size(159, 21)
        Me.lbl_regStatus.TabIndex = 3
        Me.lbl_regStatus.Text = "Registration Status :"
        '
        'TabPageHelp
        '
        Me.TabPageHelp.Location = New System.Drawing.Point(4, 22)
        Me.TabPageHelp.Name = "TabPageHelp"
        Me.TabPageHelp.Size = New System.Drawing.Size(880, 577)
        Me.TabPageHelp.TabIndex = 10
        Me.TabPageHelp.Text = "Help"
        Me.TabPageHelp.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.AllowSelection = True
        Me.PrintDialog1.AllowSomePages = True
        Me.PrintDialog1.Document = Me.PrintDocument1
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(46, 55)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(87, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Print"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PrintPreviewControl2
        '
        Me.PrintPreviewControl2.Document = Me.PrintDocument1
        Me.PrintPreviewControl2.Location = New System.Drawing.Point(294, 15)
        Me.PrintPreviewControl2.Name = "PrintPreviewControl2"
        Me.PrintPreviewControl2.Size = New System.Drawing.Size(372, 476)
        Me.PrintPreviewControl2.TabIndex = 0
        '
        'FontDialog1
        '
        Me.FontDialog1.ShowColor = True
        '
        'RichTextBoxFileViewer
        '
        Me.RichTextBoxFileViewer.BackColor = System.Drawing.SystemColors.Window
        Me.RichTextBoxFileViewer.DetectUrls = False
        Me.RichTextBoxFileViewer.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBoxFileViewer.Location = New System.Drawing.Point(87, 87)
        Me.RichTextBoxFileViewer.Name = "RichTextBoxFileViewer"
        Me.RichTextBoxFileViewer.ReadOnly = True
        Me.RichTextBoxFileViewer.Size = New System.Drawing.Size(710, 470)
        Me.RichTextBoxFileViewer.TabIndex = 2
        Me.RichTextBoxFileViewer.Text = ""
        Me.RichTextBoxFileViewer.WordWrap = False
        '
        'RichTextBoxOutput
        '
        Me.RichTextBoxOutput.BackColor = System.Drawing.SystemColors.Window
        Me.RichTextBoxOutput.DetectUrls = False
        Me.RichTextBoxOutput.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBoxOutput.Location = New System.Drawing.Point(87, 87)
        Me.RichTextBoxOutput.Name = "RichTextBoxOutput"
        Me.RichTextBoxOutput.ReadOnly = True
        Me.RichTextBoxOutput.Size = New System.Drawing.Size(710, 470)
        Me.RichTextBoxOutput.TabIndex = 6
        Me.RichTextBoxOutput.Text = ""
        Me.RichTextBoxOutput.WordWrap = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(891, 606)
        Me.Controls.Add(Me.OutputStructure)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "Software Techniques Parsing Tool (STPT)"
        Me.OutputStructure.ResumeLayout(False)
        Me.TabPageParsingParameters.ResumeLayout(False)
        Me.TabPageParsingParameters.PerformLayout()
        Me.GroupBoxFilter.ResumeLayout(False)
        Me.GroupBoxFilter.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.GroupBoxAdditionalParameters.ResumeLayout(False)
        Me.GroupBoxAdditionalParameters.PerformLayout()
        Me.GroupBoxDelimiters.ResumeLayout(False)
        Me.GroupBoxDelimiters.PerformLayout()
        Me.GroupBoxFlags.ResumeLayout(False)
        Me.GroupBoxFlags.PerformLayout()
        Me.TabPageFileViewer.ResumeLayout(False)
        Me.TabPageFileViewer.PerformLayout()
        Me.ToolStripFileViewer.ResumeLayout(False)
        Me.ToolStripFileViewer.PerformLayout()
        Me.TabPageParsedOutput.ResumeLayout(False)
        Me.TabPageParsedOutput.PerformLayout()
        Me.ToolStripParsedOutput.ResumeLayout(False)
        Me.ToolStripParsedOutput.PerformLayout()
        Me.TabPageOutputStructure.ResumeLayout(False)
        Me.TabPageOutputStructure.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabPageExecutionControl.ResumeLayout(False)
        Me.GroupBoxBatchProcess.ResumeLayout(False)
        Me.GroupBoxBatchProcess.PerformLayout()
        Me.GroupBoxSchedule.ResumeLayout(False)
        Me.GroupBoxSchedule.PerformLayout()
        Me.GroupBoxScheduleRepeat.ResumeLayout(False)
        Me.GroupBoxScheduleRepeat.PerformLayout()
        Me.GroupBoxRangeofRecurrence.ResumeLayout(False)
        Me.GroupBoxRangeofRecurrence.PerformLayout()
        Me.GroupBoxParseAllFilesInDirectory.ResumeLayout(False)
        Me.GroupBoxParseAllFilesInDirectory.PerformLayout()
        Me.GroupBoxPostParseOptions.ResumeLayout(False)
        Me.GroupBoxPostParseOptions.PerformLayout()
        Me.TabPageOutput.ResumeLayout(False)
        Me.GroupBoxColumnLabels.ResumeLayout(False)
        Me.GroupBoxColumnLabels.PerformLayout()
        Me.GroupBoxRowLabels.ResumeLayout(False)
        Me.GroupBoxRowLabels.PerformLayout()
        Me.GroupBoxOutputToTextFileName.ResumeLayout(False)
        Me.GroupBoxOutputToTextFileName.PerformLayout()
        Me.GroupBoxParseToFileName.ResumeLayout(False)
        Me.GroupBoxParseToFileName.PerformLayout()
        Me.GroupBoxDatabase.ResumeLayout(False)
        Me.GroupBoxDatabase.PerformLayout()
        Me.GroupBoxExcel.ResumeLayout(False)
        Me.GroupBoxExcel.PerformLayout()
        Me.GroupBoxSaveTables.ResumeLayout(False)
        Me.GroupBoxSaveTables.PerformLayout()
        Me.GroupBoxOutputFiles.ResumeLayout(False)
        Me.GroupBoxOutputFiles.PerformLayout()
        Me.GroupBoxSaveDataDelimiter.ResumeLayout(False)
        Me.GroupBoxSaveDataDelimiter.PerformLayout()
        Me.TabPageOptions.ResumeLayout(False)
        Me.TabPageOptions.PerformLayout()
        Me.GroupBoxBackGroundColor.ResumeLayout(False)
        Me.GroupBoxForeGroundColor.ResumeLayout(False)
        Me.GroupBoxFontSize.ResumeLayout(False)
        Me.TabPageAbout.ResumeLayout(False)
        Me.TabPageAbout.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
