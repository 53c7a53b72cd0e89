Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents ButtonParseAllFilesClearFolder As System.Windows.Forms.Button
    Friend WithEvents LabelParseAllFilesFolder As System.Windows.Forms.Label
    Friend WithEvents TextBoxParseAllFilesFolderName As System.Windows.Forms.TextBox
    Friend WithEvents ButtonParseAllFilesSelectFolder As System.Windows.Forms.Button
    Friend WithEvents GroupBoxBatchProcess As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxRunBatch As System.Windows.Forms.CheckBox
    Friend WithEvents LabelProfilesInDatabase As System.Windows.Forms.Label
    Friend WithEvents LabelProfilesinBatchJob As System.Windows.Forms.Label
    Friend WithEvents ButtonPutAllProfilesInBatch As System.Windows.Forms.Button
    Friend WithEvents ButtonPutProfileInBatch As System.Windows.Forms.Button
    Friend WithEvents ButtonDeleteProfileFromBatch As System.Windows.Forms.Button
    Friend WithEvents ButtonDeleteAllProfilesFromBatch As System.Windows.Forms.Button
    Friend WithEvents LabelInsertionPoint As System.Windows.Forms.Label
    Friend WithEvents CheckBoxEndOfDataRegex As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTextFilterRegex As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxWordDelimiterRegex As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxSchedule As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxSchedule As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonClearStartTimes As System.Windows.Forms.Button
    Friend WithEvents LabelStartTimes As System.Windows.Forms.Label
    Friend WithEvents TextBoxStartTimes As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCalendar As System.Windows.Forms.Button
    Friend WithEvents CheckBoxAlterTable As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxProfilesInDatabase As System.Windows.Forms.RichTextBox
    Friend WithEvents TextBoxProfilesInBatchFile As System.Windows.Forms.RichTextBox
    Friend WithEvents TextBoxInsertionPoints As System.Windows.Forms.RichTextBox
    Friend WithEvents ButtonRunBatch As System.Windows.Forms.Button
    Friend WithEvents CheckBoxTextFileAppend As System.Windows.Forms.CheckBox
    Friend WithEvents LabelNotes As System.Windows.Forms.Label
    Friend WithEvents TextBoxNotes As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxMatchWhole As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMergeTablesInOne As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEndOfDataBlankLine As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonViewFile As System.Windows.Forms.Button
    Friend WithEvents ToolStripFileViewer As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonOpenFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonTextFlag As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonStartFlag As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonEndFlag As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDelimiters As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonEndOfData As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonRelativeLines As System.Windows.Forms.ToolStripButton
    Friend WithEvents CheckBoxTextFilterMatchCase As System.Windows.Forms.CheckBox
End Class
