Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBoxColumnLabelUseVariable As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxColumnLabels As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxRowLabels As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxRowLabelsON As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxRowLabelRepeat As System.Windows.Forms.CheckBox
    Friend WithEvents LabelRowLabelsResetValue As System.Windows.Forms.Label
    Friend WithEvents TextBoxRowLabelsResetValue As System.Windows.Forms.TextBox
    Friend WithEvents LabelRowLabelsInitialValue As System.Windows.Forms.Label
    Friend WithEvents TextBoxRowLabelsInitialValue As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxRowLabelsReset As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxRowLabelUseVariable As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxRowLabels As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonPrintPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripParsedOutput As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonOutputPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonOutputPrintPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonOutputFont As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonOutputRunProfile As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonOutputStructureRunProfile As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonOutputStructureFont As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonChangeFont As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDefaultFont As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonRunProfile As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonPageSetup As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonOutputPageSetup As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonOutputDefaultFont As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonOutputStructureDefaultFont As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonMainRunProfile As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonParseAllFilesInFolder As System.Windows.Forms.Button
    Friend WithEvents ButtonParseAllFilesClearRedirFolder As System.Windows.Forms.Button
    Friend WithEvents LabelParseAllFilesRedirFolder As System.Windows.Forms.Label
    Friend WithEvents TextBoxParseAllFilesRedirFolderName As System.Windows.Forms.TextBox
    Friend WithEvents ButtonParseAllFilesSelectRedirFolder As System.Windows.Forms.Button
    Friend WithEvents LabelExecutionTimeMain As System.Windows.Forms.Label
    Friend WithEvents TextBoxExecutionTimeMain As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxExecutionTimeViewer As System.Windows.Forms.TextBox
    Friend WithEvents LabelExecutionTimeViewer As System.Windows.Forms.Label
    Friend WithEvents TextBoxExecutionTimeParsedOutput As System.Windows.Forms.TextBox
    Friend WithEvents LabelExecutionTimeParsedOutput As System.Windows.Forms.Label
    Friend WithEvents TextBoxExecutionTimeOutputStructure As System.Windows.Forms.TextBox
End Class
