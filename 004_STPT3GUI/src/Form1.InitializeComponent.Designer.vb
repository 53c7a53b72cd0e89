Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.LabelAbsoluteLineNumbers = New System.Windows.Forms.Label
        Me.CheckBoxAbsoluteLineNumbers = New System.Windows.Forms.CheckBox
        Me.TextBoxAbsoluteLineNumbers = New System.Windows.Forms.TextBox
        Me.CheckBoxEndFlagMatchCase = New System.Windows.Forms.CheckBox
        Me.CheckBoxEndFlagRegex = New System.Windows.Forms.CheckBox
        Me.TextBoxEndFlag = New System.Windows.Forms.TextBox
        Me.OutputStructure = New System.Windows.Forms.TabControl
        Me.TabPageParsingParameters = New System.Windows.Forms.TabPage
        Me.TextBoxExecutionTimeMain = New System.Windows.Forms.TextBox
        Me.ButtonViewFile = New System.Windows.Forms.Button
        Me.LabelColumnWidth = New System.Windows.Forms.Label
        Me.TextBoxColumnWidth = New System.Windows.Forms.TextBox
        Me.LabelDatabase = New System.Windows.Forms.Label
        Me.TextBoxDatabase = New System.Windows.Forms.TextBox
        Me.GroupBoxFilter = New System.Windows.Forms.GroupBox
        Me.CheckBoxTextFilterMatchCase = New System.Windows.Forms.CheckBox
        Me.CheckBoxTextFilterRegex = New System.Windows.Forms.CheckBox
        Me.ListBoxTypeOfSelection = New System.Windows.Forms.ListBox
        Me.LabelTextFilter = New System.Windows.Forms.Label
        Me.TextBoxTextFilter = New System.Windows.Forms.TextBox
        Me.LabelColumnFilter = New System.Windows.Forms.Label
        Me.TextBoxColumnFilter = New System.Windows.Forms.TextBox
        Me.LabelReorder = New System.Windows.Forms.Label
        Me.TextBoxReorder = New System.Windows.Forms.TextBox
        Me.LabelRowFilter = New System.Windows.Forms.Label
        Me.TextBoxRowFilter = New System.Windows.Forms.TextBox
        Me.CheckBoxRetrieveSelection = New System.Windows.Forms.CheckBox
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonNewDatabase = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonOpenDatabase = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonProfileNew = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonProfileAdd = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonProfileDelete = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonProfileUpdate = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonProfileFirst = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonProfilePrevious = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonProfileNext = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonProfileLast = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonLoadParsedData = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonMainRunProfile = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonExit = New System.Windows.Forms.ToolStripButton
        Me.ButtonFileName = New System.Windows.Forms.Button
        Me.LabelExecutionTimeMain = New System.Windows.Forms.Label
        Me.LabelFileName = New System.Windows.Forms.Label
        Me.TextBoxFileName = New System.Windows.Forms.TextBox
        Me.GroupBoxAdditionalParameters = New System.Windows.Forms.GroupBox
        Me.CheckBoxRemoveLeadingAndTrailingSpaces = New System.Windows.Forms.CheckBox
        Me.LabelSkipWords = New System.Windows.Forms.Label
        Me.TextBoxSkipWords = New System.Windows.Forms.TextBox
        Me.CheckBoxEndOfDataMatchCase = New System.Windows.Forms.CheckBox
        Me.CheckBoxEndOfDataBlankLine = New System.Windows.Forms.CheckBox
        Me.CheckBoxMergeTablesInOne = New System.Windows.Forms.CheckBox
        Me.CheckBoxMatchWhole = New System.Windows.Forms.CheckBox
        Me.LabelNotes = New System.Windows.Forms.Label
        Me.TextBoxNotes = New System.Windows.Forms.TextBox
        Me.CheckBoxEndOfDataRegex = New System.Windows.Forms.CheckBox
        Me.LabelGetNLines = New System.Windows.Forms.Label
        Me.TextBoxGetNLines = New System.Windows.Forms.TextBox
        Me.LabelRelativeLines = New System.Windows.Forms.Label
        Me.TextBoxRelativeLines = New System.Windows.Forms.TextBox
        Me.LabelReplaceEmptyvaluesWithtext = New System.Windows.Forms.Label
        Me.TextBoxReplaceEmptyvaluesWithtext = New System.Windows.Forms.TextBox
        Me.LabelEndOfData = New System.Windows.Forms.Label
        Me.TextBoxEndOfData = New System.Windows.Forms.TextBox
        Me.CheckBoxLookNextLine = New System.Windows.Forms.CheckBox
        Me.LabelGetNDataPoints = New System.Windows.Forms.Label
        Me.TextBoxGetNDataPoints = New System.Windows.Forms.TextBox
        Me.ComboBoxProfile = New System.Windows.Forms.ComboBox
        Me.LabelProfileScroll = New System.Windows.Forms.Label
        Me.GroupBoxDelimiters = New System.Windows.Forms.GroupBox
        Me.CheckBoxWordDelimiterRegex = New System.Windows.Forms.CheckBox
        Me.LabelWordDelimiter = New System.Windows.Forms.Label
        Me.CheckBoxWordDelimiterMatchCase = New System.Windows.Forms.CheckBox
        Me.TextBoxWordDelimiter = New System.Windows.Forms.TextBox
        Me.CheckBoxSpaceDelimited = New System.Windows.Forms.CheckBox
        Me.ButtonWordDelimiter = New System.Windows.Forms.Button
        Me.CheckBoxSemicolonDelimited = New System.Windows.Forms.CheckBox
        Me.CheckBoxCommaDelimited = New System.Windows.Forms.CheckBox
        Me.CheckBoxTabDelimited = New System.Windows.Forms.CheckBox
        Me.CheckBoxKeepConsecutiveDelimiters = New System.Windows.Forms.CheckBox
        Me.ListBoxMode = New System.Windows.Forms.ListBox
        Me.LabelMode = New System.Windows.Forms.Label
        Me.GroupBoxFlags = New System.Windows.Forms.GroupBox
        Me.LabelEndFlagOccurrence = New System.Windows.Forms.Label
        Me.LabelStartFlagOccurrence = New System.Windows.Forms.Label
        Me.LabelTextFlagOccurrence = New System.Windows.Forms.Label
        Me.TextBoxEndFlagOccurrence = New System.Windows.Forms.TextBox
        Me.TextBoxStartFlagOccurrence = New System.Windows.Forms.TextBox
        Me.TextBoxTextFlagOccurrence = New System.Windows.Forms.TextBox
        Me.LabelEndFlag = New System.Windows.Forms.Label
        Me.LabelStartFlag = New System.Windows.Forms.Label
        Me.LabelTextFlag = New System.Windows.Forms.Label
        Me.CheckBoxStartFlagRegex = New System.Windows.Forms.CheckBox
        Me.CheckBoxStartFlagMatchCase = New System.Windows.Forms.CheckBox
        Me.TextBoxStartFlag = New System.Windows.Forms.TextBox
        Me.CheckBoxTextFlagRegex = New System.Windows.Forms.CheckBox
        Me.CheckBoxTextFlagMatchCase = New System.Windows.Forms.CheckBox
        Me.TextBoxTextFlag = New System.Windows.Forms.TextBox
        Me.TabPageFileViewer = New System.Windows.Forms.TabPage
        Me.LabelViewerLineNumber = New System.Windows.Forms.Label
        Me.LabelViewerRelativeLines = New System.Windows.Forms.Label
        Me.TextBoxFileSize = New System.Windows.Forms.TextBox
        Me.TextBoxExecutionTimeViewer = New System.Windows.Forms.TextBox
        Me.LabelFileSize = New System.Windows.Forms.Label
        Me.LabelExecutionTimeViewer = New System.Windows.Forms.Label
        Me.ToolStripFileViewer = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonOpenFile = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonTextFlag = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonRelativeLines = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonStartFlag = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonEndFlag = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonEndOfData = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonDelimiters = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonFind = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonGoto = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonPageSetup = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonPrintPreview = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonChangeFont = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonDefaultFont = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonRunProfile = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.TextBoxShowRelativeLines = New System.Windows.Forms.TextBox
        Me.RichTextBoxRelativeLineNumbers = New System.Windows.Forms.RichTextBox
        Me.RichTextBoxLineNumbers = New System.Windows.Forms.RichTextBox
        Me.TabPageParsedOutput = New System.Windows.Forms.TabPage
        Me.LabelRowNumber = New System.Windows.Forms.Label
        Me.LabelOutputLineNumberInFile = New System.Windows.Forms.Label
        Me.RichTextBoxLinesInFile = New System.Windows.Forms.RichTextBox
        Me.TextBoxExecutionTimeParsedOutput = New System.Windows.Forms.TextBox
        Me.LabelExecutionTimeParsedOutput = New System.Windows.Forms.Label
        Me.ToolStripParsedOutput = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonOutputPageSetup = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonOutputPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonOutputPrintPreview = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonOutputFont = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonOutputDefaultFont = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonOutputFileSaveAs = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonOutputRunProfile = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.RichTextBoxLineNumbersOutput = New System.Windows.Forms.RichTextBox
        Me.TabPageOutputStructure = New System.Windows.Forms.TabPage
        Me.TextBoxExecutionTimeOutputStructure = New System.Windows.Forms.TextBox
        Me.LabelExecutionTimeOutputStructure = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonOutputStructureFont = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonOutputStructureDefaultFont = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonOutputStructureFileSaveAs = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonOutputStructureRunProfile = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.TreeViewOutputStructure = New System.Windows.Forms.TreeView
        Me.TabPageExecutionControl = New System.Windows.Forms.TabPage
        Me.GroupBoxBatchProcess = New System.Windows.Forms.GroupBox
        Me.ButtonRunBatch = New System.Windows.Forms.Button
        Me.TextBoxInsertionPoints = New System.Windows.Forms.RichTextBox
        Me.TextBoxProfilesInBatchFile = New System.Windows.Forms.RichTextBox
        Me.TextBoxProfilesInDatabase = New System.Windows.Forms.RichTextBox
        Me.LabelInsertionPoint = New System.Windows.Forms.Label
        Me.ButtonDeleteProfileFromBatch = New System.Windows.Forms.Button
        Me.ButtonDeleteAllProfilesFromBatch = New System.Windows.Forms.Button
        Me.ButtonPutProfileInBatch = New System.Windows.Forms.Button
        Me.CheckBoxRunBatch = New System.Windows.Forms.CheckBox
        Me.LabelProfilesInDatabase = New System.Windows.Forms.Label
        Me.LabelProfilesinBatchJob = New System.Windows.Forms.Label
        Me.ButtonPutAllProfilesInBatch = New System.Windows.Forms.Button
        Me.GroupBoxSchedule = New System.Windows.Forms.GroupBox
        Me.GroupBoxScheduleRepeat = New System.Windows.Forms.GroupBox
        Me.CheckBoxRecurrenceOnOff = New System.Windows.Forms.CheckBox
        Me.RadioButtonMonthly = New System.Windows.Forms.RadioButton
        Me.RadioButtonWeekly = New System.Windows.Forms.RadioButton
        Me.RadioButtonDaily = New System.Windows.Forms.RadioButton
        Me.RadioButtonHourly = New System.Windows.Forms.RadioButton
        Me.CheckBoxSchedule = New System.Windows.Forms.CheckBox
        Me.GroupBoxRangeofRecurrence = New System.Windows.Forms.GroupBox
        Me.LabelScheduleEndAfter = New System.Windows.Forms.Label
        Me.TextBoxScheduleEndAfter = New System.Windows.Forms.TextBox
        Me.RadioButtonScheduleEndAfter = New System.Windows.Forms.RadioButton
        Me.RadioButtonScheduleNoEnd = New System.Windows.Forms.RadioButton
        Me.ButtonClearStartTimes = New System.Windows.Forms.Button
        Me.LabelStartTimes = New System.Windows.Forms.Label
        Me.TextBoxStartTimes = New System.Windows.Forms.TextBox
        Me.ButtonCalendar = New System.Windows.Forms.Button
        Me.GroupBoxParseAllFilesInDirectory = New System.Windows.Forms.GroupBox
        Me.GroupBoxPostParseOptions = New System.Windows.Forms.GroupBox
        Me.CheckBoxPostParseOverWrite = New System.Windows.Forms.CheckBox
        Me.ListBoxPostParseOptions = New System.Windows.Forms.ListBox
        Me.ButtonParseAllFilesInFolder = New System.Windows.Forms.Button
        Me.CheckBoxParseAllFiles = New System.Windows.Forms.CheckBox
        Me.LabelParseFileFilter = New System.Windows.Forms.Label
        Me.TextBoxParseAllFilesFilter = New System.Windows.Forms.TextBox
        Me.ButtonParseAllFilesClearRedirFolder = New System.Windows.Forms.Button
        Me.ButtonParseAllFilesClearFolder = New System.Windows.Forms.Button
        Me.LabelParseAllFilesRedirFolder = New System.Windows.Forms.Label
        Me.TextBoxParseAllFilesRedirFolderName = New System.Windows.Forms.TextBox
        Me.LabelParseAllFilesFolder = New System.Windows.Forms.Label
        Me.ButtonParseAllFilesSelectRedirFolder = New System.Windows.Forms.Button
        Me.TextBoxParseAllFilesFolderName = New System.Windows.Forms.TextBox
        Me.ButtonParseAllFilesSelectFolder = New System.Windows.Forms.Button
        Me.TabPageOutput = New System.Windows.Forms.TabPage
        Me.GroupBoxColumnLabels = New System.Windows.Forms.GroupBox
        Me.CheckBoxColumnLabelsON = New System.Windows.Forms.CheckBox
        Me.CheckBoxColumnLabelRepeat = New System.Windows.Forms.CheckBox
        Me.LabelColumnLabelsResetValue = New System.Windows.Forms.Label
        Me.TextBoxColumnLabelsResetValue = New System.Windows.Forms.TextBox
        Me.LabelColumnLabelsInitialValue = New System.Windows.Forms.Label
        Me.TextBoxColumnLabelsInitialValue = New System.Windows.Forms.TextBox
        Me.CheckBoxColumnLabelsReset = New System.Windows.Forms.CheckBox
        Me.CheckBoxColumnLabelUseVariable = New System.Windows.Forms.CheckBox
        Me.TextBoxColumnLabels = New System.Windows.Forms.TextBox
        Me.GroupBoxRowLabels = New System.Windows.Forms.GroupBox
        Me.CheckBoxRowLabelsON = New System.Windows.Forms.CheckBox
        Me.CheckBoxRowLabelRepeat = New System.Windows.Forms.CheckBox
        Me.LabelRowLabelsResetValue = New System.Windows.Forms.Label
        Me.TextBoxRowLabelsResetValue = New System.Windows.Forms.TextBox
        Me.LabelRowLabelsInitialValue = New System.Windows.Forms.Label
        Me.TextBoxRowLabelsInitialValue = New System.Windows.Forms.TextBox
        Me.CheckBoxRowLabelsReset = New System.Windows.Forms.CheckBox
        Me.CheckBoxRowLabelUseVariable = New System.Windows.Forms.CheckBox
        Me.TextBoxRowLabels = New System.Windows.Forms.TextBox
        Me.GroupBoxOutputToTextFileName = New System.Windows.Forms.GroupBox
        Me.CheckBoxParseToFile = New System.Windows.Forms.CheckBox
        Me.LabelParseToFileDelimiterText = New System.Windows.Forms.Label
        Me.TextBoxParseToFileTableDelimiterText = New System.Windows.Forms.TextBox
        Me.CheckBoxParseToFileTableDelimiter = New System.Windows.Forms.CheckBox
        Me.GroupBoxParseToFileName = New System.Windows.Forms.GroupBox
        Me.LabelTextParseToFileDelimiterOther = New System.Windows.Forms.Label
        Me.TextBoxParseToFileDelimiterOther = New System.Windows.Forms.TextBox
        Me.RadioButtonParseToFileDelimiterComma = New System.Windows.Forms.RadioButton
        Me.RadioButtonParseToFileDelimiterSemicolon = New System.Windows.Forms.RadioButton
        Me.RadioButtonParseToFileDelimiterSpace = New System.Windows.Forms.RadioButton
        Me.RadioButtonParseToFileDelimiterTab = New System.Windows.Forms.RadioButton
        Me.ButtonClearParseToFileName = New System.Windows.Forms.Button
        Me.ButtonSelectParseToFileName = New System.Windows.Forms.Button
        Me.LabelParseToFileName = New System.Windows.Forms.Label
        Me.TextBoxParseToFileName = New System.Windows.Forms.TextBox
        Me.GroupBoxDatabase = New System.Windows.Forms.GroupBox
        Me.ComboBoxDatabaseTypes = New System.Windows.Forms.ComboBox
        Me.ComboBoxServerName = New System.Windows.Forms.ComboBox
        Me.CheckBoxUseIntegratedAuthentication = New System.Windows.Forms.CheckBox
        Me.CheckBoxCreateTable = New System.Windows.Forms.CheckBox
        Me.LabelServerName = New System.Windows.Forms.Label
        Me.LabelPassword = New System.Windows.Forms.Label
        Me.TextBoxPassword = New System.Windows.Forms.TextBox
        Me.LabelUserName = New System.Windows.Forms.Label
        Me.TextBoxUserName = New System.Windows.Forms.TextBox
        Me.LabelSchema = New System.Windows.Forms.Label
        Me.TextBoxSchemaName = New System.Windows.Forms.TextBox
        Me.CheckBoxAlterTable = New System.Windows.Forms.CheckBox
        Me.CheckBoxDatabaseAppend = New System.Windows.Forms.CheckBox
        Me.CheckBoxOutputToDatabase = New System.Windows.Forms.CheckBox
        Me.LabelDatabaseType = New System.Windows.Forms.Label
        Me.LabelTableName = New System.Windows.Forms.Label
        Me.TextBoxTableName = New System.Windows.Forms.TextBox
        Me.ButtonClearDatabaseName = New System.Windows.Forms.Button
        Me.LabelDatabaseName = New System.Windows.Forms.Label
        Me.TextBoxDatabaseName = New System.Windows.Forms.TextBox
        Me.ButtonBrowseDatabaseName = New System.Windows.Forms.Button
        Me.GroupBoxExcel = New System.Windows.Forms.GroupBox
        Me.CheckBoxOutputToExcel = New System.Windows.Forms.CheckBox
        Me.CheckBoxExcelAppend = New System.Windows.Forms.CheckBox
        Me.LabelStartPoint = New System.Windows.Forms.Label
        Me.TextBoxArrayTopLeft = New System.Windows.Forms.TextBox
        Me.LabelWorksheetName = New System.Windows.Forms.Label
        Me.TextBoxWorksheetName = New System.Windows.Forms.TextBox
        Me.ButtonClearExcelFileName = New System.Windows.Forms.Button
        Me.LabelWorkbookName = New System.Windows.Forms.Label
        Me.TextBoxWorkbookName = New System.Windows.Forms.TextBox
        Me.ButtonBrowseExcelFileName = New System.Windows.Forms.Button
        Me.GroupBoxSaveTables = New System.Windows.Forms.GroupBox
        Me.ButtonClearDataFileName = New System.Windows.Forms.Button
        Me.LabelDataFileName = New System.Windows.Forms.Label
        Me.TextBoxDataFileName = New System.Windows.Forms.TextBox
        Me.ButtonBrowseDataFileName = New System.Windows.Forms.Button
        Me.GroupBoxOutputFiles = New System.Windows.Forms.GroupBox
        Me.CheckBoxTextFileAppend = New System.Windows.Forms.CheckBox
        Me.LabelSaveTablesIncrement = New System.Windows.Forms.Label
        Me.TextBoxTableFileIncrement = New System.Windows.Forms.TextBox
        Me.GroupBoxSaveDataDelimiter = New System.Windows.Forms.GroupBox
        Me.LabelSaveDataDelimiterOther = New System.Windows.Forms.Label
        Me.TextBoxSaveDataDelimiterOther = New System.Windows.Forms.TextBox
        Me.RadioButtonSaveDataDelimiterComma = New System.Windows.Forms.RadioButton
        Me.RadioButtonSaveDataDelimiterSemicolon = New System.Windows.Forms.RadioButton
        Me.RadioButtonSaveDataDelimiterSpace = New System.Windows.Forms.RadioButton
        Me.RadioButtonSaveDataDelimiterTab = New System.Windows.Forms.RadioButton
        Me.LabelSaveTablesStartFrom = New System.Windows.Forms.Label
        Me.ButtonClearTextFile = New System.Windows.Forms.Button
        Me.TextBoxtableFileStartFrom = New System.Windows.Forms.TextBox
        Me.ButtonBrowseTextFileName = New System.Windows.Forms.Button
        Me.LabelTextFileName = New System.Windows.Forms.Label
        Me.TextBoxTextFileName = New System.Windows.Forms.TextBox
        Me.TabPageOptions = New System.Windows.Forms.TabPage
        Me.ButtonSaveOptions = New System.Windows.Forms.Button
        Me.GroupBoxBackGroundColor = New System.Windows.Forms.GroupBox
        Me.FormBackColor = New System.Windows.Forms.Button
        Me.ButtonResetBackgroundColor = New System.Windows.Forms.Button
        Me.GroupBoxForeGroundColor = New System.Windows.Forms.GroupBox
        Me.ButtonFormForeColor = New System.Windows.Forms.Button
        Me.ButtonResetForegroundColor = New System.Windows.Forms.Button
        Me.GroupBoxFontSize = New System.Windows.Forms.GroupBox
        Me.ButtonFormFontSize = New System.Windows.Forms.Button
        Me.ButtonResetFontSize = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.LabelFileSizeLimitForParsing = New System.Windows.Forms.Label
        Me.TextBoxMaxFileSize = New System.Windows.Forms.TextBox
        Me.CheckBoxDisplayResultsInOutputStructureWindow = New System.Windows.Forms.CheckBox
        Me.CheckBoxDisplayResultsInParsedOutputWindow = New System.Windows.Forms.CheckBox
        Me.LabelFileSizeLimitForDisplay = New System.Windows.Forms.Label
        Me.TextBoxFileSizeLimitForDisplay = New System.Windows.Forms.TextBox
        Me.TabPageAbout = New System.Windows.Forms.TabPage
        Me.lbl_patent = New System.Windows.Forms.Label
        Me.lbl_version = New System.Windows.Forms.Label
        Me.lbl_key = New System.Windows.Forms.Label
        Me.lbl_regKey = New System.Windows.Forms.Label
        Me.btn_enterRegKey = New System.Windows.Forms.Button
        Me.lbl_status = New System.Windows.Forms.Label
        Me.lbl_regStatus = New System.Windows.Forms.Label
        Me.TabPageHelp = New System.Windows.Forms.TabPage
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Button1 = New System.Windows.Forms.Button
        Me.PrintPreviewControl2 = New System.Windows.Forms.PrintPreviewControl
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.FontDialog2 = New System.Windows.Forms.FontDialog
        Me.ColorDialog2 = New System.Windows.Forms.ColorDialog
        Me.RichTextBoxFileViewer = New RichTextBoxEx
        Me.RichTextBoxOutput = New RichTextBoxEx
        Me.OutputStructure.SuspendLayout()
        Me.TabPageParsingParameters.SuspendLayout()
        Me.GroupBoxFilter.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.GroupBoxAdditionalParameters.SuspendLayout()
        Me.GroupBoxDelimiters.SuspendLayout()
        Me.GroupBoxFlags.SuspendLayout()
        Me.TabPageFileViewer.SuspendLayout()
        Me.ToolStripFileViewer.SuspendLayout()
        Me.TabPageParsedOutput.SuspendLayout()
        Me.ToolStripParsedOutput.SuspendLayout()
        Me.TabPageOutputStructure.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabPageExecutionControl.SuspendLayout()
        Me.GroupBoxBatchProcess.SuspendLayout()
        Me.GroupBoxSchedule.SuspendLayout()
        Me.GroupBoxScheduleRepeat.SuspendLayout()
        Me.GroupBoxRangeofRecurrence.SuspendLayout()
        Me.GroupBoxParseAllFilesInDirectory.SuspendLayout()
        Me.GroupBoxPostParseOptions.SuspendLayout()
        Me.TabPageOutput.SuspendLayout()
        Me.GroupBoxColumnLabels.SuspendLayout()
        Me.GroupBoxRowLabels.SuspendLayout()
        Me.GroupBoxOutputToTextFileName.SuspendLayout()
        Me.GroupBoxParseToFileName.SuspendLayout()
        Me.GroupBoxDatabase.SuspendLayout()
        Me.GroupBoxExcel.SuspendLayout()
        Me.GroupBoxSaveTables.SuspendLayout()
        Me.GroupBoxOutputFiles.SuspendLayout()
        Me.GroupBoxSaveDataDelimiter.SuspendLayout()
        Me.TabPageOptions.SuspendLayout()
        Me.GroupBoxBackGroundColor.SuspendLayout()
        Me.GroupBoxForeGroundColor.SuspendLayout()
        Me.GroupBoxFontSize.SuspendLayout()
        Me.TabPageAbout.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelAbsoluteLineNumbers
        '
        Me.LabelAbsoluteLineNumbers.AutoSize = True
        Me.LabelAbsoluteLineNumbers.Location = New System.Drawing.Point(10, 95)
        Me.LabelAbsoluteLineNumbers.Name = "LabelAbsoluteLineNumbers"
        Me.LabelAbsoluteLineNumbers.Size = New System.Drawing.Size(110, 13)
        Me.LabelAbsoluteLineNumbers.TabIndex = 30
        Me.LabelAbsoluteLineNumbers.Text = "AbsoluteLineNumbers"
        '
        'CheckBoxAbsoluteLineNumbers
        '
        Me.CheckBoxAbsoluteLineNumbers.AutoSize = True
        Me.CheckBoxAbsoluteLineNumbers.Location = New System.Drawing.Point(244, 94)
        Me.CheckBoxAbsoluteLineNumbers.Name = "CheckBoxAbsoluteLineNumbers"
        Me.CheckBoxAbsoluteLineNumbers.Size = New System.Drawing.Size(59, 17)
        Me.CheckBoxAbsoluteLineNumbers.TabIndex = 29
        Me.CheckBoxAbsoluteLineNumbers.Text = "On/Off"
        Me.CheckBoxAbsoluteLineNumbers.UseVisualStyleBackColor = True
        '
        'TextBoxAbsoluteLineNumbers
        '
        Me.TextBoxAbsoluteLineNumbers.Location = New System.Drawing.Point(12, 114)
        Me.TextBoxAbsoluteLineNumbers.Name = "TextBoxAbsoluteLineNumbers"
        Me.TextBoxAbsoluteLineNumbers.Size = New System.Drawing.Size(294, 20)
        Me.TextBoxAbsoluteLineNumbers.TabIndex = 28
        '
        'CheckBoxEndFlagMatchCase
        '
        Me.CheckBoxEndFlagMatchCase.AutoSize = True
        Me.CheckBoxEndFlagMatchCase.Location = New System.Drawing.Point(294, 138)
        Me.CheckBoxEndFlagMatchCase.Name = "CheckBoxEndFlagMatchCase"
        Me.CheckBoxEndFlagMatchCase.Size = New System.Drawing.Size(80, 17)
        Me.CheckBoxEndFlagMatchCase.TabIndex = 20
        Me.CheckBoxEndFlagMatchCase.Text = "MatchCase"
        Me.CheckBoxEndFlagMatchCase.UseVisualStyleBackColor = True
        '
        'CheckBoxEndFlagRegex
        '
        Me.CheckBoxEndFlagRegex.AutoSize = True
        Me.CheckBoxEndFlagRegex.Location = New System.Drawing.Point(165, 138)
        Me.CheckBoxEndFlagRegex.Name = "CheckBoxEndFlagRegex"
        Me.CheckBoxEndFlagRegex.Size = New System.Drawing.Size(81, 17)
        Me.CheckBoxEndFlagRegex.TabIndex = 21
        Me.CheckBoxEndFlagRegex.Text = "RegularExp"
        Me.CheckBoxEndFlagRegex.UseVisualStyleBackColor = True
        '
        'TextBoxEndFlag
        '
        Me.TextBoxEndFlag.Location = New System.Drawing.Point(8, 161)
        Me.TextBoxEndFlag.Name = "TextBoxEndFlag"
        Me.TextBoxEndFlag.Size = New System.Drawing.Size(366, 20)
        Me.TextBoxEndFlag.TabIndex = 19
        '
        'OutputStructure
        '
        Me.OutputStructure.Controls.Add(Me.TabPageParsingParameters)
        Me.OutputStructure.Controls.Add(Me.TabPageFileViewer)
        Me.OutputStructure.Controls.Add(Me.TabPageParsedOutput)
        Me.OutputStructure.Controls.Add(Me.TabPageOutputStructure)
        Me.OutputStructure.Controls.Add(Me.TabPageExecutionControl)
        Me.OutputStructure.Controls.Add(Me.TabPageOutput)
        Me.OutputStructure.Controls.Add(Me.TabPageOptions)
        Me.OutputStructure.Controls.Add(Me.TabPageAbout)
        Me.OutputStructure.Controls.Add(Me.TabPageHelp)
        Me.OutputStructure.Location = New System.Drawing.Point(3, 3)
        Me.OutputStructure.Name = "OutputStructure"
        Me.OutputStructure.SelectedIndex = 0
        Me.OutputStructure.Size = New System.Drawing.Size(888, 603)
        Me.OutputStructure.TabIndex = 8
        '
        'TabPageParsingParameters
        '
        Me.TabPageParsingParameters.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageParsingParameters.Controls.Add(Me.TextBoxExecutionTimeMain)
        Me.TabPageParsingParameters.Controls.Add(Me.ButtonViewFile)
        Me.TabPageParsingParameters.Controls.Add(Me.LabelColumnWidth)
        Me.TabPageParsingParameters.Controls.Add(Me.TextBoxColumnWidth)
        Me.TabPageParsingParameters.Controls.Add(Me.LabelDatabase)
        Me.TabPageParsingParameters.Controls.Add(Me.TextBoxDatabase)
        Me.TabPageParsingParameters.Controls.Add(Me.GroupBoxFilter)
        Me.TabPageParsingParameters.Controls.Add(Me.ToolStrip2)
        Me.TabPageParsingParameters.Controls.Add(Me.ButtonFileName)
        Me.TabPageParsingParameters.Controls.Add(Me.LabelExecutionTimeMain)
        Me.TabPageParsingParameters.Controls.Add(Me.LabelFileName)
        Me.TabPageParsingParameters.Controls.Add(Me.TextBoxFileName)
        Me.TabPageParsingParameters.Controls.Add(Me.GroupBoxAdditionalParameters)
        Me.TabPageParsingParameters.Controls.Add(Me.ComboBoxProfile)
        Me.TabPageParsingParameters.Controls.Add(Me.LabelProfileScroll)
        Me.TabPageParsingParameters.Controls.Add(Me.GroupBoxDelimiters)
        Me.TabPageParsingParameters.Controls.Add(Me.ListBoxMode)
        Me.TabPageParsingParameters.Controls.Add(Me.LabelMode)
        Me.TabPageParsingParameters.Controls.Add(Me.LabelAbsoluteLineNumbers)
        Me.TabPageParsingParameters.Controls.Add(Me.CheckBoxAbsoluteLineNumbers)
        Me.TabPageParsingParameters.Controls.Add(Me.TextBoxAbsoluteLineNumbers)
        Me.TabPageParsingParameters.Controls.Add(Me.GroupBoxFlags)
        Me.TabPageParsingParameters.Location = New System.Drawing.Point(4, 22)
        Me.TabPageParsingParameters.Name = "TabPageParsingParameters"
        Me.TabPageParsingParameters.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageParsingParameters.Size = New System.Drawing.Size(880, 577)
        Me.TabPageParsingParameters.TabIndex = 0
        Me.TabPageParsingParameters.Text = "Main"
        Me.TabPageParsingParameters.UseVisualStyleBackColor = True
        '
        'TextBoxExecutionTimeMain
        '
        Me.TextBoxExecutionTimeMain.Enabled = False
        Me.TextBoxExecutionTimeMain.Location = New System.Drawing.Point(760, 70)
        Me.TextBoxExecutionTimeMain.Name = "TextBoxExecutionTimeMain"
        Me.TextBoxExecutionTimeMain.ReadOnly = True
        Me.TextBoxExecutionTimeMain.Size = New System.Drawing.Size(108, 20)
        Me.TextBoxExecutionTimeMain.TabIndex = 53
        '
        'ButtonViewFile
        '
        Me.ButtonViewFile.Enabled = False
        Me.ButtonViewFile.Location = New System.Drawing.Point(716, 69)
        Me.ButtonViewFile.Name = "ButtonViewFile"
        Me.ButtonViewFile.Size = New System.Drawing.Size(34, 20)
        Me.ButtonViewFile.TabIndex = 52
        Me.ButtonViewFile.Text = "VF"
        Me.ButtonViewFile.UseVisualStyleBackColor = True
        '
        'LabelColumnWidth
        '
        Me.LabelColumnWidth.AutoSize = True
        Me.LabelColumnWidth.Location = New System.Drawing.Point(309, 98)
        Me.LabelColumnWidth.Name = "LabelColumnWidth"
        Me.LabelColumnWidth.Size = New System.Drawing.Size(70, 13)
        Me.LabelColumnWidth.TabIndex = 51
        Me.LabelColumnWidth.Text = "ColumnWidth"
        '
        'TextBoxColumnWidth
        '
        Me.TextBoxColumnWidth.Location = New System.Drawing.Point(312, 114)
        Me.TextBoxColumnWidth.Name = "TextBoxColumnWidth"
        Me.TextBoxColumnWidth.Size = New System.Drawing.Size(408, 20)
        Me.TextBoxColumnWidth.TabIndex = 50
        '
        'LabelDatabase
        '
        Me.LabelDatabase.AutoSize = True
        Me.LabelDatabase.ForeColor = System.Drawing.Color.Black
        Me.LabelDatabase.Location = New System.Drawing.Point(13, 55)
        Me.LabelDatabase.Name = "LabelDatabase"
        Me.LabelDatabase.Size = New System.Drawing.Size(81, 13)
        Me.LabelDatabase.TabIndex = 46
        Me.LabelDatabase.Text = "DatabaseName"
        '
        'TextBoxDatabase
        '
        Me.TextBoxDatabase.Enabled = False
        Me.TextBoxDatabase.Location = New System.Drawing.Point(11, 69)
        Me.TextBoxDatabase.Name = "TextBoxDatabase"
        Me.TextBoxDatabase.Size = New System.Drawing.Size(272, 20)
        Me.TextBoxDatabase.TabIndex = 44
        '
        'GroupBoxFilter
        '
        Me.GroupBoxFilter.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(203, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.GroupBoxFilter.Controls.Add(Me.CheckBoxTextFilterMatchCase)
        Me.GroupBoxFilter.Controls.Add(Me.CheckBoxTextFilterRegex)
        Me.GroupBoxFilter.Controls.Add(Me.ListBoxTypeOfSelection)
        Me.GroupBoxFilter.Controls.Add(Me.LabelTextFilter)
        Me.GroupBoxFilter.Controls.Add(Me.TextBoxTextFilter)
        Me.GroupBoxFilter.Controls.Add(Me.LabelColumnFilter)
        Me.GroupBoxFilter.Controls.Add(Me.TextBoxColumnFilter)
        Me.GroupBoxFilter.Controls.Add(Me.LabelReorder)
        Me.GroupBoxFilter.Controls.Add(Me.TextBoxReorder)
        Me.GroupBoxFilter.Controls.Add(Me.LabelRowFilter)
        Me.GroupBoxFilter.Controls.Add(Me.TextBoxRowFilter)
        Me.GroupBoxFilter.Controls.Add(Me.CheckBoxRetrieveSelection)
        Me.GroupBoxFilter.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxFilter.Location = New System.Drawing.Point(590, 332)
        Me.GroupBoxFilter.Name = "GroupBoxFilter"
        Me.GroupBoxFilter.Size = New System.Drawing.Size(284, 242)
        Me.GroupBoxFilter.TabIndex = 43
        Me.GroupBoxFilter.TabStop = False
        Me.GroupBoxFilter.Text = "Filter Output Based on Rows, Columns, Text"
        '
        'CheckBoxTextFilterMatchCase
        '
        Me.CheckBoxTextFilterMatchCase.AutoSize = True
        Me.CheckBoxTextFilterMatchCase.Location = New System.Drawing.Point(80, 155)
        Me.CheckBoxTextFilterMatchCase.Name = "CheckBoxTextFilterMatchCase"
        Me.CheckBoxTextFilterMatchCase.Size = New System.Drawing.Size(80, 17)
        Me.CheckBoxTextFilterMatchCase.TabIndex = 37
        Me.CheckBoxTextFilterMatchCase.Text = "MatchCase"
        Me.CheckBoxTextFilterMatchCase.UseVisualStyleBackColor = True
        '
        'CheckBoxTextFilterRegex
        '
        Me.CheckBoxTextFilterRegex.AutoSize = True
        Me.CheckBoxTextFilterRegex.Location = New System.Drawing.Point(178, 155)
        Me.CheckBoxTextFilterRegex.Name = "CheckBoxTextFilterRegex"
        Me.CheckBoxTextFilterRegex.Size = New System.Drawing.Size(81, 17)
        Me.CheckBoxTextFilterRegex.TabIndex = 36
        Me.CheckBoxTextFilterRegex.Text = "RegularExp"
        Me.CheckBoxTextFilterRegex.UseVisualStyleBackColor = True
        '
        'ListBoxTypeOfSelection
        '
        Me.ListBoxTypeOfSelection.Enabled = False
        Me.ListBoxTypeOfSelection.FormattingEnabled = True
        Me.ListBoxTypeOfSelection.Items.AddRange(New Object() {"Include", "Exclude"})
        Me.ListBoxTypeOfSelection.Location = New System.Drawing.Point(201, 19)
        Me.ListBoxTypeOfSelection.Name = "ListBoxTypeOfSelection"
        Me.ListBoxTypeOfSelection.Size = New System.Drawing.Size(77, 17)
        Me.ListBoxTypeOfSelection.TabIndex = 7
        '
        'LabelTextFilter
        '
        Me.LabelTextFilter.AutoSize = True
        Me.LabelTextFilter.Location = New System.Drawing.Point(8, 160)
        Me.LabelTextFilter.Name = "LabelTextFilter"
        Me.LabelTextFilter.Size = New System.Drawing.Size(50, 13)
        Me.LabelTextFilter.TabIndex = 6
        Me.LabelTextFilter.Text = "TextFilter"
        '
        'TextBoxTextFilter
        '
        Me.TextBoxTextFilter.Location = New System.Drawing.Point(6, 177)
        Me.TextBoxTextFilter.Multiline = True
        Me.TextBoxTextFilter.Name = "TextBoxTextFilter"
        Me.TextBoxTextFilter.Size = New System.Drawing.Size(272, 57)
        Me.TextBoxTextFilter.TabIndex = 5
        '
        'LabelColumnFilter
        '
        Me.LabelColumnFilter.AutoSize = True
        Me.LabelColumnFilter.Location = New System.Drawing.Point(6, 117)
        Me.LabelColumnFilter.Name = "LabelColumnFilter"
        Me.LabelColumnFilter.Size = New System.Drawing.Size(64, 13)
        Me.LabelColumnFilter.TabIndex = 4
        Me.LabelColumnFilter.Text = "ColumnFilter"
        '
        'TextBoxColumnFilter
        '
        Me.TextBoxColumnFilter.Enabled = False
        Me.TextBoxColumnFilter.Location = New System.Drawing.Point(6, 131)
        Me.TextBoxColumnFilter.Name = "TextBoxColumnFilter"
        Me.TextBoxColumnFilter.Size = New System.Drawing.Size(272, 20)
        Me.TextBoxColumnFilter.TabIndex = 3
        '
        'LabelReorder
        '
        Me.LabelReorder.AutoSize = True
        Me.LabelReorder.Location = New System.Drawing.Point(5, 38)
        Me.LabelReorder.Name = "LabelReorder"
        Me.LabelReorder.Size = New System.Drawing.Size(113, 13)
        Me.LabelReorder.TabIndex = 2
        Me.LabelReorder.Text = "Re-order row elements"
        '
        'TextBoxReorder
        '
        Me.TextBoxReorder.Enabled = False
        Me.TextBoxReorder.Location = New System.Drawing.Point(5, 54)
        Me.TextBoxReorder.Name = "TextBoxReorder"
        Me.TextBoxReorder.Size = New System.Drawing.Size(273, 20)
        Me.TextBoxReorder.TabIndex = 1
        '
        'LabelRowFilter
        '
        Me.LabelRowFilter.AutoSize = True
        Me.LabelRowFilter.Location = New System.Drawing.Point(6, 77)
        Me.LabelRowFilter.Name = "LabelRowFilter"
        Me.LabelRowFilter.Size = New System.Drawing.Size(51, 13)
        Me.LabelRowFilter.TabIndex = 2
        Me.LabelRowFilter.Text = "RowFilter"
        '
        'TextBoxRowFilter
        '
        Me.TextBoxRowFilter.Enabled = False
        Me.TextBoxRowFilter.Location = New System.Drawing.Point(6, 93)
        Me.TextBoxRowFilter.Name = "TextBoxRowFilter"
        Me.TextBoxRowFilter.Size = New System.Drawing.Size(272, 20)
        Me.TextBoxRowFilter.TabIndex = 1
        '
        'CheckBoxRetrieveSelection
        '
        Me.CheckBoxRetrieveSelection.AutoSize = True
        Me.CheckBoxRetrieveSelection.Location = New System.Drawing.Point(6, 19)
        Me.CheckBoxRetrieveSelection.Name = "CheckBoxRetrieveSelection"
        Me.CheckBoxRetrieveSelection.Size = New System.Drawing.Size(110, 17)
        Me.CheckBoxRetrieveSelection.TabIndex = 0
        Me.CheckBoxRetrieveSelection.Text = "RetrieveSelection"
        Me.CheckBoxRetrieveSelection.UseVisualStyleBackColor = True
        '
        'ToolStrip2
        '
        Me.ToolStrip2.AutoSize = False
        Me.ToolStrip2.BackColor = System.Drawing.Color.White
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonNewDatabase, Me.ToolStripButtonOpenDatabase, Me.ToolStripSeparator4, Me.ToolStripButtonProfileNew, Me.ToolStripButtonProfileAdd, Me.ToolStripButtonProfileDelete, Me.ToolStripButtonProfileUpdate, Me.ToolStripSeparator5, Me.ToolStripButtonProfileFirst, Me.ToolStripButtonProfilePrevious, Me.ToolStripButtonProfileNext, Me.ToolStripButtonProfileLast, Me.ToolStripSeparator6, Me.ToolStripButtonLoadParsedData, Me.ToolStripButtonMainRunProfile, Me.ToolStripSeparator8, Me.ToolStripButtonExit})
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(874, 48)
        Me.ToolStrip2.TabIndex = 39
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripButtonNewDatabase
        '
        Me.ToolStripButtonNewDatabase.AutoSize = False
        Me.ToolStripButtonNewDatabase.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonNewDatabase.Image = My.Resources.Resources.new_database
        Me.ToolStripButtonNewDatabase.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonNewDatabase.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonNewDatabase.Name = "ToolStripButtonNewDatabase"
        Me.ToolStripButtonNewDatabase.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonNewDatabase.Text = "New Database"
        '
        'ToolStripButtonOpenDatabase
        '
        Me.ToolStripButtonOpenDatabase.AutoSize = False
        Me.ToolStripButtonOpenDatabase.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonOpenDatabase.Image = My.Resources.Resources.load_database
        Me.ToolStripButtonOpenDatabase.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonOpenDatabase.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOpenDatabase.Name = "ToolStripButtonOpenDatabase"
        Me.ToolStripButtonOpenDatabase.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonOpenDatabase.Text = "OpenDatabase"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 48)
        '
        'ToolStripButtonProfileNew
        '
        Me.ToolStripButtonProfileNew.AutoSize = False
        Me.ToolStripButtonProfileNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonProfileNew.Enabled = False
        Me.ToolStripButtonProfileNew.Image = My.Resources.Resources.NewProfile
        Me.ToolStripButtonProfileNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonProfileNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonProfileNew.Name = "ToolStripButtonProfileNew"
        Me.ToolStripButtonProfileNew.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonProfileNew.Text = "New"
        '
        'ToolStripButtonProfileAdd
        '
        Me.ToolStripButtonProfileAdd.AutoSize = False
        Me.ToolStripButtonProfileAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonProfileAdd.Enabled = False
        Me.ToolStripButtonProfileAdd.Image = My.Resources.Resources.add_new
        Me.ToolStripButtonProfileAdd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonProfileAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonProfileAdd.Name = "ToolStripButtonProfileAdd"
        Me.ToolStripButtonProfileAdd.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonProfileAdd.Text = "Add"
        '
        'ToolStripButtonProfileDelete
        '
        Me.ToolStripButtonProfileDelete.AutoSize = False
        Me.ToolStripButtonProfileDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonProfileDelete.Enabled = False
        Me.ToolStripButtonProfileDelete.Image = My.Resources.Resources.delete_profile
        Me.ToolStripButtonProfileDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonProfileDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonProfileDelete.Name = "ToolStripButtonProfileDelete"
        Me.ToolStripButtonProfileDelete.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonProfileDelete.Text = "Delete"
        '
        'ToolStripButtonProfileUpdate
        '
        Me.ToolStripButtonProfileUpdate.AutoSize = False
        Me.ToolStripButtonProfileUpdate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonProfileUpdate.Enabled = False
        Me.ToolStripButtonProfileUpdate.Image = My.Resources.Resources.update
        Me.ToolStripButtonProfileUpdate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonProfileUpdate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonProfileUpdate.Name = "ToolStripButtonProfileUpdate"
        Me.ToolStripButtonProfileUpdate.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonProfileUpdate.Text = "Update"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 48)
        '
        'ToolStripButtonProfileFirst
        '
        Me.ToolStripButtonProfileFirst.AutoSize = False
        Me.ToolStripButtonProfileFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonProfileFirst.Enabled = False
        Me.ToolStripButtonProfileFirst.Image = My.Resources.Resources.to_first_ver3
        Me.ToolStripButtonProfileFirst.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonProfileFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonProfileFirst.Name = "ToolStripButtonProfileFirst"
        Me.ToolStripButtonProfileFirst.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonProfileFirst.Text = "First"
        '
        'ToolStripButtonProfilePrevious
        '
        Me.ToolStripButtonProfilePrevious.AutoSize = False
        Me.ToolStripButtonProfilePrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonProfilePrevious.Enabled = False
        Me.ToolStripButtonProfilePrevious.Image = My.Resources.Resources.previous_ver3
        Me.ToolStripButtonProfilePrevious.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonProfilePrevious.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonProfilePrevious.Name = "ToolStripButtonProfilePrevious"
        Me.ToolStripButtonProfilePrevious.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonProfilePrevious.Text = "Previous"
        '
        'ToolStripButtonProfileNext
        '
        Me.ToolStripButtonProfileNext.AutoSize = False
        Me.ToolStripButtonProfileNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonProfileNext.Enabled = False
        Me.ToolStripButtonProfileNext.Image = My.Resources.Resources.next_ver3
        Me.ToolStripButtonProfileNext.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonProfileNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonProfileNext.Name = "ToolStripButtonProfileNext"
        Me.ToolStripButtonProfileNext.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonProfileNext.Text = "Next"
        '
        'ToolStripButtonProfileLast
        '
        Me.ToolStripButtonProfileLast.AutoSize = False
        Me.ToolStripButtonProfileLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonProfileLast.Enabled = False
        Me.ToolStripButtonProfileLast.Image = My.Resources.Resources.to_last_ver3
        Me.ToolStripButtonProfileLast.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonProfileLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonProfileLast.Name = "ToolStripButtonProfileLast"
        Me.ToolStripButtonProfileLast.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonProfileLast.Text = "Last"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 48)
        '
        'ToolStripButtonLoadParsedData
        '
        Me.ToolStripButtonLoadParsedData.AutoSize = False
        Me.ToolStripButtonLoadParsedData.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonLoadParsedData.Image = My.Resources.Resources.load
        Me.ToolStripButtonLoadParsedData.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonLoadParsedData.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonLoadParsedData.Name = "ToolStripButtonLoadParsedData"
        Me.ToolStripButtonLoadParsedData.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonLoadParsedData.Text = "ToolStripButton17"
        Me.ToolStripButtonLoadParsedData.ToolTipText = "Load Pre-Parsed data file"
        '
        'ToolStripButtonMainRunProfile
        '
        Me.ToolStripButtonMainRunProfile.AutoSize = False
        Me.ToolStripButtonMainRunProfile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonMainRunProfile.Enabled = False
        Me.ToolStripButtonMainRunProfile.Image = My.Resources.Resources.Parse_VER2
        Me.ToolStripButtonMainRunProfile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonMainRunProfile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonMainRunProfile.Name = "ToolStripButtonMainRunProfile"
        Me.ToolStripButtonMainRunProfile.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonMainRunProfile.Text = "ToolStripButton1"
        Me.ToolStripButtonMainRunProfile.ToolTipText = "Run Profile"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 48)
        '
        'ToolStripButtonExit
        '
        Me.ToolStripButtonExit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButtonExit.AutoSize = False
        Me.ToolStripButtonExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonExit.Image = My.Resources.Resources.Exit2
        Me.ToolStripButtonExit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonExit.Name = "ToolStripButtonExit"
        Me.ToolStripButtonExit.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonExit.Text = "Exit"
        '
        'ButtonFileName
        '
        Me.ButtonFileName.Enabled = False
        Me.ButtonFileName.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonFileName.Location = New System.Drawing.Point(678, 69)
        Me.ButtonFileName.Name = "ButtonFileName"
        Me.ButtonFileName.Size = New System.Drawing.Size(34, 20)
        Me.ButtonFileName.TabIndex = 38
        Me.ButtonFileName.Text = "...."
        Me.ButtonFileName.UseVisualStyleBackColor = True
        '
        'LabelExecutionTimeMain
        '
        Me.LabelExecutionTimeMain.AutoSize = True
        Me.LabelExecutionTimeMain.Location = New System.Drawing.Point(757, 55)
        Me.LabelExecutionTimeMain.Name = "LabelExecutionTimeMain"
        Me.LabelExecutionTimeMain.Size = New System.Drawing.Size(102, 13)
        Me.LabelExecutionTimeMain.TabIndex = 37
        Me.LabelExecutionTimeMain.Text = "Execution Time (ms)"
        '
        'LabelFileName
        '
        Me.LabelFileName.AutoSize = True
        Me.LabelFileName.Location = New System.Drawing.Point(409, 54)
        Me.LabelFileName.Name = "LabelFileName"
        Me.LabelFileName.Size = New System.Drawing.Size(51, 13)
        Me.LabelFileName.TabIndex = 37
        Me.LabelFileName.Text = "FileName"
        '
        'TextBoxFileName
        '
        Me.TextBoxFileName.Location = New System.Drawing.Point(406, 70)
        Me.TextBoxFileName.Name = "TextBoxFileName"
        Me.TextBoxFileName.Size = New System.Drawing.Size(267, 20)
        Me.TextBoxFileName.TabIndex = 36
        '
        'GroupBoxAdditionalParameters
        '
        Me.GroupBoxAdditionalParameters.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(203, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.GroupBoxAdditionalParameters.Controls.Add(Me.CheckBoxRemoveLeadingAndTrailingSpaces)
        Me.GroupBoxAdditionalParameters.Controls.Add(Me.LabelSkipWords)
        Me.GroupBoxAdditionalParameters.Controls.Add(Me.TextBoxSkipWords)
        Me.GroupBoxAdditionalParameters.Controls.Add(Me.CheckBoxEndOfDataMatchCase)
        Me.GroupBoxAdditionalParameters.Controls.Add(Me.CheckBoxEndOfDataBlankLine)
        Me.GroupBoxAdditionalParameters.Controls.Add(Me.CheckBoxMergeTablesInOne)
        Me.GroupBoxAdditionalParameters.Controls.Add(Me.CheckBoxMatchWhole)
        Me.GroupBoxAdditionalParameters.Controls.Add(Me.LabelNotes)
        Me.GroupBoxAdditionalParameters.Controls.Add(Me.TextBoxNotes)
        Me.GroupBoxAdditionalParameters.Controls.Add(Me.CheckBoxEndOfDataRegex)
        Me.GroupBoxAdditionalParameters.Controls.Add(Me.LabelGetNLines)
        Me.GroupBoxAdditionalParameters.Controls.Add(Me.TextBoxGetNLines)
        Me.GroupBoxAdditionalParameters.Controls.Add(Me.LabelRelativeLines)
        Me.GroupBoxAdditionalParameters.Controls.Add(Me.TextBoxRelativeLines)
        Me.GroupBoxAdditionalParameters.Controls.Add(Me.LabelReplaceEmptyvaluesWithtext)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

#End Region

End Class
