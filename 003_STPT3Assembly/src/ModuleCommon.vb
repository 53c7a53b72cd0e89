Option Strict On
Option Explicit On
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.DateAndTime

Public Module ModuleCommon
    Public StartingTimes() As String
    Public Finished() As Boolean
    Public TotalFileSize As Long
    Public ExecutedNumber As Integer
    Public OldExecutedNumber As Integer
    Public HaveAnyEntriesChanged As Boolean = False
    Public CurrentLocation As Integer = 1 'used for insert, delete
    Public FileSizeLimitForDisplay As Integer = 100000 '100k
    Public FileSizeLimitForParsing As Integer = 2000000 '2000k

    '** Options for Testing
    Public DisplayResultsInParsedOutputWindow As Boolean = True
    Public DisplayResultsInOutputStructureWindow As Boolean = True
    '*******************************************************************************
    ' These are global variables containing an error number and an error
    ' description. These are set in the procedures whenever an error is caught.
    ' They are used almost exclusively in the functions.  Most other procedures
    ' respond to errors using either an Exit Proc, or a MsgBox... Exit Proc.
    '*******************************************************************************

    Public ErrNum As Short = 99
    Public ErrDesc As String = Nothing
    Public GUIBeingUsed As Boolean = False
    Public DBName As String = Nothing
    Public PersonalFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & IO.Path.DirectorySeparatorChar
    Public OptionsFile As String = PersonalFolder & "STPTOptions.txt"
    Public ParseToFileSourceTextFileName As String = Nothing
    Public DefaultTempDirectory As String = IO.Path.GetTempPath()

End Module
