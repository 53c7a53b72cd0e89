' Declares part of the Form1 window class: the designer-declared controls and the form-level state
' that the class's other methods share, such as viewer line positions, five marked text selections
' and profile data. The imports bring threading, ODBC, file and registry types into scope for the
' whole class.
Imports System.Threading
Imports System.Data.Odbc
Imports System.IO
Imports Microsoft.Win32
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets handlers in this class bind to these controls with Handles clauses.
    ''' </summary>
    Friend WithEvents TextBoxPassword As System.Windows.Forms.TextBox
    Friend WithEvents LabelServerName As System.Windows.Forms.Label
    Friend WithEvents CheckBoxCreateTable As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxUseIntegratedAuthentication As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxServerName As System.Windows.Forms.ComboBox
    Friend WithEvents btn_enterRegKey As System.Windows.Forms.Button
    Friend WithEvents lbl_status As System.Windows.Forms.Label
    Friend WithEvents lbl_regStatus As System.Windows.Forms.Label
    Friend WithEvents ComboBoxDatabaseTypes As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_key As System.Windows.Forms.Label
    Friend WithEvents lbl_regKey As System.Windows.Forms.Label
    Friend WithEvents lbl_version As System.Windows.Forms.Label
    Friend WithEvents lbl_patent As System.Windows.Forms.Label

    Public TheFirstVisibleLine As Integer 'First visible line in the file Viewer window 
    ''' <summary>
    ''' This is Int16, unlike its neighbours, so it holds at most 32767.
    ''' </summary>
    Public NumberOfLinesDisplayed As Int16
    Public LastLinesDisplayed As Integer
    Public CurrentLineNumber As Integer

    Dim TextFlagLineNumber As Integer 'added these to hold the Text Flag selection points for On Line Upadates
    ''' <summary>
    ''' Each of the five markers (text flag, start flag, end flag, end of data, delimiter) is kept
    ''' as a start, a length and the selected string, so the three fields describe one selection
    ''' together.
    ''' </summary>
    Public TextFlagSelectionStart As Integer
    Public TextFlagSelectionlength As Integer
    Public TextFlagSelection As String
    Public StartFlagSelectionStart As Integer
    Public StartFlagSelectionlength As Integer
    Public StartFlagSelection As String
    Public EndFlagSelectionStart As Integer
    Public EndFlagSelectionlength As Integer
    Public EndFlagSelection As String
    Public EndofDataSelectionStart As Integer
    Public EndofDataSelectionlength As Integer
    Public EndofDataSelection As String
    Public DelimiterSelectionStart As Integer
    Public DelimiterSelectionlength As Integer
    Public DelimiterSelection As String

    Private m_nFirstCharOnPage As Integer
    Dim EntireDatabaseContents As String
    ''' <summary>
    ''' This array starts as Nothing until it is assigned, so reading its length before that throws.
    ''' </summary>
    Dim CollectedProfileParameters() As String
    Dim SelectedProfile As String
    Dim PrintFile As RichTextBoxEx
    Dim MaxFileSize As Long
    Dim WhichFileInViewerWindow As String
    ''' <summary>
    ''' Both arrays also start as Nothing until assigned.
    ''' </summary>
    Dim DisplayRN() As String
    Dim DisplayPLF() As String
    Public OriginalSpacing As Integer
    Public OriginalRight As Integer
    Public OriginalLeft As Integer
    Dim prevTab As Integer
    Dim OfResult As DialogResult
End Class
