Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        '
        'LabelParseToFileDelimiterText
        '
        Me.LabelParseToFileDelimiterText.TabIndex = 55
        Me.LabelParseToFileDelimiterText.Text = "Delimiter Text"
        '
        'TextBoxParseToFileTableDelimiterText
        '
        Me.TextBoxParseToFileTableDelimiterText.Location = New System.Drawing.Point(200, 126)
        Me.TextBoxParseToFileTableDelimiterText.Name = "TextBoxParseToFileTableDelimiterText"
        Me.TextBoxParseToFileTableDelimiterText.Size = New System.Drawing.Size(182, 20)
        Me.TextBoxParseToFileTableDelimiterText.TabIndex = 54
        '
        'CheckBoxParseToFileTableDelimiter
        '
        Me.CheckBoxParseToFileTableDelimiter.AutoSize = True
        Me.CheckBoxParseToFileTableDelimiter.Location = New System.Drawing.Point(18, 128)
        Me.CheckBoxParseToFileTableDelimiter.Name = "CheckBoxParseToFileTableDelimiter"
        Me.CheckBoxParseToFileTableDelimiter.Size = New System.Drawing.Size(96, 17)
        Me.CheckBoxParseToFileTableDelimiter.TabIndex = 50
        Me.CheckBoxParseToFileTableDelimiter.Text = "Table Delimiter"
        Me.CheckBoxParseToFileTableDelimiter.UseVisualStyleBackColor = True
        '
        'GroupBoxParseToFileName
        '
        Me.GroupBoxParseToFileName.Controls.Add(Me.LabelTextParseToFileDelimiterOther)
        Me.GroupBoxParseToFileName.Controls.Add(Me.TextBoxParseToFileDelimiterOther)
        Me.GroupBoxParseToFileName.Controls.Add(Me.RadioButtonParseToFileDelimiterComma)
        Me.GroupBoxParseToFileName.Controls.Add(Me.RadioButtonParseToFileDelimiterSemicolon)
        Me.GroupBoxParseToFileName.Controls.Add(Me.RadioButtonParseToFileDelimiterSpace)
        Me.GroupBoxParseToFileName.Controls.Add(Me.RadioButtonParseToFileDelimiterTab)
        Me.GroupBoxParseToFileName.Location = New System.Drawing.Point(8, 65)
        Me.GroupBoxParseToFileName.Name = "GroupBoxParseToFileName"
        Me.GroupBoxParseToFileName.Size = New System.Drawing.Size(374, 48)
        Me.GroupBoxParseToFileName.TabIndex = 35
        Me.GroupBoxParseToFileName.TabStop = False
        Me.GroupBoxParseToFileName.Text = "Delimiter"
        '
        'LabelTextParseToFileDelimiterOther
        '
        Me.LabelTextParseToFileDelimiterOther.AutoSize = True
        Me.LabelTextParseToFileDelimiterOther.Location = New System.Drawing.Point(266, 23)
        Me.LabelTextParseToFileDelimiterOther.Name = "LabelTextParseToFileDelimiterOther"
        Me.LabelTextParseToFileDelimiterOther.Size = New System.Drawing.Size(33, 13)
        Me.LabelTextParseToFileDelimiterOther.TabIndex = 53
        Me.LabelTextParseToFileDelimiterOther.Text = "Other"
        '
        'TextBoxParseToFileDelimiterOther
        '
        Me.TextBoxParseToFileDelimiterOther.Location = New System.Drawing.Point(301, 19)
        Me.TextBoxParseToFileDelimiterOther.Name = "TextBoxParseToFileDelimiterOther"
        Me.TextBoxParseToFileDelimiterOther.Size = New System.Drawing.Size(64, 20)
        Me.TextBoxParseToFileDelimiterOther.TabIndex = 52
        '
        'RadioButtonParseToFileDelimiterComma
        '
        Me.RadioButtonParseToFileDelimiterComma.AutoSize = True
        Me.RadioButtonParseToFileDelimiterComma.Location = New System.Drawing.Point(199, 21)
        Me.RadioButtonParseToFileDelimiterComma.Name = "RadioButtonParseToFileDelimiterComma"
        Me.RadioButtonParseToFileDelimiterComma.Size = New System.Drawing.Size(60, 17)
        Me.RadioButtonParseToFileDelimiterComma.TabIndex = 51
        Me.RadioButtonParseToFileDelimiterComma.TabStop = True
        Me.RadioButtonParseToFileDelimiterComma.Text = "Comma"
        Me.RadioButtonParseToFileDelimiterComma.UseVisualStyleBackColor = True
        '
        'RadioButtonParseToFileDelimiterSemicolon
        '
        Me.RadioButtonParseToFileDelimiterSemicolon.AutoSize = True
        Me.RadioButtonParseToFileDelimiterSemicolon.Location = New System.Drawing.Point(118, 21)
        Me.RadioButtonParseToFileDelimiterSemicolon.Name = "RadioButtonParseToFileDelimiterSemicolon"
        Me.RadioButtonParseToFileDelimiterSemicolon.Size = New System.Drawing.Size(74, 17)
        Me.RadioButtonParseToFileDelimiterSemicolon.TabIndex = 50
        Me.RadioButtonParseToFileDelimiterSemicolon.TabStop = True
        Me.RadioButtonParseToFileDelimiterSemicolon.Text = "Semicolon"
        Me.RadioButtonParseToFileDelimiterSemicolon.UseVisualStyleBackColor = True
        '
        'RadioButtonParseToFileDelimiterSpace
        '
        Me.RadioButtonParseToFileDelimiterSpace.AutoSize = True
        Me.RadioButtonParseToFileDelimiterSpace.Location = New System.Drawing.Point(61, 21)
        Me.RadioButtonParseToFileDelimiterSpace.Name = "RadioButtonParseToFileDelimiterSpace"
        Me.RadioButtonParseToFileDelimiterSpace.Size = New System.Drawing.Size(56, 17)
        Me.RadioButtonParseToFileDelimiterSpace.TabIndex = 49
        Me.RadioButtonParseToFileDelimiterSpace.TabStop = True
        Me.RadioButtonParseToFileDelimiterSpace.Text = "Space"
        Me.RadioButtonParseToFileDelimiterSpace.UseVisualStyleBackColor = True
        '
        'RadioButtonParseToFileDelimiterTab
        '
        Me.RadioButtonParseToFileDelimiterTab.AutoSize = True
        Me.RadioButtonParseToFileDelimiterTab.Location = New System.Drawing.Point(10, 21)
        Me.RadioButtonParseToFileDelimiterTab.Name = "RadioButtonParseToFileDelimiterTab"
        Me.RadioButtonParseToFileDelimiterTab.Size = New System.Drawing.Size(44, 17)
        Me.RadioButtonParseToFileDelimiterTab.TabIndex = 48
        Me.RadioButtonParseToFileDelimiterTab.TabStop = True
        Me.RadioButtonParseToFileDelimiterTab.Text = "Tab"
        Me.RadioButtonParseToFileDelimiterTab.UseVisualStyleBackColor = True
        '
        'ButtonClearParseToFileName
        '
        Me.ButtonClearParseToFileName.Location = New System.Drawing.Point(321, 15)
        Me.ButtonClearParseToFileName.Name = "ButtonClearParseToFileName"
        Me.ButtonClearParseToFileName.Size = New System.Drawing.Size(47, 21)
        Me.ButtonClearParseToFileName.TabIndex = 41
        Me.ButtonClearParseToFileName.Text = "Clear"
        Me.ButtonClearParseToFileName.UseVisualStyleBackColor = True
        '
        'ButtonSelectParseToFileName
        '
        Me.ButtonSelectParseToFileName.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSelectParseToFileName.Location = New System.Drawing.Point(280, 15)
        Me.ButtonSelectParseToFileName.Name = "ButtonSelectParseToFileName"
        Me.ButtonSelectParseToFileName.Size = New System.Drawing.Size(35, 21)
        Me.ButtonSelectParseToFileName.TabIndex = 39
        Me.ButtonSelectParseToFileName.Text = "...."
        Me.ButtonSelectParseToFileName.UseVisualStyleBackColor = True
        '
        'LabelParseToFileName
        '
        Me.LabelParseToFileName.AutoSize = True
        Me.LabelParseToFileName.Location = New System.Drawing.Point(12, 21)
        Me.LabelParseToFileName.Name = "LabelParseToFileName"
        Me.LabelParseToFileName.Size = New System.Drawing.Size(91, 13)
        Me.LabelParseToFileName.TabIndex = 22
        Me.LabelParseToFileName.Text = "ParseToFileName"
        '
        'TextBoxParseToFileName
        '
        Me.TextBoxParseToFileName.Location = New System.Drawing.Point(8, 40)
        Me.TextBoxParseToFileName.Name = "TextBoxParseToFileName"
        Me.TextBoxParseToFileName.Size = New System.Drawing.Size(360, 20)
        Me.TextBoxParseToFileName.TabIndex = 13
        '
        'GroupBoxDatabase
        '
        Me.GroupBoxDatabase.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(203, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.GroupBoxDatabase.Controls.Add(Me.ComboBoxDatabaseTypes)
        Me.GroupBoxDatabase.Controls.Add(Me.ComboBoxServerName)
        Me.GroupBoxDatabase.Controls.Add(Me.CheckBoxUseIntegratedAuthentication)
        Me.GroupBoxDatabase.Controls.Add(Me.CheckBoxCreateTable)
        Me.GroupBoxDatabase.Controls.Add(Me.LabelServerName)
        Me.GroupBoxDatabase.Controls.Add(Me.LabelPassword)
        Me.GroupBoxDatabase.Controls.Add(Me.TextBoxPassword)
        Me.GroupBoxDatabase.Controls.Add(Me.LabelUserName)
        Me.GroupBoxDatabase.Controls.Add(Me.TextBoxUserName)
        Me.GroupBoxDatabase.Controls.Add(Me.LabelSchema)
        Me.GroupBoxDatabase.Controls.Add(Me.TextBoxSchemaName)
        Me.GroupBoxDatabase.Controls.Add(Me.CheckBoxAlterTable)
        Me.GroupBoxDatabase.Controls.Add(Me.CheckBoxDatabaseAppend)
        Me.GroupBoxDatabase.Controls.Add(Me.CheckBoxOutputToDatabase)
        Me.GroupBoxDatabase.Controls.Add(Me.LabelDatabaseType)
        Me.GroupBoxDatabase.Controls.Add(Me.LabelTableName)
        Me.GroupBoxDatabase.Controls.Add(Me.TextBoxTableName)
        Me.GroupBoxDatabase.Controls.Add(Me.ButtonClearDatabaseName)
        Me.GroupBoxDatabase.Controls.Add(Me.LabelDatabaseName)
        Me.GroupBoxDatabase.Controls.Add(Me.TextBoxDatabaseName)
        Me.GroupBoxDatabase.Controls.Add(Me.ButtonBrowseDatabaseName)
        Me.GroupBoxDatabase.Location = New System.Drawing.Point(423, 197)
        Me.GroupBoxDatabase.Name = "GroupBoxDatabase"
        Me.GroupBoxDatabase.Size = New System.Drawing.Size(449, 374)
        Me.GroupBoxDatabase.TabIndex = 18
        Me.GroupBoxDatabase.TabStop = False
        Me.GroupBoxDatabase.Text = "Output to Database"
        '
        'ComboBoxDatabaseTypes
        '
        Me.ComboBoxDatabaseTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDatabaseTypes.FormattingEnabled = True
        Me.ComboBoxDatabaseTypes.Items.AddRange(New Object() {"MS Access 2007", "MS Access (older)", "SQL"})
        Me.ComboBoxDatabaseTypes.Location = New System.Drawing.Point(13, 35)
        Me.ComboBoxDatabaseTypes.Name = "ComboBoxDatabaseTypes"
        Me.ComboBoxDatabaseTypes.Size = New System.Drawing.Size(112, 21)
        Me.ComboBoxDatabaseTypes.TabIndex = 72
        '
        'ComboBoxServerName
        '
        Me.ComboBoxServerName.FormattingEnabled = True
        Me.ComboBoxServerName.Location = New System.Drawing.Point(9, 242)
        Me.ComboBoxServerName.Name = "ComboBoxServerName"
        Me.ComboBoxServerName.Size = New System.Drawing.Size(231, 21)
        Me.ComboBoxServerName.TabIndex = 71
        '
        'CheckBoxUseIntegratedAuthentication
        '
        Me.CheckBoxUseIntegratedAuthentication.AutoSize = True
        Me.CheckBoxUseIntegratedAuthentication.Location = New System.Drawing.Point(191, 340)
        Me.CheckBoxUseIntegratedAuthentication.Name = "CheckBoxUseIntegratedAuthentication"
        Me.CheckBoxUseIntegratedAuthentication.Size = New System.Drawing.Size(161, 17)
        Me.CheckBoxUseIntegratedAuthentication.TabIndex = 70
        Me.CheckBoxUseIntegratedAuthentication.Text = "UseIntegratedAuthentication"
        Me.CheckBoxUseIntegratedAuthentication.UseVisualStyleBackColor = True
        '
        'CheckBoxCreateTable
        '
        Me.CheckBoxCreateTable.AutoSize = True
        Me.CheckBoxCreateTable.Location = New System.Drawing.Point(361, 156)
        Me.CheckBoxCreateTable.Name = "CheckBoxCreateTable"
        Me.CheckBoxCreateTable.Size = New System.Drawing.Size(84, 17)
        Me.CheckBoxCreateTable.TabIndex = 69
        Me.CheckBoxCreateTable.Text = "CreateTable"
        Me.CheckBoxCreateTable.UseVisualStyleBackColor = True
        '
        'LabelServerName
        '
        Me.LabelServerName.AutoSize = True
        Me.LabelServerName.Location = New System.Drawing.Point(9, 226)
        Me.LabelServerName.Name = "LabelServerName"
        Me.LabelServerName.Size = New System.Drawing.Size(66, 13)
        Me.LabelServerName.TabIndex = 68
        Me.LabelServerName.Text = "ServerName"
        '
        'LabelPassword
        '
        Me.LabelPassword.AutoSize = True
        Me.LabelPassword.Location = New System.Drawing.Point(266, 280)
        Me.LabelPassword.Name = "LabelPassword"
        Me.LabelPassword.Size = New System.Drawing.Size(53, 13)
        Me.LabelPassword.TabIndex = 64
        Me.LabelPassword.Text = "Password"
        '
        'TextBoxPassword
        '
        Me.TextBoxPassword.Location = New System.Drawing.Point(266, 296)
        Me.TextBoxPassword.Name = "TextBoxPassword"
        Me.TextBoxPassword.Size = New System.Drawing.Size(167, 20)
        Me.TextBoxPassword.TabIndex = 63
        '
        'LabelUserName
        '
        Me.LabelUserName.AutoSize = True
        Me.LabelUserName.Location = New System.Drawing.Point(266, 227)
        Me.LabelUserName.Name = "LabelUserName"
        Me.LabelUserName.Size = New System.Drawing.Size(57, 13)
        Me.LabelUserName.TabIndex = 62
        Me.LabelUserName.Text = "UserName"
        '
        'TextBoxUserName
        '
        Me.TextBoxUserName.Location = New System.Drawing.Point(266, 243)
        Me.TextBoxUserName.Name = "TextBoxUserName"
        Me.TextBoxUserName.Size = New System.Drawing.Size(167, 20)
        Me.TextBoxUserName.TabIndex = 61
        '
        'LabelSchema
        '
        Me.LabelSchema.AutoSize = True
        Me.LabelSchema.Location = New System.Drawing.Point(9, 280)
        Me.LabelSchema.Name = "LabelSchema"
        Me.LabelSchema.Size = New System.Drawing.Size(74, 13)
        Me.LabelSchema.TabIndex = 60
        Me.LabelSchema.Text = "SchemaName"
        '
        'TextBoxSchemaName
        '
        Me.TextBoxSchemaName.Location = New System.Drawing.Point(9, 296)
        Me.TextBoxSchemaName.Name = "TextBoxSchemaName"
        Me.TextBoxSchemaName.Size = New System.Drawing.Size(231, 20)
        Me.TextBoxSchemaName.TabIndex = 59
        '
        'CheckBoxAlterTable
        '
        Me.CheckBoxAlterTable.AutoSize = True
        Me.CheckBoxAlterTable.Location = New System.Drawing.Point(191, 156)
        Me.CheckBoxAlterTable.Name = "CheckBoxAlterTable"
        Me.CheckBoxAlterTable.Size = New System.Drawing.Size(77, 17)
        Me.CheckBoxAlterTable.TabIndex = 58
        Me.CheckBoxAlterTable.Text = "Alter Table"
        Me.CheckBoxAlterTable.UseVisualStyleBackColor = True
        '
        'CheckBoxDatabaseAppend
        '
        Me.CheckBoxDatabaseAppend.AutoSize = True
        Me.CheckBoxDatabaseAppend.Location = New System.Drawing.Point(283, 156)
        Me.CheckBoxDatabaseAppend.Name = "CheckBoxDatabaseAppend"
        Me.CheckBoxDatabaseAppend.Size = New System.Drawing.Size(63, 17)
        Me.CheckBoxDatabaseAppend.TabIndex = 53
        Me.CheckBoxDatabaseAppend.Text = "Append"
        Me.CheckBoxDatabaseAppend.UseVisualStyleBackColor = True
        '
        'CheckBoxOutputToDatabase
        '
        Me.CheckBoxOutputToDatabase.AutoSize = True
        Me.CheckBoxOutputToDatabase.Location = New System.Drawing.Point(236, 37)
        Me.CheckBoxOutputToDatabase.Name = "CheckBoxOutputToDatabase"
        Me.CheckBoxOutputToDatabase.Size = New System.Drawing.Size(116, 17)
        Me.CheckBoxOutputToDatabase.TabIndex = 52
        Me.CheckBoxOutputToDatabase.Text = "Write To Database"
        Me.CheckBoxOutputToDatabase.UseVisualStyleBackColor = True
        '
        'LabelDatabaseType
        '
        Me.LabelDatabaseType.AutoSize = True
        Me.LabelDatabaseType.Location = New System.Drawing.Point(131, 41)
        Me.LabelDatabaseType.Name = "LabelDatabaseType"
        Me.LabelDatabaseType.Size = New System.Drawing.Size(80, 13)
        Me.LabelDatabaseType.TabIndex = 51
        Me.LabelDatabaseType.Text = "Database Type"
        '
        'LabelTableName
        '
        Me.LabelTableName.AutoSize = True
        Me.LabelTableName.Location = New System.Drawing.Point(9, 138)
        Me.LabelTableName.Name = "LabelTableName"
        Me.LabelTableName.Size = New System.Drawing.Size(62, 13)
        Me.LabelTableName.TabIndex = 45
        Me.LabelTableName.Text = "TableName"
        '
        'TextBoxTableName
        '
        Me.TextBoxTableName.Location = New System.Drawing.Point(10, 154)
        Me.TextBoxTableName.Name = "TextBoxTableName"
        Me.TextBoxTableName.Size = New System.Drawing.Size(166, 20)
        Me.TextBoxTableName.TabIndex = 44
        '
        'ButtonClearDatabaseName
        '
        Me.ButtonClearDatabaseName.Location = New System.Drawing.Point(392, 79)
        Me.ButtonClearDatabaseName.Name = "ButtonClearDatabaseName"
        Me.ButtonClearDatabaseName.Size = New System.Drawing.Size(47, 21)
        Me.ButtonClearDatabaseName.TabIndex = 43
        Me.ButtonClearDatabaseName.Text = "Clear"
        Me.ButtonClearDatabaseName.UseVisualStyleBackColor = True
        '
        'LabelDatabaseName
        '
        Me.LabelDatabaseName.AutoSize = True
        Me.LabelDatabaseName.Location = New System.Drawing.Point(9, 86)
        Me.LabelDatabaseName.Name = "LabelDatabaseName"
        Me.LabelDatabaseName.Size = New System.Drawing.Size(113, 13)
        Me.LabelDatabaseName.TabIndex = 23
        Me.LabelDatabaseName.Text = "OutputDatabaseName"
        '
        'TextBoxDatabaseName
        '
        Me.TextBoxDatabaseName.Location = New System.Drawing.Point(10, 103)
        Me.TextBoxDatabaseName.Name = "TextBoxDatabaseName"
        Me.TextBoxDatabaseName.Size = New System.Drawing.Size(432, 20)
        Me.TextBoxDatabaseName.TabIndex = 16
        '
        'ButtonBrowseDatabaseName
        '
        Me.ButtonBrowseDatabaseName.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonBrowseDatabaseName.Location = New System.Drawing.Point(350, 79)
        Me.ButtonBrowseDatabaseName.Name = "ButtonBrowseDatabaseName"
        Me.ButtonBrowseDatabaseName.Size = New System.Drawing.Size(35, 21)
        Me.ButtonBrowseDatabaseName.TabIndex = 42
        Me.ButtonBrowseDatabaseName.Text = "...."
        Me.ButtonBrowseDatabaseName.UseVisualStyleBackColor = True
        '
        'GroupBoxExcel
        '
        Me.GroupBoxExcel.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(203, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.GroupBoxExcel.Controls.Add(Me.CheckBoxOutputToExcel)
        Me.GroupBoxExcel.Controls.Add(Me.CheckBoxExcelAppend)
        Me.GroupBoxExcel.Controls.Add(Me.LabelStartPoint)
        Me.GroupBoxExcel.Controls.Add(Me.TextBoxArrayTopLeft)
        Me.GroupBoxExcel.Controls.Add(Me.LabelWorksheetName)
        Me.GroupBoxExcel.Controls.Add(Me.TextBoxWorksheetName)
        Me.GroupBoxExcel.Controls.Add(Me.ButtonClearExcelFileName)
        Me.GroupBoxExcel.Controls.Add(Me.LabelWorkbookName)
        Me.GroupBoxExcel.Controls.Add(Me.TextBoxWorkbookName)
        Me.GroupBoxExcel.Controls.Add(Me.ButtonBrowseExcelFileName)
        Me.GroupBoxExcel.Location = New System.Drawing.Point(423, 3)
        Me.GroupBoxExcel.Name = "GroupBoxExcel"
        Me.GroupBoxExcel.Size = New System.Drawing.Size(448, 188)
        Me.GroupBoxExcel.TabIndex = 17
        Me.GroupBoxExcel.TabStop = False
        Me.GroupBoxExcel.Text = "Output to Excel"
        '
        'CheckBoxOutputToExcel
        '
        Me.CheckBoxOutputToExcel.AutoSize = True
        Me.CheckBoxOutputToExcel.Location = New System.Drawing.Point(209, 23)
        Me.CheckBoxOutputToExcel.Name = "CheckBoxOutputToExcel"
        Me.CheckBoxOutputToExcel.Size = New System.Drawing.Size(96, 17)
        Me.CheckBoxOutputToExcel.TabIndex = 50
        Me.CheckBoxOutputToExcel.Text = "Write To Excel"
        Me.CheckBoxOutputToExcel.UseVisualStyleBackColor = True
        '
        'CheckBoxExcelAppend
        '
        Me.CheckBoxExcelAppend.AutoSize = True
        Me.CheckBoxExcelAppend.Location = New System.Drawing.Point(301, 97)
        Me.CheckBoxExcelAppend.Name = "CheckBoxExcelAppend"
        Me.CheckBoxExcelAppend.Size = New System.Drawing.Size(63, 17)
        Me.CheckBoxExcelAppend.TabIndex = 49
        Me.CheckBoxExcelAppend.Text = "Append"
        Me.CheckBoxExcelAppend.UseVisualStyleBackColor = True
        '
        'LabelStartPoint
        '
        Me.LabelStartPoint.AutoSize = True
        Me.LabelStartPoint.Location = New System.Drawing.Point(9, 134)
        Me.LabelStartPoint.Name = "LabelStartPoint"
        Me.LabelStartPoint.Size = New System.Drawing.Size(44, 13)
        Me.LabelStartPoint.TabIndex = 47
        Me.LabelStartPoint.Text = "TopLeft"
        '
        'TextBoxArrayTopLeft
        '
        Me.TextBoxArrayTopLeft.Location = New System.Drawing.Point(9, 152)
        Me.TextBoxArrayTopLeft.Name = "TextBoxArrayTopLeft"
        Me.TextBoxArrayTopLeft.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxArrayTopLeft.TabIndex = 46
        '
        'LabelWorksheetName
        '
        Me.LabelWorksheetName.AutoSize = True
        Me.LabelWorksheetName.Location = New System.Drawing.Point(9, 78)
        Me.LabelWorksheetName.Name = "LabelWorksheetName"
        Me.LabelWorksheetName.Size = New System.Drawing.Size(87, 13)
        Me.LabelWorksheetName.TabIndex = 45
        Me.LabelWorksheetName.Text = "WorksheetName"
        '
        'TextBoxWorksheetName
        '
        Me.TextBoxWorksheetName.Location = New System.Drawing.Point(10, 96)
        Me.TextBoxWorksheetName.Name = "TextBoxWorksheetName"
        Me.TextBoxWorksheetName.Size = New System.Drawing.Size(268, 20)
        Me.TextBoxWorksheetName.TabIndex = 44
        '
        'ButtonClearExcelFileName
        '
        Me.ButtonClearExcelFileName.Location = New System.Drawing.Point(392, 21)
        Me.ButtonClearExcelFileName.Name = "ButtonClearExcelFileName"
        Me.ButtonClearExcelFileName.Size = New System.Drawing.Size(47, 21)
        Me.ButtonClearExcelFileName.TabIndex = 43
        Me.ButtonClearExcelFileName.Text = "Clear"
        Me.ButtonClearExcelFileName.UseVisualStyleBackColor = True
        '
        'LabelWorkbookName
        '
        Me.LabelWorkbookName.AutoSize = True
        Me.LabelWorkbookName.Location = New System.Drawing.Point(9, 26)
        Me.LabelWorkbookName.Name = "LabelWorkbookName"
        Me.LabelWorkbookName.Size = New System.Drawing.Size(85, 13)
        Me.LabelWorkbookName.TabIndex = 23
        Me.LabelWorkbookName.Text = "WorkbookName"
        '
        'TextBoxWorkbookName
        '
        Me.TextBoxWorkbookName.Location = New System.Drawing.Point(10, 45)
        Me.TextBoxWorkbookName.Name = "TextBoxWorkbookName"
        Me.TextBoxWorkbookName.Size = New System.Drawing.Size(432, 20)
        Me.TextBoxWorkbookName.TabIndex = 16
        '
        'ButtonBrowseExcelFileName
        '
        Me.ButtonBrowseExcelFileName.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonBrowseExcelFileName.Location = New System.Drawing.Point(350, 21)
        Me.ButtonBrowseExcelFileName.Name = "ButtonBrowseExcelFileName"
        Me.ButtonBrowseExcelFileName.Size = New System.Drawing.Size(35, 21)
        Me.ButtonBrowseExcelFileName.TabIndex = 42
        Me.ButtonBrowseExcelFileName.Text = "...."
        Me.ButtonBrowseExcelFileName.UseVisualStyleBackColor = True
        '
        'GroupBoxSaveTables
        '
        Me.GroupBoxSaveTables.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(203, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.GroupBoxSaveTables.Controls.Add(Me.ButtonClearDataFileName)
        Me.GroupBoxSaveTables.Controls.Add(Me.LabelDataFileName)
        Me.GroupBoxSaveTables.Controls.Add(Me.TextBoxDataFileName)
        Me.GroupBoxSaveTables.Controls.Add(Me.ButtonBrowseDataFileName)
        Me.GroupBoxSaveTables.Location = New System.Drawing.Point(5, 197)
        Me.GroupBoxSaveTables.Name = "GroupBoxSaveTables"
        Me.GroupBoxSaveTables.Size = New System.Drawing.Size(412, 68)
        Me.GroupBoxSaveTables.TabIndex = 16
        Me.GroupBoxSaveTables.TabStop = False
        Me.GroupBoxSaveTables.Text = "Pre-Parsed Data File"
        '
        'ButtonClearDataFileName
        '
        Me.ButtonClearDataFileName.Location = New System.Drawing.Point(321, 16)
        Me.ButtonClearDataFileName.Name = "ButtonClearDataFileName"
        Me.ButtonClearDataFileName.Size = New System.Drawing.Size(47, 21)
        Me.ButtonClearDataFileName.TabIndex = 43
        Me.ButtonClearDataFileName.Text = "Clear"
        Me.ButtonClearDataFileName.UseVisualStyleBackColor = True
        '
        'LabelDataFileName
        '
        Me.LabelDataFileName.AutoSize = True
        Me.LabelDataFileName.Location = New System.Drawing.Point(9, 20)
        Me.LabelDataFileName.Name = "LabelDataFileName"
        Me.LabelDataFileName.Size = New System.Drawing.Size(74, 13)
        Me.LabelDataFileName.TabIndex = 23
        Me.LabelDataFileName.Text = "DataFileName"
        '
        'TextBoxDataFileName
        '
        Me.TextBoxDataFileName.Location = New System.Drawing.Point(11, 40)
        Me.TextBoxDataFileName.Name = "TextBoxDataFileName"
        Me.TextBoxDataFileName.Size = New System.Drawing.Size(360, 20)
        Me.TextBoxDataFileName.TabIndex = 16
        '
        'ButtonBrowseDataFileName
        '
        Me.ButtonBrowseDataFileName.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonBrowseDataFileName.Location = New System.Drawing.Point(280, 16)
        Me.ButtonBrowseDataFileName.Name = "ButtonBrowseDataFileName"
        Me.ButtonBrowseDataFileName.Size = New System.Drawing.Size(35, 21)
        Me.ButtonBrowseDataFileName.TabIndex = 42
        Me.ButtonBrowseDataFileName.Text = "...."
        Me.ButtonBrowseDataFileName.UseVisualStyleBackColor = True
        '
        'GroupBoxOutputFiles
        '
        Me.GroupBoxOutputFiles.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(203, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.GroupBoxOutputFiles.Controls.Add(Me.CheckBoxTextFileAppend)
        Me.GroupBoxOutputFiles.Controls.Add(Me.LabelSaveTablesIncrement)
        Me.GroupBoxOutputFiles.Controls.Add(Me.TextBoxTableFileIncrement)
        Me.GroupBoxOutputFiles.Controls.Add(Me.GroupBoxSaveDataDelimiter)
        Me.GroupBoxOutputFiles.Controls.Add(Me.LabelSaveTablesStartFrom)
        Me.GroupBoxOutputFiles.Controls.Add(Me.ButtonClearTextFile)
        Me.GroupBoxOutputFiles.Controls.Add(Me.TextBoxtableFileStartFrom)
        Me.GroupBoxOutputFiles.Controls.Add(Me.ButtonBrowseTextFileName)
        Me.GroupBoxOutputFiles.Controls.Add(Me.LabelTextFileName)
        Me.GroupBoxOutputFiles.Controls.Add(Me.TextBoxTextFileName)
        Me.GroupBoxOutputFiles.Location = New System.Drawing.Point(5, 3)
        Me.GroupBoxOutputFiles.Name = "GroupBoxOutputFiles"
        Me.GroupBoxOutputFiles.Size = New System.Drawing.Size(412, 188)
        Me.GroupBoxOutputFiles.TabIndex = 15
        Me.GroupBoxOutputFiles.TabStop = False
        Me.GroupBoxOutputFiles.Text = "Output Text Files"
        '
        'CheckBoxTextFileAppend
        '
        Me.CheckBoxTextFileAppend.AutoSize = True
        Me.CheckBoxTextFileAppend.Location = New System.Drawing.Point(312, 87)
        Me.CheckBoxTextFileAppend.Name = "CheckBoxTextFileAppend"
        Me.CheckBoxTextFileAppend.Size = New System.Drawing.Size(63, 17)
        Me.CheckBoxTextFileAppend.TabIndex = 50
        Me.CheckBoxTextFileAppend.Text = "Append"
        Me.CheckBoxTextFileAppend.UseVisualStyleBackColor = True
        '
        'LabelSaveTablesIncrement
        '
        Me.LabelSaveTablesIncrement.AutoSize = True
        Me.LabelSaveTablesIncrement.Location = New System.Drawing.Point(161, 69)
        Me.LabelSaveTablesIncrement.Name = "LabelSaveTablesIncrement"
        Me.LabelSaveTablesIncrement.Size = New System.Drawing.Size(54, 13)
        Me.LabelSaveTablesIncrement.TabIndex = 45
        Me.LabelSaveTablesIncrement.Text = "Increment"
        '
        'TextBoxTableFileIncrement
        '
        Me.TextBoxTableFileIncrement.Location = New System.Drawing.Point(157, 87)
        Me.TextBoxTableFileIncrement.Name = "TextBoxTableFileIncrement"
        Me.TextBoxTableFileIncrement.Size = New System.Drawing.Size(121, 20)
        Me.TextBoxTableFileIncrement.TabIndex = 44
        '
        'GroupBoxSaveDataDelimiter
        '
        Me.GroupBoxSaveDataDelimiter.Controls.Add(Me.LabelSaveDataDelimiterOther)
        Me.GroupBoxSaveDataDelimiter.Controls.Add(Me.TextBoxSaveDataDelimiterOther)
        Me.GroupBoxSaveDataDelimiter.Controls.Add(Me.RadioButtonSaveDataDelimiterComma)
        Me.GroupBoxSaveDataDelimiter.Controls.Add(Me.RadioButtonSaveDataDelimiterSemicolon)
        Me.GroupBoxSaveDataDelimiter.Controls.Add(Me.RadioButtonSaveDataDelimiterSpace)
        Me.GroupBoxSaveDataDelimiter.Controls.Add(Me.RadioButtonSaveDataDelimiterTab)
        Me.GroupBoxSaveDataDelimiter.Location = New System.Drawing.Point(8, 120)
        Me.GroupBoxSaveDataDelimiter.Name = "GroupBoxSaveDataDelimiter"
        Me.GroupBoxSaveDataDelimiter.Size = New System.Drawing.Size(374, 48)
        Me.GroupBoxSaveDataDelimiter.TabIndex = 35
        Me.GroupBoxSaveDataDelimiter.TabStop = False
        Me.GroupBoxSaveDataDelimiter.Text = "Delimiter"
        '
        'LabelSaveDataDelimiterOther
        '
        Me.LabelSaveDataDelimiterOther.AutoSize = True
        Me.LabelSaveDataDelimiterOther.Location = New System.Drawing.Point(266, 23)
        Me.LabelSaveDataDelimiterOther.Name = "LabelSaveDataDelimiterOther"
        Me.LabelSaveDataDelimiterOther.Size = New System.Drawing.Size(33, 13)
        Me.LabelSaveDataDelimiterOther.TabIndex = 53
        Me.LabelSaveDataDelimiterOther.Text = "Other"
        '
        'TextBoxSaveDataDelimiterOther
        '
        Me.TextBoxSaveDataDelimiterOther.Location = New System.Drawing.Point(301, 19)
        Me.TextBoxSaveDataDelimiterOther.Name = "TextBoxSaveDataDelimiterOther"
        Me.TextBoxSaveDataDelimiterOther.Size = New System.Drawing.Size(64, 20)
        Me.TextBoxSaveDataDelimiterOther.TabIndex = 52
        '
        'RadioButtonSaveDataDelimiterComma
        '
        Me.RadioButtonSaveDataDelimiterComma.AutoSize = True
        Me.RadioButtonSaveDataDelimiterComma.Location = New System.Drawing.Point(199, 21)
        Me.RadioButtonSaveDataDelimiterComma.Name = "RadioButtonSaveDataDelimiterComma"
        Me.RadioButtonSaveDataDelimiterComma.Size = New System.Drawing.Size(60, 17)
        Me.RadioButtonSaveDataDelimiterComma.TabIndex = 51
        Me.RadioButtonSaveDataDelimiterComma.TabStop = True
        Me.RadioButtonSaveDataDelimiterComma.Text = "Comma"
        Me.RadioButtonSaveDataDelimiterComma.UseVisualStyleBackColor = True
        '
        'RadioButtonSaveDataDelimiterSemicolon
        '
        Me.RadioButtonSaveDataDelimiterSemicolon.AutoSize = True
        Me.RadioButtonSaveDataDelimiterSemicolon.Location = New System.Drawing.Point(118, 21)
        Me.RadioButtonSaveDataDelimiterSemicolon.Name = "RadioButtonSaveDataDelimiterSemicolon"
        Me.RadioButtonSaveDataDelimiterSemicolon.Size = New System.Drawing.Size(74, 17)
        Me.RadioButtonSaveDataDelimiterSemicolon.TabIndex = 50
        Me.RadioButtonSaveDataDelimiterSemicolon.TabStop = True
        Me.RadioButtonSaveDataDelimiterSemicolon.Text = "Semicolon"
        Me.RadioButtonSaveDataDelimiterSemicolon.UseVisualStyleBackColor = True
        '
        'RadioButtonSaveDataDelimiterSpace
        '
        Me.RadioButtonSaveDataDelimiterSpace.AutoSize = True
        Me.RadioButtonSaveDataDelimiterSpace.Location = New System.Drawing.Point(61, 21)
        Me.RadioButtonSaveDataDelimiterSpace.Name = "RadioButtonSaveDataDelimiterSpace"
        Me.RadioButtonSaveDataDelimiterSpace.Size = New System.Drawing.Size(56, 17)
        Me.RadioButtonSaveDataDelimiterSpace.TabIndex = 49
        Me.RadioButtonSaveDataDelimiterSpace.TabStop = True
        Me.RadioButtonSaveDataDelimiterSpace.Text = "Space"
        Me.RadioButtonSaveDataDelimiterSpace.UseVisualStyleBackColor = True
        '
        'RadioButtonSaveDataDelimiterTab
        '
        Me.RadioButtonSaveDataDelimiterTab.AutoSize = True
        Me.RadioButtonSaveDataDelimiterTab.Location = New System.Drawing.Point(10, 21)
        Me.RadioButtonSaveDataDelimiterTab.Name = "RadioButtonSaveDataDelimiterTab"
        Me.RadioButtonSaveDataDelimiterTab.Size = New System.Drawing.Size(44, 17)
        Me.RadioButtonSaveDataDelimiterTab.TabIndex = 48
        Me.RadioButtonSaveDataDelimiterTab.TabStop = True
        Me.RadioButtonSaveDataDelimiterTab.Text = "Tab"
        Me.RadioButtonSaveDataDelimiterTab.UseVisualStyleBackColor = True
        '
        'LabelSaveTablesStartFrom
        '
        Me.LabelSaveTablesStartFrom.AutoSize = True
        Me.LabelSaveTablesStartFrom.Location = New System.Drawing.Point(6, 69)
        Me.LabelSaveTablesStartFrom.Name = "LabelSaveTablesStartFrom"
        Me.LabelSaveTablesStartFrom.Size = New System.Drawing.Size(52, 13)
        Me.LabelSaveTablesStartFrom.TabIndex = 43
        Me.LabelSaveTablesStartFrom.Text = "StartFrom"
        '
        'ButtonClearTextFile
        '
        Me.ButtonClearTextFile.Location = New System.Drawing.Point(321, 14)
        Me.ButtonClearTextFile.Name = "ButtonClearTextFile"
        Me.ButtonClearTextFile.Size = New System.Drawing.Size(47, 21)
        Me.ButtonClearTextFile.TabIndex = 41
        Me.ButtonClearTextFile.Text = "Clear"
        Me.ButtonClearTextFile.UseVisualStyleBackColor = True
        '
        'TextBoxtableFileStartFrom
        '
        Me.TextBoxtableFileStartFrom.Location = New System.Drawing.Point(8, 88)
        Me.TextBoxtableFileStartFrom.Name = "TextBoxtableFileStartFrom"
        Me.TextBoxtableFileStartFrom.Size = New System.Drawing.Size(124, 20)
        Me.TextBoxtableFileStartFrom.TabIndex = 42
        '
        'ButtonBrowseTextFileName
        '
        Me.ButtonBrowseTextFileName.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonBrowseTextFileName.Location = New System.Drawing.Point(280, 14)
        Me.ButtonBrowseTextFileName.Name = "ButtonBrowseTextFileName"
        Me.ButtonBrowseTextFileName.Size = New System.Drawing.Size(35, 21)
        Me.ButtonBrowseTextFileName.TabIndex = 39
        Me.ButtonBrowseTextFileName.Text = "...."
        Me.ButtonBrowseTextFileName.UseVisualStyleBackColor = True
        '
        'LabelTextFileName
        '
        Me.LabelTextFileName.AutoSize = True
        Me.LabelTextFileName.Location = New System.Drawing.Point(6, 22)
        Me.LabelTextFileName.Name = "LabelTextFileName"
        Me.LabelTextFileName.Size = New System.Drawing.Size(72, 13)
        Me.LabelTextFileName.TabIndex = 22
        Me.LabelTextFileName.Text = "TextFileName"
        '
        'TextBoxTextFileName
        '
        Me.TextBoxTextFileName.Location = New System.Drawing.Point(8, 40)
        Me.TextBoxTextFileName.Name = "TextBoxTextFileName"
        Me.TextBoxTextFileName.Size = New System.Drawing.Size(360, 20)
        Me.TextBoxTextFileName.TabIndex = 13
        '
        'TabPageOptions
        '
        Me.TabPageOptions.Controls.Add(Me.ButtonSaveOptions)
        Me.TabPageOptions.Controls.Add(Me.GroupBoxBackGroundColor)
        Me.TabPageOptions.Controls.Add(Me.GroupBoxForeGroundColor)
        Me.TabPageOptions.Controls.Add(Me.GroupBoxFontSize)
        Me.TabPageOptions.Controls.Add(Me.ButtonCancel)
        Me.TabPageOptions.Controls.Add(Me.ButtonOK)
        Me.TabPageOptions.Controls.Add(Me.LabelFileSizeLimitForParsing)
        Me.TabPageOptions.Controls.Add(Me.TextBoxMaxFileSize)
        Me.TabPageOptions.Controls.Add(Me.CheckBoxDisplayResultsInOutputStructureWindow)
        Me.TabPageOptions.Controls.Add(Me.CheckBoxDisplayResultsInParsedOutputWindow)
        Me.TabPageOptions.Controls.Add(Me.LabelFileSizeLimitForDisplay)
        Me.TabPageOptions.Controls.Add(Me.TextBoxFileSizeLimitForDisplay)
        Me.TabPageOptions.Location = New System.Drawing.Point(4, 22)
        Me.TabPageOptions.Name = "TabPageOptions"
        Me.TabPageOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageOptions.Size = New System.Drawing.Size(880, 577)
        Me.TabPageOptions.TabIndex = 8
        Me.TabPageOptions.Text = "Options"
        Me.TabPageOptions.UseVisualStyleBackColor = True
        '
        'ButtonSaveOptions
        '
        Me.ButtonSaveOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSaveOptions.Location = New System.Drawing.Point(648, 267)
        Me.ButtonSaveOptions.Name = "ButtonSaveOptions"
        Me.ButtonSaveOptions.Size = New System.Drawing.Size(90, 29)
        Me.ButtonSaveOptions.TabIndex = 65
        Me.ButtonSaveOptions.Text = "Save Options"
        Me.ButtonSaveOptions.UseVisualStyleBackColor = True
        '
        'GroupBoxBackGroundColor
        '
        Me.GroupBoxBackGroundColor.Controls.Add(Me.FormBackColor)
        Me.GroupBoxBackGroundColor.Controls.Add(Me.ButtonResetBackgroundColor)
        Me.GroupBoxBackGroundColor.Location = New System.Drawing.Point(332, 267)
        Me.GroupBoxBackGroundColor.Name = "GroupBoxBackGroundColor"
        Me.GroupBoxBackGroundColor.Size = New System.Drawing.Size(109, 100)
        Me.GroupBoxBackGroundColor.TabIndex = 69
        Me.GroupBoxBackGroundColor.TabStop = False
        Me.GroupBoxBackGroundColor.Text = "Background Color"
        '
        'FormBackColor
        '
        Me.FormBackColor.Location = New System.Drawing.Point(18, 19)
        Me.FormBackColor.Name = "FormBackColor"
        Me.FormBackColor.Size = New System.Drawing.Size(76, 29)
        Me.FormBackColor.TabIndex = 52
        Me.FormBackColor.Text = "Select"
        Me.FormBackColor.UseVisualStyleBackColor = True
        '
        'ButtonResetBackgroundColor
        '
        Me.ButtonResetBackgroundColor.Location = New System.Drawing.Point(18, 60)
        Me.ButtonResetBackgroundColor.Name = "ButtonResetBackgroundColor"
        Me.ButtonResetBackgroundColor.Size = New System.Drawing.Size(76, 29)
        Me.ButtonResetBackgroundColor.TabIndex = 54
        Me.ButtonResetBackgroundColor.Text = "Reset"
        Me.ButtonResetBackgroundColor.UseVisualStyleBackColor = True
        '
        'GroupBoxForeGroundColor
        '
        Me.GroupBoxForeGroundColor.Controls.Add(Me.ButtonFormForeColor)
        Me.GroupBoxForeGroundColor.Controls.Add(Me.ButtonResetForegroundColor)
        Me.GroupBoxForeGroundColor.Location = New System.Drawing.Point(183, 267)
        Me.GroupBoxForeGroundColor.Name = "GroupBoxForeGroundColor"
        Me.GroupBoxForeGroundColor.Size = New System.Drawing.Size(109, 100)
        Me.GroupBoxForeGroundColor.TabIndex = 68
        Me.GroupBoxForeGroundColor.TabStop = False
        Me.GroupBoxForeGroundColor.Text = "Foreground Color"
        '
        'ButtonFormForeColor
        '
        Me.ButtonFormForeColor.Location = New System.Drawing.Point(16, 19)
        Me.ButtonFormForeColor.Name = "ButtonFormForeColor"
        Me.ButtonFormForeColor.Size = New System.Drawing.Size(62, 29)
        Me.ButtonFormForeColor.TabIndex = 51
        Me.ButtonFormForeColor.Text = "Select"
        Me.ButtonFormForeColor.UseVisualStyleBackColor = True
        '
        'ButtonResetForegroundColor
        '
        Me.ButtonResetForegroundColor.Location = New System.Drawing.Point(15, 60)
        Me.ButtonResetForegroundColor.Name = "ButtonResetForegroundColor"
        Me.ButtonResetForegroundColor.Size = New System.Drawing.Size(62, 29)
        Me.ButtonResetForegroundColor.TabIndex = 53
        Me.ButtonResetForegroundColor.Text = "Reset"
        Me.ButtonResetForegroundColor.UseVisualStyleBackColor = True
        '
        'GroupBoxFontSize
        '
        Me.GroupBoxFontSize.Controls.Add(Me.ButtonFormFontSize)
        Me.GroupBoxFontSize.Controls.Add(Me.ButtonResetFontSize)
        Me.GroupBoxFontSize.Location = New System.Drawing.Point(481, 267)
        Me.GroupBoxFontSize.Name = "GroupBoxFontSize"
        Me.GroupBoxFontSize.Size = New System.Drawing.Size(109, 100)
        Me.GroupBoxFontSize.TabIndex = 70
        Me.GroupBoxFontSize.TabStop = False
        Me.GroupBoxFontSize.Text = "Font Size"
        '
        'ButtonFormFontSize
        '
        Me.ButtonFormFontSize.Location = New System.Drawing.Point(15, 19)
        Me.ButtonFormFontSize.Name = "ButtonFormFontSize"
        Me.ButtonFormFontSize.Size = New System.Drawing.Size(76, 29)
        Me.ButtonFormFontSize.TabIndex = 50
        Me.ButtonFormFontSize.Text = "Select"
        Me.ButtonFormFontSize.UseVisualStyleBackColor = True
        '
        'ButtonResetFontSize
        '
        Me.ButtonResetFontSize.Location = New System.Drawing.Point(15, 60)
        Me.ButtonResetFontSize.Name = "ButtonResetFontSize"
        Me.ButtonResetFontSize.Size = New System.Drawing.Size(76, 29)
        Me.ButtonResetFontSize.TabIndex = 55
        Me.ButtonResetFontSize.Text = "Reset"
        Me.ButtonResetFontSize.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(648, 219)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(90, 29)
        Me.ButtonCancel.TabIndex = 67
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(648, 171)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(90, 29)
        Me.ButtonOK.TabIndex = 66
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'LabelFileSizeLimitForParsing
        '
        Me.LabelFileSizeLimitForParsing.AutoSize = True
        Me.LabelFileSizeLimitForParsing.Location = New System.Drawing.Point(184, 211)
        Me.LabelFileSizeLimitForParsing.Name = "LabelFileSizeLimitForParsing"
        Me.LabelFileSizeLimitForParsing.Size = New System.Drawing.Size(157, 13)
        Me.LabelFileSizeLimitForParsing.TabIndex = 64
        Me.LabelFileSizeLimitForParsing.Text = "File Size Limit for Parsing (bytes)"
        '
        'TextBoxMaxFileSize
        '
        Me.TextBoxMaxFileSize.Location = New System.Drawing.Point(186, 227)
        Me.TextBoxMaxFileSize.Name = "TextBoxMaxFileSize"
        Me.TextBoxMaxFileSize.Size = New System.Drawing.Size(120, 20)
        Me.TextBoxMaxFileSize.TabIndex = 63
        '
        'CheckBoxDisplayResultsInOutputStructureWindow
        '
        Me.CheckBoxDisplayResultsInOutputStructureWindow.AutoSize = True
        Me.CheckBoxDisplayResultsInOutputStructureWindow.Location = New System.Drawing.Point(361, 227)
        Me.CheckBoxDisplayResultsInOutputStructureWindow.Name = "CheckBoxDisplayResultsInOutputStructureWindow"
        Me.CheckBoxDisplayResultsInOutputStructureWindow.Size = New System.Drawing.Size(233, 17)
        Me.CheckBoxDisplayResultsInOutputStructureWindow.TabIndex = 62
        Me.CheckBoxDisplayResultsInOutputStructureWindow.Text = "Display Results In Output Structure Window"
        Me.CheckBoxDisplayResultsInOutputStructureWindow.UseVisualStyleBackColor = True
        '
        'CheckBoxDisplayResultsInParsedOutputWindow
        '
        Me.CheckBoxDisplayResultsInParsedOutputWindow.AutoSize = True
    End Sub
End Class
