Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents RichTextBoxFileViewer As STPT_3_GUI.RichTextBoxEx
    Friend WithEvents RichTextBoxLineNumbers As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBoxRelativeLineNumbers As System.Windows.Forms.RichTextBox
    Friend WithEvents TextBoxShowRelativeLines As System.Windows.Forms.TextBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents LabelFileName As System.Windows.Forms.Label
    Friend WithEvents TextBoxFileName As System.Windows.Forms.TextBox
    Friend WithEvents ButtonFileName As System.Windows.Forms.Button
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonProfileNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonProfileDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonProfileUpdate As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonProfileFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonProfilePrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonProfileNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonProfileLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GroupBoxFilter As System.Windows.Forms.GroupBox
    Friend WithEvents ListBoxTypeOfSelection As System.Windows.Forms.ListBox
    Friend WithEvents LabelTextFilter As System.Windows.Forms.Label
    Friend WithEvents TextBoxTextFilter As System.Windows.Forms.TextBox
    Friend WithEvents LabelColumnFilter As System.Windows.Forms.Label
    Friend WithEvents TextBoxColumnFilter As System.Windows.Forms.TextBox
    Friend WithEvents LabelRowFilter As System.Windows.Forms.Label
    Friend WithEvents TextBoxRowFilter As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxRetrieveSelection As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxDatabase As System.Windows.Forms.TextBox
    Friend WithEvents LabelDatabase As System.Windows.Forms.Label
    Friend WithEvents TextBoxGetNDataPoints As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxWordDelimiter As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxWordDelimiterMatchCase As System.Windows.Forms.CheckBox
    Friend WithEvents LabelWordDelimiter As System.Windows.Forms.Label
    Friend WithEvents ToolStripButtonNewDatabase As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonOpenDatabase As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripButtonProfileAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabPageOutputStructure As System.Windows.Forms.TabPage
    Friend WithEvents TreeViewOutputStructure As System.Windows.Forms.TreeView
    Friend WithEvents RichTextBoxLineNumbersOutput As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBoxOutput As STPT_3_GUI.RichTextBoxEx
    Friend WithEvents TabPageOutput As System.Windows.Forms.TabPage
    Friend WithEvents GroupBoxOutputFiles As System.Windows.Forms.GroupBox
    Friend WithEvents LabelDataFileName As System.Windows.Forms.Label

End Class
