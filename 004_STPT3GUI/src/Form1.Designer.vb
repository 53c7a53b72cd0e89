Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'ToolStripButtonOutputFont
        '
        Me.ToolStripButtonOutputFont.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonOutputFont.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOutputFont.Name = "ToolStripButtonOutputFont"
        Me.ToolStripButtonOutputFont.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonOutputFont.Text = "ToolStripButton1"
        Me.ToolStripButtonOutputFont.ToolTipText = "Change Font"
        '
        'ToolStripButtonOutputDefaultFont
        '
        Me.ToolStripButtonOutputDefaultFont.AutoSize = False
        Me.ToolStripButtonOutputDefaultFont.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonOutputDefaultFont.Image = My.Resources.Resources.DefaultFont
        Me.ToolStripButtonOutputDefaultFont.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonOutputDefaultFont.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOutputDefaultFont.Name = "ToolStripButtonOutputDefaultFont"
        Me.ToolStripButtonOutputDefaultFont.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonOutputDefaultFont.Text = "ToolStripButton1"
        Me.ToolStripButtonOutputDefaultFont.ToolTipText = "Default Font"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 48)
        '
        'ToolStripButtonOutputFileSaveAs
        '
        Me.ToolStripButtonOutputFileSaveAs.AutoSize = False
        Me.ToolStripButtonOutputFileSaveAs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonOutputFileSaveAs.Image = My.Resources.Resources.save
        Me.ToolStripButtonOutputFileSaveAs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonOutputFileSaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOutputFileSaveAs.Name = "ToolStripButtonOutputFileSaveAs"
        Me.ToolStripButtonOutputFileSaveAs.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonOutputFileSaveAs.Text = "ToolStripButton1"
        Me.ToolStripButtonOutputFileSaveAs.ToolTipText = "Save Output As"
        '
        'ToolStripButtonOutputRunProfile
        '
        Me.ToolStripButtonOutputRunProfile.AutoSize = False
        Me.ToolStripButtonOutputRunProfile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonOutputRunProfile.Enabled = False
        Me.ToolStripButtonOutputRunProfile.Image = My.Resources.Resources.Parse_VER2
        Me.ToolStripButtonOutputRunProfile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonOutputRunProfile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOutputRunProfile.Name = "ToolStripButtonOutputRunProfile"
        Me.ToolStripButtonOutputRunProfile.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonOutputRunProfile.Text = "ToolStripButton1"
        Me.ToolStripButtonOutputRunProfile.ToolTipText = "Run Profile"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 48)
        '
        'RichTextBoxLineNumbersOutput
        '
        Me.RichTextBoxLineNumbersOutput.Enabled = False
        Me.RichTextBoxLineNumbersOutput.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBoxLineNumbersOutput.Location = New System.Drawing.Point(6, 87)
        Me.RichTextBoxLineNumbersOutput.Name = "RichTextBoxLineNumbersOutput"
        Me.RichTextBoxLineNumbersOutput.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RichTextBoxLineNumbersOutput.Size = New System.Drawing.Size(75, 470)
        Me.RichTextBoxLineNumbersOutput.TabIndex = 7
        Me.RichTextBoxLineNumbersOutput.Text = ""
        '
        'TabPageOutputStructure
        '
        Me.TabPageOutputStructure.BackColor = System.Drawing.Color.Transparent
        Me.TabPageOutputStructure.Controls.Add(Me.TextBoxExecutionTimeOutputStructure)
        Me.TabPageOutputStructure.Controls.Add(Me.LabelExecutionTimeOutputStructure)
        Me.TabPageOutputStructure.Controls.Add(Me.ToolStrip1)
        Me.TabPageOutputStructure.Controls.Add(Me.TreeViewOutputStructure)
        Me.TabPageOutputStructure.Location = New System.Drawing.Point(4, 22)
        Me.TabPageOutputStructure.Name = "TabPageOutputStructure"
        Me.TabPageOutputStructure.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageOutputStructure.Size = New System.Drawing.Size(880, 577)
        Me.TabPageOutputStructure.TabIndex = 6
        Me.TabPageOutputStructure.Text = "Output Structure"
        Me.TabPageOutputStructure.UseVisualStyleBackColor = True
        '
        'TextBoxExecutionTimeOutputStructure
        '
        Me.TextBoxExecutionTimeOutputStructure.Enabled = False
        Me.TextBoxExecutionTimeOutputStructure.Location = New System.Drawing.Point(770, 59)
        Me.TextBoxExecutionTimeOutputStructure.Name = "TextBoxExecutionTimeOutputStructure"
        Me.TextBoxExecutionTimeOutputStructure.ReadOnly = True
        Me.TextBoxExecutionTimeOutputStructure.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxExecutionTimeOutputStructure.TabIndex = 57
        '
        'LabelExecutionTimeOutputStructure
        '
        Me.LabelExecutionTimeOutputStructure.AutoSize = True
        Me.LabelExecutionTimeOutputStructure.Location = New System.Drawing.Point(662, 62)
        Me.LabelExecutionTimeOutputStructure.Name = "LabelExecutionTimeOutputStructure"
        Me.LabelExecutionTimeOutputStructure.Size = New System.Drawing.Size(102, 13)
        Me.LabelExecutionTimeOutputStructure.TabIndex = 56
        Me.LabelExecutionTimeOutputStructure.Text = "Execution Time (ms)"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonOutputStructureFont, Me.ToolStripButtonOutputStructureDefaultFont, Me.ToolStripSeparator17, Me.ToolStripButtonOutputStructureFileSaveAs, Me.ToolStripButtonOutputStructureRunProfile, Me.ToolStripSeparator16})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(874, 48)
        Me.ToolStrip1.TabIndex = 12
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButtonOutputStructureFont
        '
        Me.ToolStripButtonOutputStructureFont.AutoSize = False
        Me.ToolStripButtonOutputStructureFont.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonOutputStructureFont.Image = My.Resources.Resources.ChangeFont
        Me.ToolStripButtonOutputStructureFont.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonOutputStructureFont.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOutputStructureFont.Name = "ToolStripButtonOutputStructureFont"
        Me.ToolStripButtonOutputStructureFont.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonOutputStructureFont.Text = "ToolStripButton4"
        Me.ToolStripButtonOutputStructureFont.ToolTipText = "Change Font"
        '
        'ToolStripButtonOutputStructureDefaultFont
        '
        Me.ToolStripButtonOutputStructureDefaultFont.AutoSize = False
        Me.ToolStripButtonOutputStructureDefaultFont.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonOutputStructureDefaultFont.Image = My.Resources.Resources.DefaultFont
        Me.ToolStripButtonOutputStructureDefaultFont.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonOutputStructureDefaultFont.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOutputStructureDefaultFont.Name = "ToolStripButtonOutputStructureDefaultFont"
        Me.ToolStripButtonOutputStructureDefaultFont.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonOutputStructureDefaultFont.Text = "ToolStripButton1"
        Me.ToolStripButtonOutputStructureDefaultFont.ToolTipText = "Default Font"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 48)
        '
        'ToolStripButtonOutputStructureFileSaveAs
        '
        Me.ToolStripButtonOutputStructureFileSaveAs.AutoSize = False
        Me.ToolStripButtonOutputStructureFileSaveAs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonOutputStructureFileSaveAs.Image = My.Resources.Resources.save
        Me.ToolStripButtonOutputStructureFileSaveAs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonOutputStructureFileSaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOutputStructureFileSaveAs.Name = "ToolStripButtonOutputStructureFileSaveAs"
        Me.ToolStripButtonOutputStructureFileSaveAs.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonOutputStructureFileSaveAs.Text = "Save "
        Me.ToolStripButtonOutputStructureFileSaveAs.ToolTipText = "Save Output As"
        '
        'ToolStripButtonOutputStructureRunProfile
        '
        Me.ToolStripButtonOutputStructureRunProfile.AutoSize = False
        Me.ToolStripButtonOutputStructureRunProfile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonOutputStructureRunProfile.Enabled = False
        Me.ToolStripButtonOutputStructureRunProfile.Image = My.Resources.Resources.Parse_VER2
        Me.ToolStripButtonOutputStructureRunProfile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonOutputStructureRunProfile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOutputStructureRunProfile.Name = "ToolStripButtonOutputStructureRunProfile"
        Me.ToolStripButtonOutputStructureRunProfile.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonOutputStructureRunProfile.Text = "ToolStripButton1"
        Me.ToolStripButtonOutputStructureRunProfile.ToolTipText = "Run Profile"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 48)
        '
        'TreeViewOutputStructure
        '
        Me.TreeViewOutputStructure.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeViewOutputStructure.Location = New System.Drawing.Point(6, 87)
        Me.TreeViewOutputStructure.Name = "TreeViewOutputStructure"
        Me.TreeViewOutputStructure.Size = New System.Drawing.Size(864, 470)
        Me.TreeViewOutputStructure.TabIndex = 11
        '
        'TabPageExecutionControl
        '
        Me.TabPageExecutionControl.BackColor = System.Drawing.Color.Transparent
        Me.TabPageExecutionControl.Controls.Add(Me.GroupBoxBatchProcess)
        Me.TabPageExecutionControl.Controls.Add(Me.GroupBoxSchedule)
        Me.TabPageExecutionControl.Controls.Add(Me.GroupBoxParseAllFilesInDirectory)
        Me.TabPageExecutionControl.Location = New System.Drawing.Point(4, 22)
        Me.TabPageExecutionControl.Name = "TabPageExecutionControl"
        Me.TabPageExecutionControl.Size = New System.Drawing.Size(880, 577)
        Me.TabPageExecutionControl.TabIndex = 4
        Me.TabPageExecutionControl.Text = "Execution Control"
        Me.TabPageExecutionControl.UseVisualStyleBackColor = True
        '
        'GroupBoxBatchProcess
        '
        Me.GroupBoxBatchProcess.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(203, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.GroupBoxBatchProcess.Controls.Add(Me.ButtonRunBatch)
        Me.GroupBoxBatchProcess.Controls.Add(Me.TextBoxInsertionPoints)
        Me.GroupBoxBatchProcess.Controls.Add(Me.TextBoxProfilesInBatchFile)
        Me.GroupBoxBatchProcess.Controls.Add(Me.TextBoxProfilesInDatabase)
        Me.GroupBoxBatchProcess.Controls.Add(Me.LabelInsertionPoint)
        Me.GroupBoxBatchProcess.Controls.Add(Me.ButtonDeleteProfileFromBatch)
        Me.GroupBoxBatchProcess.Controls.Add(Me.ButtonDeleteAllProfilesFromBatch)
        Me.GroupBoxBatchProcess.Controls.Add(Me.ButtonPutProfileInBatch)
        Me.GroupBoxBatchProcess.Controls.Add(Me.CheckBoxRunBatch)
        Me.GroupBoxBatchProcess.Controls.Add(Me.LabelProfilesInDatabase)
        Me.GroupBoxBatchProcess.Controls.Add(Me.LabelProfilesinBatchJob)
        Me.GroupBoxBatchProcess.Controls.Add(Me.ButtonPutAllProfilesInBatch)
        Me.GroupBoxBatchProcess.Location = New System.Drawing.Point(5, 192)
        Me.GroupBoxBatchProcess.Name = "GroupBoxBatchProcess"
        Me.GroupBoxBatchProcess.Size = New System.Drawing.Size(617, 379)
        Me.GroupBoxBatchProcess.TabIndex = 19
        Me.GroupBoxBatchProcess.TabStop = False
        Me.GroupBoxBatchProcess.Text = "Batch Process"
        '
        'ButtonRunBatch
        '
        Me.ButtonRunBatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonRunBatch.Location = New System.Drawing.Point(207, 296)
        Me.ButtonRunBatch.Name = "ButtonRunBatch"
        Me.ButtonRunBatch.Size = New System.Drawing.Size(88, 29)
        Me.ButtonRunBatch.TabIndex = 56
        Me.ButtonRunBatch.Text = "Run Batch"
        Me.ButtonRunBatch.UseVisualStyleBackColor = True
        '
        'TextBoxInsertionPoints
        '
        Me.TextBoxInsertionPoints.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxInsertionPoints.Location = New System.Drawing.Point(478, 37)
        Me.TextBoxInsertionPoints.Name = "TextBoxInsertionPoints"
        Me.TextBoxInsertionPoints.Size = New System.Drawing.Size(130, 336)
        Me.TextBoxInsertionPoints.TabIndex = 23
        Me.TextBoxInsertionPoints.Text = ""
        '
        'TextBoxProfilesInBatchFile
        '
        Me.TextBoxProfilesInBatchFile.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxProfilesInBatchFile.Location = New System.Drawing.Point(305, 37)
        Me.TextBoxProfilesInBatchFile.Name = "TextBoxProfilesInBatchFile"
        Me.TextBoxProfilesInBatchFile.ReadOnly = True
        Me.TextBoxProfilesInBatchFile.Size = New System.Drawing.Size(167, 336)
        Me.TextBoxProfilesInBatchFile.TabIndex = 22
        Me.TextBoxProfilesInBatchFile.Text = ""
        '
        'TextBoxProfilesInDatabase
        '
        Me.TextBoxProfilesInDatabase.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxProfilesInDatabase.Location = New System.Drawing.Point(9, 37)
        Me.TextBoxProfilesInDatabase.Name = "TextBoxProfilesInDatabase"
        Me.TextBoxProfilesInDatabase.ReadOnly = True
        Me.TextBoxProfilesInDatabase.Size = New System.Drawing.Size(186, 336)
        Me.TextBoxProfilesInDatabase.TabIndex = 21
        Me.TextBoxProfilesInDatabase.Text = ""
        Me.TextBoxProfilesInDatabase.WordWrap = False
        '
        'LabelInsertionPoint
        '
        Me.LabelInsertionPoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelInsertionPoint.AutoSize = True
        Me.LabelInsertionPoint.Location = New System.Drawing.Point(480, 20)
        Me.LabelInsertionPoint.Name = "LabelInsertionPoint"
        Me.LabelInsertionPoint.Size = New System.Drawing.Size(74, 13)
        Me.LabelInsertionPoint.TabIndex = 55
        Me.LabelInsertionPoint.Text = "Insertion Point"
        '
        'ButtonDeleteProfileFromBatch
        '
        Me.ButtonDeleteProfileFromBatch.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonDeleteProfileFromBatch.Location = New System.Drawing.Point(207, 163)
        Me.ButtonDeleteProfileFromBatch.Name = "ButtonDeleteProfileFromBatch"
        Me.ButtonDeleteProfileFromBatch.Size = New System.Drawing.Size(56, 21)
        Me.ButtonDeleteProfileFromBatch.TabIndex = 54
        Me.ButtonDeleteProfileFromBatch.Text = "<"
        Me.ButtonDeleteProfileFromBatch.UseVisualStyleBackColor = True
        '
        'ButtonDeleteAllProfilesFromBatch
        '
        Me.ButtonDeleteAllProfilesFromBatch.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonDeleteAllProfilesFromBatch.Location = New System.Drawing.Point(207, 121)
        Me.ButtonDeleteAllProfilesFromBatch.Name = "ButtonDeleteAllProfilesFromBatch"
        Me.ButtonDeleteAllProfilesFromBatch.Size = New System.Drawing.Size(56, 21)
        Me.ButtonDeleteAllProfilesFromBatch.TabIndex = 53
        Me.ButtonDeleteAllProfilesFromBatch.Text = "<<"
        Me.ButtonDeleteAllProfilesFromBatch.UseVisualStyleBackColor = True
        '
        'ButtonPutProfileInBatch
        '
        Me.ButtonPutProfileInBatch.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonPutProfileInBatch.Location = New System.Drawing.Point(207, 79)
        Me.ButtonPutProfileInBatch.Name = "ButtonPutProfileInBatch"
        Me.ButtonPutProfileInBatch.Size = New System.Drawing.Size(56, 21)
        Me.ButtonPutProfileInBatch.TabIndex = 52
        Me.ButtonPutProfileInBatch.Text = ">"
        Me.ButtonPutProfileInBatch.UseVisualStyleBackColor = True
        '
        'CheckBoxRunBatch
        '
        Me.CheckBoxRunBatch.AutoSize = True
        Me.CheckBoxRunBatch.Location = New System.Drawing.Point(207, 251)
        Me.CheckBoxRunBatch.Name = "CheckBoxRunBatch"
        Me.CheckBoxRunBatch.Size = New System.Drawing.Size(93, 17)
        Me.CheckBoxRunBatch.TabIndex = 50
        Me.CheckBoxRunBatch.Text = "Run batch job"
        Me.CheckBoxRunBatch.UseVisualStyleBackColor = True
        '
        'LabelProfilesInDatabase
        '
        Me.LabelProfilesInDatabase.AutoSize = True
        Me.LabelProfilesInDatabase.Location = New System.Drawing.Point(11, 20)
        Me.LabelProfilesInDatabase.Name = "LabelProfilesInDatabase"
        Me.LabelProfilesInDatabase.Size = New System.Drawing.Size(101, 13)
        Me.LabelProfilesInDatabase.TabIndex = 45
        Me.LabelProfilesInDatabase.Text = "Profiles in Database"
        '
        'LabelProfilesinBatchJob
        '
        Me.LabelProfilesinBatchJob.AutoSize = True
        Me.LabelProfilesinBatchJob.Location = New System.Drawing.Point(308, 20)
        Me.LabelProfilesinBatchJob.Name = "LabelProfilesinBatchJob"
        Me.LabelProfilesinBatchJob.Size = New System.Drawing.Size(103, 13)
        Me.LabelProfilesinBatchJob.TabIndex = 23
        Me.LabelProfilesinBatchJob.Text = "Profiles in Batch Job"
        '
        'ButtonPutAllProfilesInBatch
        '
        Me.ButtonPutAllProfilesInBatch.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonPutAllProfilesInBatch.Location = New System.Drawing.Point(207, 37)
        Me.ButtonPutAllProfilesInBatch.Name = "ButtonPutAllProfilesInBatch"
        Me.ButtonPutAllProfilesInBatch.Size = New System.Drawing.Size(56, 21)
        Me.ButtonPutAllProfilesInBatch.TabIndex = 42
        Me.ButtonPutAllProfilesInBatch.Text = ">>"
        Me.ButtonPutAllProfilesInBatch.UseVisualStyleBackColor = True
        '
        'GroupBoxSchedule
        '
        Me.GroupBoxSchedule.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(203, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.GroupBoxSchedule.Controls.Add(Me.GroupBoxScheduleRepeat)
        Me.GroupBoxSchedule.Controls.Add(Me.CheckBoxSchedule)
        Me.GroupBoxSchedule.Controls.Add(Me.GroupBoxRangeofRecurrence)
        Me.GroupBoxSchedule.Controls.Add(Me.ButtonClearStartTimes)
        Me.GroupBoxSchedule.Controls.Add(Me.LabelStartTimes)
        Me.GroupBoxSchedule.Controls.Add(Me.TextBoxStartTimes)
        Me.GroupBoxSchedule.Controls.Add(Me.ButtonCalendar)
        Me.GroupBoxSchedule.Location = New System.Drawing.Point(628, 5)
        Me.GroupBoxSchedule.Name = "GroupBoxSchedule"
        Me.GroupBoxSchedule.Size = New System.Drawing.Size(244, 566)
        Me.GroupBoxSchedule.TabIndex = 20
        Me.GroupBoxSchedule.TabStop = False
        Me.GroupBoxSchedule.Text = "Schedule Parsing Operations"
        '
        'GroupBoxScheduleRepeat
        '
        Me.GroupBoxScheduleRepeat.Controls.Add(Me.CheckBoxRecurrenceOnOff)
        Me.GroupBoxScheduleRepeat.Controls.Add(Me.RadioButtonMonthly)
        Me.GroupBoxScheduleRepeat.Controls.Add(Me.RadioButtonWeekly)
        Me.GroupBoxScheduleRepeat.Controls.Add(Me.RadioButtonDaily)
        Me.GroupBoxScheduleRepeat.Controls.Add(Me.RadioButtonHourly)
        Me.GroupBoxScheduleRepeat.Location = New System.Drawing.Point(6, 322)
        Me.GroupBoxScheduleRepeat.Name = "GroupBoxScheduleRepeat"
        Me.GroupBoxScheduleRepeat.Size = New System.Drawing.Size(146, 110)
        Me.GroupBoxScheduleRepeat.TabIndex = 51
        Me.GroupBoxScheduleRepeat.TabStop = False
        Me.GroupBoxScheduleRepeat.Text = "Recurrence"
        '
        'CheckBoxRecurrenceOnOff
        '
        Me.CheckBoxRecurrenceOnOff.AutoSize = True
        Me.CheckBoxRecurrenceOnOff.Location = New System.Drawing.Point(80, 42)
        Me.CheckBoxRecurrenceOnOff.Name = "CheckBoxRecurrenceOnOff"
        Me.CheckBoxRecurrenceOnOff.Size = New System.Drawing.Size(59, 17)
        Me.CheckBoxRecurrenceOnOff.TabIndex = 4
        Me.CheckBoxRecurrenceOnOff.Text = "On/Off"
        Me.CheckBoxRecurrenceOnOff.UseVisualStyleBackColor = True
        '
        'RadioButtonMonthly
        '
        Me.RadioButtonMonthly.AutoSize = True
        Me.RadioButtonMonthly.Location = New System.Drawing.Point(6, 87)
        Me.RadioButtonMonthly.Name = "RadioButtonMonthly"
        Me.RadioButtonMonthly.Size = New System.Drawing.Size(62, 17)
        Me.RadioButtonMonthly.TabIndex = 3
        Me.RadioButtonMonthly.TabStop = True
        Me.RadioButtonMonthly.Text = "Monthly"
        Me.RadioButtonMonthly.UseVisualStyleBackColor = True
        '
        'RadioButtonWeekly
        '
        Me.RadioButtonWeekly.AutoSize = True
        Me.RadioButtonWeekly.Location = New System.Drawing.Point(6, 64)
        Me.RadioButtonWeekly.Name = "RadioButtonWeekly"
        Me.RadioButtonWeekly.Size = New System.Drawing.Size(61, 17)
        Me.RadioButtonWeekly.TabIndex = 2
        Me.RadioButtonWeekly.TabStop = True
        Me.RadioButtonWeekly.Text = "Weekly"
        Me.RadioButtonWeekly.UseVisualStyleBackColor = True
        '
        'RadioButtonDaily
        '
        Me.RadioButtonDaily.AutoSize = True
        Me.RadioButtonDaily.Location = New System.Drawing.Point(6, 41)
        Me.RadioButtonDaily.Name = "RadioButtonDaily"
        Me.RadioButtonDaily.Size = New System.Drawing.Size(48, 17)
        Me.RadioButtonDaily.TabIndex = 1
        Me.RadioButtonDaily.TabStop = True
        Me.RadioButtonDaily.Text = "Daily"
        Me.RadioButtonDaily.UseVisualStyleBackColor = True
        '
        'RadioButtonHourly
        '
        Me.RadioButtonHourly.AutoSize = True
        Me.RadioButtonHourly.Location = New System.Drawing.Point(6, 19)
        Me.RadioButtonHourly.Name = "RadioButtonHourly"
        Me.RadioButtonHourly.Size = New System.Drawing.Size(55, 17)
        Me.RadioButtonHourly.TabIndex = 0
        Me.RadioButtonHourly.TabStop = True
        Me.RadioButtonHourly.Text = "Hourly"
        Me.RadioButtonHourly.UseVisualStyleBackColor = True
        '
        'CheckBoxSchedule
        '
        Me.CheckBoxSchedule.AutoSize = True
        Me.CheckBoxSchedule.Location = New System.Drawing.Point(86, 26)
        Me.CheckBoxSchedule.Name = "CheckBoxSchedule"
        Me.CheckBoxSchedule.Size = New System.Drawing.Size(62, 17)
        Me.CheckBoxSchedule.TabIndex = 50
        Me.CheckBoxSchedule.Text = " On/Off"
        Me.CheckBoxSchedule.UseVisualStyleBackColor = True
        '
        'GroupBoxRangeofRecurrence
        '
        Me.GroupBoxRangeofRecurrence.Controls.Add(Me.LabelScheduleEndAfter)
        Me.GroupBoxRangeofRecurrence.Controls.Add(Me.TextBoxScheduleEndAfter)
        Me.GroupBoxRangeofRecurrence.Controls.Add(Me.RadioButtonScheduleEndAfter)
        Me.GroupBoxRangeofRecurrence.Controls.Add(Me.RadioButtonScheduleNoEnd)
        Me.GroupBoxRangeofRecurrence.Location = New System.Drawing.Point(6, 438)
        Me.GroupBoxRangeofRecurrence.Name = "GroupBoxRangeofRecurrence"
        Me.GroupBoxRangeofRecurrence.Size = New System.Drawing.Size(218, 110)
        Me.GroupBoxRangeofRecurrence.TabIndex = 51
        Me.GroupBoxRangeofRecurrence.TabStop = False
        Me.GroupBoxRangeofRecurrence.Text = "Range of Recurrence"
        '
        'LabelScheduleEndAfter
        '
        Me.LabelScheduleEndAfter.AutoSize = True
        Me.LabelScheduleEndAfter.Location = New System.Drawing.Point(142, 84)
        Me.LabelScheduleEndAfter.Name = "LabelScheduleEndAfter"
        Me.LabelScheduleEndAfter.Size = New System.Drawing.Size(66, 13)
        Me.LabelScheduleEndAfter.TabIndex = 3
        Me.LabelScheduleEndAfter.Text = "occurrences"
        '
        'TextBoxScheduleEndAfter
        '
        Me.TextBoxScheduleEndAfter.Location = New System.Drawing.Point(91, 80)
        Me.TextBoxScheduleEndAfter.Name = "TextBoxScheduleEndAfter"
        Me.TextBoxScheduleEndAfter.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxScheduleEndAfter.TabIndex = 2
        '
        'RadioButtonScheduleEndAfter
        '
        Me.RadioButtonScheduleEndAfter.AutoSize = True
        Me.RadioButtonScheduleEndAfter.Location = New System.Drawing.Point(8, 82)
        Me.RadioButtonScheduleEndAfter.Name = "RadioButtonScheduleEndAfter"
        Me.RadioButtonScheduleEndAfter.Size = New System.Drawing.Size(68, 17)
        Me.RadioButtonScheduleEndAfter.TabIndex = 1
        Me.RadioButtonScheduleEndAfter.TabStop = True
        Me.RadioButtonScheduleEndAfter.Text = "End after"
        Me.RadioButtonScheduleEndAfter.UseVisualStyleBackColor = True
        '
        'RadioButtonScheduleNoEnd
        '
        Me.RadioButtonScheduleNoEnd.AutoSize = True
        Me.RadioButtonScheduleNoEnd.Location = New System.Drawing.Point(8, 31)
        Me.RadioButtonScheduleNoEnd.Name = "RadioButtonScheduleNoEnd"
        Me.RadioButtonScheduleNoEnd.Size = New System.Drawing.Size(61, 17)
        Me.RadioButtonScheduleNoEnd.TabIndex = 1
        Me.RadioButtonScheduleNoEnd.TabStop = True
        Me.RadioButtonScheduleNoEnd.Text = "No End"
        Me.RadioButtonScheduleNoEnd.UseVisualStyleBackColor = True
        '
        'ButtonClearStartTimes
        '
        Me.ButtonClearStartTimes.Location = New System.Drawing.Point(165, 187)
        Me.ButtonClearStartTimes.Name = "ButtonClearStartTimes"
        Me.ButtonClearStartTimes.Size = New System.Drawing.Size(68, 21)
        Me.ButtonClearStartTimes.TabIndex = 43
        Me.ButtonClearStartTimes.Text = "Clear"
        Me.ButtonClearStartTimes.UseVisualStyleBackColor = True
        '
        'LabelStartTimes
        '
        Me.LabelStartTimes.AutoSize = True
        Me.LabelStartTimes.Location = New System.Drawing.Point(6, 28)
        Me.LabelStartTimes.Name = "LabelStartTimes"
        Me.LabelStartTimes.Size = New System.Drawing.Size(60, 13)
        Me.LabelStartTimes.TabIndex = 23
        Me.LabelStartTimes.Text = "Start Times"
        '
        'TextBoxStartTimes
        '
        Me.TextBoxStartTimes.Location = New System.Drawing.Point(9, 48)
        Me.TextBoxStartTimes.Multiline = True
        Me.TextBoxStartTimes.Name = "TextBoxStartTimes"
        Me.TextBoxStartTimes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxStartTimes.Size = New System.Drawing.Size(150, 268)
        Me.TextBoxStartTimes.TabIndex = 16
        '
        'ButtonCalendar
        '
        Me.ButtonCalendar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonCalendar.Location = New System.Drawing.Point(164, 149)
        Me.ButtonCalendar.Name = "ButtonCalendar"
        Me.ButtonCalendar.Size = New System.Drawing.Size(68, 21)
        Me.ButtonCalendar.TabIndex = 42
        Me.ButtonCalendar.Text = "Calendar"
        Me.ButtonCalendar.UseVisualStyleBackColor = True
        '
        'GroupBoxParseAllFilesInDirectory
        '
        Me.GroupBoxParseAllFilesInDirectory.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(203, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.GroupBoxParseAllFilesInDirectory.Controls.Add(Me.GroupBoxPostParseOptions)
        Me.GroupBoxParseAllFilesInDirectory.Controls.Add(Me.ButtonParseAllFilesInFolder)
        Me.GroupBoxParseAllFilesInDirectory.Controls.Add(Me.CheckBoxParseAllFiles)
        Me.GroupBoxParseAllFilesInDirectory.Controls.Add(Me.LabelParseFileFilter)
        Me.GroupBoxParseAllFilesInDirectory.Controls.Add(Me.TextBoxParseAllFilesFilter)
        Me.GroupBoxParseAllFilesInDirectory.Controls.Add(Me.ButtonParseAllFilesClearRedirFolder)
        Me.GroupBoxParseAllFilesInDirectory.Controls.Add(Me.ButtonParseAllFilesClearFolder)
        Me.GroupBoxParseAllFilesInDirectory.Controls.Add(Me.LabelParseAllFilesRedirFolder)
        Me.GroupBoxParseAllFilesInDirectory.Controls.Add(Me.TextBoxParseAllFilesRedirFolderName)
        Me.GroupBoxParseAllFilesInDirectory.Controls.Add(Me.LabelParseAllFilesFolder)
        Me.GroupBoxParseAllFilesInDirectory.Controls.Add(Me.ButtonParseAllFilesSelectRedirFolder)
        Me.GroupBoxParseAllFilesInDirectory.Controls.Add(Me.TextBoxParseAllFilesFolderName)
        Me.GroupBoxParseAllFilesInDirectory.Controls.Add(Me.ButtonParseAllFilesSelectFolder)
        Me.GroupBoxParseAllFilesInDirectory.Location = New System.Drawing.Point(5, 5)
        Me.GroupBoxParseAllFilesInDirectory.Name = "GroupBoxParseAllFilesInDirectory"
        Me.GroupBoxParseAllFilesInDirectory.Size = New System.Drawing.Size(617, 183)
        Me.GroupBoxParseAllFilesInDirectory.TabIndex = 18
        Me.GroupBoxParseAllFilesInDirectory.TabStop = False
        Me.GroupBoxParseAllFilesInDirectory.Text = "Parse All Files in Directory"
        '
        'GroupBoxPostParseOptions
        '
        Me.GroupBoxPostParseOptions.Controls.Add(Me.CheckBoxPostParseOverWrite)
        Me.GroupBoxPostParseOptions.Controls.Add(Me.ListBoxPostParseOptions)
        Me.GroupBoxPostParseOptions.Location = New System.Drawing.Point(403, 126)
        Me.GroupBoxPostParseOptions.Name = "GroupBoxPostParseOptions"
        Me.GroupBoxPostParseOptions.Size = New System.Drawing.Size(205, 43)
        Me.GroupBoxPostParseOptions.TabIndex = 59
        Me.GroupBoxPostParseOptions.TabStop = False
        Me.GroupBoxPostParseOptions.Text = "Post Parse Options"
        '
        'CheckBoxPostParseOverWrite
        '
        Me.CheckBoxPostParseOverWrite.AutoSize = True
        Me.CheckBoxPostParseOverWrite.Location = New System.Drawing.Point(125, 22)
        Me.CheckBoxPostParseOverWrite.Name = "CheckBoxPostParseOverWrite"
        Me.CheckBoxPostParseOverWrite.Size = New System.Drawing.Size(74, 17)
        Me.CheckBoxPostParseOverWrite.TabIndex = 59
        Me.CheckBoxPostParseOverWrite.Text = "OverWrite"
        Me.CheckBoxPostParseOverWrite.UseVisualStyleBackColor = True
        '
        'ListBoxPostParseOptions
        '
        Me.ListBoxPostParseOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxPostParseOptions.FormattingEnabled = True
        Me.ListBoxPostParseOptions.Items.AddRange(New Object() {"DoNothing", "Move", "Copy", "Delete"})
        Me.ListBoxPostParseOptions.Location = New System.Drawing.Point(6, 19)
        Me.ListBoxPostParseOptions.Name = "ListBoxPostParseOptions"
        Me.ListBoxPostParseOptions.Size = New System.Drawing.Size(102, 17)
        Me.ListBoxPostParseOptions.TabIndex = 58
        '
        'ButtonParseAllFilesInFolder
        '
        Me.ButtonParseAllFilesInFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonParseAllFilesInFolder.Location = New System.Drawing.Point(236, 139)
        Me.ButtonParseAllFilesInFolder.Name = "ButtonParseAllFilesInFolder"
        Me.ButtonParseAllFilesInFolder.Size = New System.Drawing.Size(126, 24)
        Me.ButtonParseAllFilesInFolder.TabIndex = 57
        Me.ButtonParseAllFilesInFolder.Text = "Parse All Files in Folder"
        Me.ButtonParseAllFilesInFolder.UseVisualStyleBackColor = True
        '
        'CheckBoxParseAllFiles
        '
        Me.CheckBoxParseAllFiles.AutoSize = True
        Me.CheckBoxParseAllFiles.Location = New System.Drawing.Point(381, 22)
        Me.CheckBoxParseAllFiles.Name = "CheckBoxParseAllFiles"
        Me.CheckBoxParseAllFiles.Size = New System.Drawing.Size(91, 17)
        Me.CheckBoxParseAllFiles.TabIndex = 50
        Me.CheckBoxParseAllFiles.Text = "Parse All Files"
        Me.CheckBoxParseAllFiles.UseVisualStyleBackColor = True
        '
        'LabelParseFileFilter
        '
        Me.LabelParseFileFilter.AutoSize = True
        Me.LabelParseFileFilter.Location = New System.Drawing.Point(9, 126)
        Me.LabelParseFileFilter.Name = "LabelParseFileFilter"
        Me.LabelParseFileFilter.Size = New System.Drawing.Size(48, 13)
        Me.LabelParseFileFilter.TabIndex = 45
        Me.LabelParseFileFilter.Text = "File Filter"
        '
        'TextBoxParseAllFilesFilter
        '
        Me.TextBoxParseAllFilesFilter.Location = New System.Drawing.Point(10, 142)
        Me.TextBoxParseAllFilesFilter.Name = "TextBoxParseAllFilesFilter"
        Me.TextBoxParseAllFilesFilter.Size = New System.Drawing.Size(185, 20)
        Me.TextBoxParseAllFilesFilter.TabIndex = 44
        '
        'ButtonParseAllFilesClearRedirFolder
        '
        Me.ButtonParseAllFilesClearRedirFolder.Location = New System.Drawing.Point(561, 70)
        Me.ButtonParseAllFilesClearRedirFolder.Name = "ButtonParseAllFilesClearRedirFolder"
        Me.ButtonParseAllFilesClearRedirFolder.Size = New System.Drawing.Size(47, 21)
        Me.ButtonParseAllFilesClearRedirFolder.TabIndex = 43
        Me.ButtonParseAllFilesClearRedirFolder.Text = "Clear"
        Me.ButtonParseAllFilesClearRedirFolder.UseVisualStyleBackColor = True
        '
        'ButtonParseAllFilesClearFolder
        '
        Me.ButtonParseAllFilesClearFolder.Location = New System.Drawing.Point(561, 18)
        Me.ButtonParseAllFilesClearFolder.Name = "ButtonParseAllFilesClearFolder"
        Me.ButtonParseAllFilesClearFolder.Size = New System.Drawing.Size(47, 21)
        Me.ButtonParseAllFilesClearFolder.TabIndex = 43
        Me.ButtonParseAllFilesClearFolder.Text = "Clear"
        Me.ButtonParseAllFilesClearFolder.UseVisualStyleBackColor = True
        '
        'LabelParseAllFilesRedirFolder
        '
        Me.LabelParseAllFilesRedirFolder.AutoSize = True
        Me.LabelParseAllFilesRedirFolder.Location = New System.Drawing.Point(8, 74)
        Me.LabelParseAllFilesRedirFolder.Name = "LabelParseAllFilesRedirFolder"
        Me.LabelParseAllFilesRedirFolder.Size = New System.Drawing.Size(187, 13)
        Me.LabelParseAllFilesRedirFolder.TabIndex = 23
        Me.LabelParseAllFilesRedirFolder.Text = "Directory for Move or Copy Operations"
        '
        'TextBoxParseAllFilesRedirFolderName
        '
        Me.TextBoxParseAllFilesRedirFolderName.Location = New System.Drawing.Point(9, 94)
        Me.TextBoxParseAllFilesRedirFolderName.Name = "TextBoxParseAllFilesRedirFolderName"
        Me.TextBoxParseAllFilesRedirFolderName.Size = New System.Drawing.Size(602, 20)
        Me.TextBoxParseAllFilesRedirFolderName.TabIndex = 16
        '
        'LabelParseAllFilesFolder
        '
        Me.LabelParseAllFilesFolder.AutoSize = True
        Me.LabelParseAllFilesFolder.Location = New System.Drawing.Point(9, 22)
        Me.LabelParseAllFilesFolder.Name = "LabelParseAllFilesFolder"
        Me.LabelParseAllFilesFolder.Size = New System.Drawing.Size(49, 13)
        Me.LabelParseAllFilesFolder.TabIndex = 23
        Me.LabelParseAllFilesFolder.Text = "Directory"
        '
        'ButtonParseAllFilesSelectRedirFolder
        '
        Me.ButtonParseAllFilesSelectRedirFolder.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonParseAllFilesSelectRedirFolder.Location = New System.Drawing.Point(519, 70)
        Me.ButtonParseAllFilesSelectRedirFolder.Name = "ButtonParseAllFilesSelectRedirFolder"
        Me.ButtonParseAllFilesSelectRedirFolder.Size = New System.Drawing.Size(35, 21)
        Me.ButtonParseAllFilesSelectRedirFolder.TabIndex = 42
        Me.ButtonParseAllFilesSelectRedirFolder.Text = "...."
        Me.ButtonParseAllFilesSelectRedirFolder.UseVisualStyleBackColor = True
        '
        'TextBoxParseAllFilesFolderName
        '
        Me.TextBoxParseAllFilesFolderName.Location = New System.Drawing.Point(10, 42)
        Me.TextBoxParseAllFilesFolderName.Name = "TextBoxParseAllFilesFolderName"
        Me.TextBoxParseAllFilesFolderName.Size = New System.Drawing.Size(601, 20)
        Me.TextBoxParseAllFilesFolderName.TabIndex = 16
        '
        'ButtonParseAllFilesSelectFolder
        '
        Me.ButtonParseAllFilesSelectFolder.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonParseAllFilesSelectFolder.Location = New System.Drawing.Point(519, 18)
        Me.ButtonParseAllFilesSelectFolder.Name = "ButtonParseAllFilesSelectFolder"
        Me.ButtonParseAllFilesSelectFolder.Size = New System.Drawing.Size(35, 21)
        Me.ButtonParseAllFilesSelectFolder.TabIndex = 42
        Me.ButtonParseAllFilesSelectFolder.Text = "...."
        Me.ButtonParseAllFilesSelectFolder.UseVisualStyleBackColor = True
        '
        'TabPageOutput
        '
        Me.TabPageOutput.BackColor = System.Drawing.Color.Transparent
        Me.TabPageOutput.Controls.Add(Me.GroupBoxColumnLabels)
        Me.TabPageOutput.Controls.Add(Me.GroupBoxRowLabels)
        Me.TabPageOutput.Controls.Add(Me.GroupBoxOutputToTextFileName)
        Me.TabPageOutput.Controls.Add(Me.GroupBoxDatabase)
        Me.TabPageOutput.Controls.Add(Me.GroupBoxExcel)
        Me.TabPageOutput.Controls.Add(Me.GroupBoxSaveTables)
        Me.TabPageOutput.Controls.Add(Me.GroupBoxOutputFiles)
        Me.TabPageOutput.Location = New System.Drawing.Point(4, 22)
        Me.TabPageOutput.Name = "TabPageOutput"
        Me.TabPageOutput.Size = New System.Drawing.Size(880, 577)
        Me.TabPageOutput.TabIndex = 7
        Me.TabPageOutput.Text = "Output Control"
        Me.TabPageOutput.UseVisualStyleBackColor = True
        '
        'GroupBoxColumnLabels
        '
        Me.GroupBoxColumnLabels.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(203, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.GroupBoxColumnLabels.Controls.Add(Me.CheckBoxColumnLabelsON)
        Me.GroupBoxColumnLabels.Controls.Add(Me.CheckBoxColumnLabelRepeat)
        Me.GroupBoxColumnLabels.Controls.Add(Me.LabelColumnLabelsResetValue)
        Me.GroupBoxColumnLabels.Controls.Add(Me.TextBoxColumnLabelsResetValue)
        Me.GroupBoxColumnLabels.Controls.Add(Me.LabelColumnLabelsInitialValue)
        Me.GroupBoxColumnLabels.Controls.Add(Me.TextBoxColumnLabelsInitialValue)
        Me.GroupBoxColumnLabels.Controls.Add(Me.CheckBoxColumnLabelsReset)
        Me.GroupBoxColumnLabels.Controls.Add(Me.CheckBoxColumnLabelUseVariable)
        Me.GroupBoxColumnLabels.Controls.Add(Me.TextBoxColumnLabels)
        Me.GroupBoxColumnLabels.Location = New System.Drawing.Point(218, 426)
        Me.GroupBoxColumnLabels.Name = "GroupBoxColumnLabels"
        Me.GroupBoxColumnLabels.Size = New System.Drawing.Size(199, 145)
        Me.GroupBoxColumnLabels.TabIndex = 23
        Me.GroupBoxColumnLabels.TabStop = False
        Me.GroupBoxColumnLabels.Text = "Column Labels"
        '
        'CheckBoxColumnLabelsON
        '
        Me.CheckBoxColumnLabelsON.AutoSize = True
        Me.CheckBoxColumnLabelsON.Location = New System.Drawing.Point(6, 55)
        Me.CheckBoxColumnLabelsON.Name = "CheckBoxColumnLabelsON"
        Me.CheckBoxColumnLabelsON.Size = New System.Drawing.Size(74, 17)
        Me.CheckBoxColumnLabelsON.TabIndex = 69
        Me.CheckBoxColumnLabelsON.Text = "Use Label"
        Me.CheckBoxColumnLabelsON.UseVisualStyleBackColor = True
        '
        'CheckBoxColumnLabelRepeat
        '
        Me.CheckBoxColumnLabelRepeat.AutoSize = True
        Me.CheckBoxColumnLabelRepeat.Location = New System.Drawing.Point(118, 55)
        Me.CheckBoxColumnLabelRepeat.Name = "CheckBoxColumnLabelRepeat"
        Me.CheckBoxColumnLabelRepeat.Size = New System.Drawing.Size(61, 17)
        Me.CheckBoxColumnLabelRepeat.TabIndex = 68
        Me.CheckBoxColumnLabelRepeat.Text = "Repeat"
        Me.CheckBoxColumnLabelRepeat.UseVisualStyleBackColor = True
        '
        'LabelColumnLabelsResetValue
        '
        Me.LabelColumnLabelsResetValue.AutoSize = True
        Me.LabelColumnLabelsResetValue.Location = New System.Drawing.Point(118, 127)
        Me.LabelColumnLabelsResetValue.Name = "LabelColumnLabelsResetValue"
        Me.LabelColumnLabelsResetValue.Size = New System.Drawing.Size(65, 13)
        Me.LabelColumnLabelsResetValue.TabIndex = 63
        Me.LabelColumnLabelsResetValue.Text = "Reset Value"
        '
        'TextBoxColumnLabelsResetValue
        '
        Me.TextBoxColumnLabelsResetValue.Location = New System.Drawing.Point(118, 104)
        Me.TextBoxColumnLabelsResetValue.Name = "TextBoxColumnLabelsResetValue"
        Me.TextBoxColumnLabelsResetValue.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxColumnLabelsResetValue.TabIndex = 62
        '
        'LabelColumnLabelsInitialValue
        '
        Me.LabelColumnLabelsInitialValue.AutoSize = True
        Me.LabelColumnLabelsInitialValue.Location = New System.Drawing.Point(6, 127)
        Me.LabelColumnLabelsInitialValue.Name = "LabelColumnLabelsInitialValue"
        Me.LabelColumnLabelsInitialValue.Size = New System.Drawing.Size(61, 13)
        Me.LabelColumnLabelsInitialValue.TabIndex = 61
        Me.LabelColumnLabelsInitialValue.Text = "Initial Value"
        '
        'TextBoxColumnLabelsInitialValue
        '
        Me.TextBoxColumnLabelsInitialValue.Location = New System.Drawing.Point(6, 104)
        Me.TextBoxColumnLabelsInitialValue.Name = "TextBoxColumnLabelsInitialValue"
        Me.TextBoxColumnLabelsInitialValue.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxColumnLabelsInitialValue.TabIndex = 60
        '
        'CheckBoxColumnLabelsReset
        '
        Me.CheckBoxColumnLabelsReset.AutoSize = True
        Me.CheckBoxColumnLabelsReset.Location = New System.Drawing.Point(118, 80)
        Me.CheckBoxColumnLabelsReset.Name = "CheckBoxColumnLabelsReset"
        Me.CheckBoxColumnLabelsReset.Size = New System.Drawing.Size(54, 17)
        Me.CheckBoxColumnLabelsReset.TabIndex = 59
        Me.CheckBoxColumnLabelsReset.Text = "Reset"
        Me.CheckBoxColumnLabelsReset.UseVisualStyleBackColor = True
        '
        'CheckBoxColumnLabelUseVariable
        '
        Me.CheckBoxColumnLabelUseVariable.AutoSize = True
        Me.CheckBoxColumnLabelUseVariable.Location = New System.Drawing.Point(6, 80)
        Me.CheckBoxColumnLabelUseVariable.Name = "CheckBoxColumnLabelUseVariable"
        Me.CheckBoxColumnLabelUseVariable.Size = New System.Drawing.Size(86, 17)
        Me.CheckBoxColumnLabelUseVariable.TabIndex = 58
        Me.CheckBoxColumnLabelUseVariable.Text = "Use Variable"
        Me.CheckBoxColumnLabelUseVariable.UseVisualStyleBackColor = True
        '
        'TextBoxColumnLabels
        '
        Me.TextBoxColumnLabels.Location = New System.Drawing.Point(6, 20)
        Me.TextBoxColumnLabels.Multiline = True
        Me.TextBoxColumnLabels.Name = "TextBoxColumnLabels"
        Me.TextBoxColumnLabels.Size = New System.Drawing.Size(178, 30)
        Me.TextBoxColumnLabels.TabIndex = 57
        '
        'GroupBoxRowLabels
        '
        Me.GroupBoxRowLabels.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(203, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.GroupBoxRowLabels.Controls.Add(Me.CheckBoxRowLabelsON)
        Me.GroupBoxRowLabels.Controls.Add(Me.CheckBoxRowLabelRepeat)
        Me.GroupBoxRowLabels.Controls.Add(Me.LabelRowLabelsResetValue)
        Me.GroupBoxRowLabels.Controls.Add(Me.TextBoxRowLabelsResetValue)
        Me.GroupBoxRowLabels.Controls.Add(Me.LabelRowLabelsInitialValue)
        Me.GroupBoxRowLabels.Controls.Add(Me.TextBoxRowLabelsInitialValue)
        Me.GroupBoxRowLabels.Controls.Add(Me.CheckBoxRowLabelsReset)
        Me.GroupBoxRowLabels.Controls.Add(Me.CheckBoxRowLabelUseVariable)
        Me.GroupBoxRowLabels.Controls.Add(Me.TextBoxRowLabels)
        Me.GroupBoxRowLabels.Location = New System.Drawing.Point(5, 426)
        Me.GroupBoxRowLabels.Name = "GroupBoxRowLabels"
        Me.GroupBoxRowLabels.Size = New System.Drawing.Size(203, 145)
        Me.GroupBoxRowLabels.TabIndex = 22
        Me.GroupBoxRowLabels.TabStop = False
        Me.GroupBoxRowLabels.Text = "Row Labels"
        '
        'CheckBoxRowLabelsON
        '
        Me.CheckBoxRowLabelsON.AutoSize = True
        Me.CheckBoxRowLabelsON.Location = New System.Drawing.Point(6, 55)
        Me.CheckBoxRowLabelsON.Name = "CheckBoxRowLabelsON"
        Me.CheckBoxRowLabelsON.Size = New System.Drawing.Size(74, 17)
        Me.CheckBoxRowLabelsON.TabIndex = 67
        Me.CheckBoxRowLabelsON.Text = "Use Label"
        Me.CheckBoxRowLabelsON.UseVisualStyleBackColor = True
        '
        'CheckBoxRowLabelRepeat
        '
        Me.CheckBoxRowLabelRepeat.AutoSize = True
        Me.CheckBoxRowLabelRepeat.Location = New System.Drawing.Point(116, 55)
        Me.CheckBoxRowLabelRepeat.Name = "CheckBoxRowLabelRepeat"
        Me.CheckBoxRowLabelRepeat.Size = New System.Drawing.Size(61, 17)
        Me.CheckBoxRowLabelRepeat.TabIndex = 66
        Me.CheckBoxRowLabelRepeat.Text = "Repeat"
        Me.CheckBoxRowLabelRepeat.UseVisualStyleBackColor = True
        '
        'LabelRowLabelsResetValue
        '
        Me.LabelRowLabelsResetValue.AutoSize = True
        Me.LabelRowLabelsResetValue.Location = New System.Drawing.Point(116, 127)
        Me.LabelRowLabelsResetValue.Name = "LabelRowLabelsResetValue"
        Me.LabelRowLabelsResetValue.Size = New System.Drawing.Size(65, 13)
        Me.LabelRowLabelsResetValue.TabIndex = 63
        Me.LabelRowLabelsResetValue.Text = "Reset Value"
        '
        'TextBoxRowLabelsResetValue
        '
        Me.TextBoxRowLabelsResetValue.Location = New System.Drawing.Point(116, 104)
        Me.TextBoxRowLabelsResetValue.Name = "TextBoxRowLabelsResetValue"
        Me.TextBoxRowLabelsResetValue.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxRowLabelsResetValue.TabIndex = 62
        '
        'LabelRowLabelsInitialValue
        '
        Me.LabelRowLabelsInitialValue.AutoSize = True
        Me.LabelRowLabelsInitialValue.Location = New System.Drawing.Point(6, 127)
        Me.LabelRowLabelsInitialValue.Name = "LabelRowLabelsInitialValue"
        Me.LabelRowLabelsInitialValue.Size = New System.Drawing.Size(61, 13)
        Me.LabelRowLabelsInitialValue.TabIndex = 61
        Me.LabelRowLabelsInitialValue.Text = "Initial Value"
        '
        'TextBoxRowLabelsInitialValue
        '
        Me.TextBoxRowLabelsInitialValue.Location = New System.Drawing.Point(6, 104)
        Me.TextBoxRowLabelsInitialValue.Name = "TextBoxRowLabelsInitialValue"
        Me.TextBoxRowLabelsInitialValue.Size = New System.Drawing.Size(59, 20)
        Me.TextBoxRowLabelsInitialValue.TabIndex = 60
        '
        'CheckBoxRowLabelsReset
        '
        Me.CheckBoxRowLabelsReset.AutoSize = True
        Me.CheckBoxRowLabelsReset.Location = New System.Drawing.Point(116, 80)
        Me.CheckBoxRowLabelsReset.Name = "CheckBoxRowLabelsReset"
        Me.CheckBoxRowLabelsReset.Size = New System.Drawing.Size(54, 17)
        Me.CheckBoxRowLabelsReset.TabIndex = 59
        Me.CheckBoxRowLabelsReset.Text = "Reset"
        Me.CheckBoxRowLabelsReset.UseVisualStyleBackColor = True
        '
        'CheckBoxRowLabelUseVariable
        '
        Me.CheckBoxRowLabelUseVariable.AutoSize = True
        Me.CheckBoxRowLabelUseVariable.Location = New System.Drawing.Point(6, 80)
        Me.CheckBoxRowLabelUseVariable.Name = "CheckBoxRowLabelUseVariable"
        Me.CheckBoxRowLabelUseVariable.Size = New System.Drawing.Size(86, 17)
        Me.CheckBoxRowLabelUseVariable.TabIndex = 58
        Me.CheckBoxRowLabelUseVariable.Text = "Use Variable"
        Me.CheckBoxRowLabelUseVariable.UseVisualStyleBackColor = True
        '
        'TextBoxRowLabels
        '
        Me.TextBoxRowLabels.Location = New System.Drawing.Point(6, 18)
        Me.TextBoxRowLabels.Multiline = True
        Me.TextBoxRowLabels.Name = "TextBoxRowLabels"
        Me.TextBoxRowLabels.Size = New System.Drawing.Size(178, 30)
        Me.TextBoxRowLabels.TabIndex = 57
        '
        'GroupBoxOutputToTextFileName
        '
        Me.GroupBoxOutputToTextFileName.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(203, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.GroupBoxOutputToTextFileName.Controls.Add(Me.CheckBoxParseToFile)
        Me.GroupBoxOutputToTextFileName.Controls.Add(Me.LabelParseToFileDelimiterText)
        Me.GroupBoxOutputToTextFileName.Controls.Add(Me.TextBoxParseToFileTableDelimiterText)
        Me.GroupBoxOutputToTextFileName.Controls.Add(Me.CheckBoxParseToFileTableDelimiter)
        Me.GroupBoxOutputToTextFileName.Controls.Add(Me.GroupBoxParseToFileName)
        Me.GroupBoxOutputToTextFileName.Controls.Add(Me.ButtonClearParseToFileName)
        Me.GroupBoxOutputToTextFileName.Controls.Add(Me.ButtonSelectParseToFileName)
        Me.GroupBoxOutputToTextFileName.Controls.Add(Me.LabelParseToFileName)
        Me.GroupBoxOutputToTextFileName.Controls.Add(Me.TextBoxParseToFileName)
        Me.GroupBoxOutputToTextFileName.Location = New System.Drawing.Point(5, 270)
        Me.GroupBoxOutputToTextFileName.Name = "GroupBoxOutputToTextFileName"
        Me.GroupBoxOutputToTextFileName.Size = New System.Drawing.Size(412, 151)
        Me.GroupBoxOutputToTextFileName.TabIndex = 19
        Me.GroupBoxOutputToTextFileName.TabStop = False
        Me.GroupBoxOutputToTextFileName.Text = "Output To Text File Only"
        '
        'CheckBoxParseToFile
        '
        Me.CheckBoxParseToFile.AutoSize = True
        Me.CheckBoxParseToFile.Location = New System.Drawing.Point(164, 17)
        Me.CheckBoxParseToFile.Name = "CheckBoxParseToFile"
        Me.CheckBoxParseToFile.Size = New System.Drawing.Size(88, 17)
        Me.CheckBoxParseToFile.TabIndex = 56
        Me.CheckBoxParseToFile.Text = "Parse To File"
        Me.CheckBoxParseToFile.UseVisualStyleBackColor = True
        '
        'LabelParseToFileDelimiterText
        '
        Me.LabelParseToFileDelimiterText.AutoSize = True
        Me.LabelParseToFileDelimiterText.Location = New System.Drawing.Point(123, 130)
        Me.LabelParseToFileDelimiterText.Name = "LabelParseToFileDelimiterText"
        Me.LabelParseToFileDelimiterText.Size = New System.Drawing.Size(71, 13)
    End Sub

End Class
