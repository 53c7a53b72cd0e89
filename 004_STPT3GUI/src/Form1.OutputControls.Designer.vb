Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents LabelTextFileName As System.Windows.Forms.Label
    Friend WithEvents TextBoxDataFileName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxTextFileName As System.Windows.Forms.TextBox
    Friend WithEvents ButtonBrowseTextFileName As System.Windows.Forms.Button
    Friend WithEvents ButtonClearTextFile As System.Windows.Forms.Button
    Friend WithEvents ButtonClearDataFileName As System.Windows.Forms.Button
    Friend WithEvents ButtonBrowseDataFileName As System.Windows.Forms.Button
    Friend WithEvents GroupBoxSaveTables As System.Windows.Forms.GroupBox
    Friend WithEvents LabelSaveTablesIncrement As System.Windows.Forms.Label
    Friend WithEvents TextBoxTableFileIncrement As System.Windows.Forms.TextBox
    Friend WithEvents LabelSaveTablesStartFrom As System.Windows.Forms.Label
    Friend WithEvents TextBoxtableFileStartFrom As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxSaveDataDelimiter As System.Windows.Forms.GroupBox
    Friend WithEvents LabelSaveDataDelimiterOther As System.Windows.Forms.Label
    Friend WithEvents TextBoxSaveDataDelimiterOther As System.Windows.Forms.TextBox
    Friend WithEvents RadioButtonSaveDataDelimiterComma As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSaveDataDelimiterSemicolon As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSaveDataDelimiterSpace As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSaveDataDelimiterTab As System.Windows.Forms.RadioButton
    Friend WithEvents ToolStripButtonLoadParsedData As System.Windows.Forms.ToolStripButton
    Friend WithEvents TextBoxColumnWidth As System.Windows.Forms.TextBox
    Friend WithEvents LabelColumnWidth As System.Windows.Forms.Label
    Friend WithEvents GroupBoxExcel As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonClearExcelFileName As System.Windows.Forms.Button
    Friend WithEvents LabelWorkbookName As System.Windows.Forms.Label
    Friend WithEvents TextBoxWorkbookName As System.Windows.Forms.TextBox
    Friend WithEvents ButtonBrowseExcelFileName As System.Windows.Forms.Button
    Friend WithEvents LabelWorksheetName As System.Windows.Forms.Label
    Friend WithEvents TextBoxWorksheetName As System.Windows.Forms.TextBox
    Friend WithEvents LabelStartPoint As System.Windows.Forms.Label
    Friend WithEvents TextBoxArrayTopLeft As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxDatabase As System.Windows.Forms.GroupBox
    Friend WithEvents LabelTableName As System.Windows.Forms.Label
    Friend WithEvents TextBoxTableName As System.Windows.Forms.TextBox
    Friend WithEvents ButtonClearDatabaseName As System.Windows.Forms.Button
    Friend WithEvents LabelDatabaseName As System.Windows.Forms.Label
    Friend WithEvents TextBoxDatabaseName As System.Windows.Forms.TextBox
    Friend WithEvents ButtonBrowseDatabaseName As System.Windows.Forms.Button
    Friend WithEvents CheckBoxExcelAppend As System.Windows.Forms.CheckBox
    Friend WithEvents LabelDatabaseType As System.Windows.Forms.Label
    Friend WithEvents CheckBoxOutputToExcel As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxOutputToDatabase As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDatabaseAppend As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxParseAllFilesInDirectory As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxParseAllFiles As System.Windows.Forms.CheckBox
    Friend WithEvents LabelParseFileFilter As System.Windows.Forms.Label
    Friend WithEvents TextBoxParseAllFilesFilter As System.Windows.Forms.TextBox

End Class
