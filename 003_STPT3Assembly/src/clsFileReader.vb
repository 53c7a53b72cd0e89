Option Strict Off
Option Explicit On

Imports System.IO
Imports ADODB
Imports System.Text.RegularExpressions
Imports ADOX
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Threading
Imports System.ComponentModel
Imports System.Security.Permissions
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Partial Public Class clsFileReader
    'PRIVATE AND PUBLIC VARIABLES AND PROPERTIES
#Region "CBasicClass Private and Public Variables and Properties"

#Region "Private Constants"

    '-------------------------------------------------
    ' declarations

    Private Const ArrayListInitialCapacity As Integer = 1000 * 10
    Private Const DefaultLongNoEntry As Integer = -1


    '-------------------------------------------------
    ' Zero

    Private Const Zero As Byte = 0
    Private Const [EmptyString] As String = ""

    '----------------------------------------------------
    ' Mode consts
    Private Const [TextModeConst] As Byte = 1
    ''' <summary>
    ''' GetLines compares Mode with this value to turn on per-block line counts.
    ''' </summary>
    Private Const [TableModeConst] As Byte = 2

    '----------------------------------------------------
    ' Process and window message consts
    Private Const SYNCHRONIZE As Integer = &H100000
    ''' <summary>
    ''' Win32 values: SYNCHRONIZE and PROCESS_TERMINATE are access rights for OpenProcess, and
    ''' WM_CLOSE is a message for PostMessage.
    ''' </summary>
    Private Const PROCESS_TERMINATE As Integer = &H1
    Private Const WM_CLOSE As Integer = &H10

#End Region

#Region "API Declarations"

    ''' <summary>
    ''' Fills ProcessId with the id of the process that owns hWnd; the return value is the thread
    ''' id.
    ''' </summary>
    Public Declare Function GetWindowThreadProcessId Lib "user32.dll" (ByVal hWnd As IntPtr, ByRef ProcessId As Integer) As Integer
    Private Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    Private Declare Function OpenProcess Lib "kernel32" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal dwProcessId As Integer) As Integer
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer
    Private Declare Function TerminateProcess Lib "kernel32" (ByVal hProcess As Integer, ByVal uExitCode As Integer) As Integer
    Private Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

#End Region

#Region "General Private Variables/Objects"
    '------------------------------------------------------------------------------------
    '                                 GENERAL PRIVATE OBJECTS
    '------------------------------------------------------------------------------------

    '------------------------------------------------
    ' The path and filename of the file

    Private m_strFile As String
    '-------------------------------------------------
    ' The text stream object to be used when parsing is
    ' performed

    Private m_ts As Interop.Scripting.StrongNamed.TextStream
    '------------------------------------------------
    ' The file system object

    Private m_fo As Interop.Scripting.StrongNamed.FileSystemObject
    '-------------------------------------------------
    ' The file object

    Private m_file As Interop.Scripting.StrongNamed.File
    '-------------------------------------------------
    ' The current line

    Private m_strCurrLine As String
    '-------------------------------------------------
    ' The current line number

    Private m_nLine As Integer
    ' Private variable to store whether or not there is an existing UserFormTempFile in the Windows TEMP directory.
    Private TempFileWritten As Boolean
    ' Maximum length of Dictionary Key strings for column, line, loc variables
    Private MaxLineColLocStorage As Integer
    ' Maximum length of string values stored in Dictionary
    Private MaxLineStorage As Integer

    '--------------------------------------------------
    '-------------Misc. Private Constants -------------
    '--------------------------------------------------

    Private TF As String

    '--------------------------------------------------
    '-------------Misc. Private Variables -------------
    '--------------------------------------------------

    ' Value of .SF in parsing profile

    Private SF As String

    ' Value of .EF in parsing profile

    Private EF As String
    Private TFO As String
    Private SFO As String
    Private EFO As Integer
    Private TD As Boolean
    Private SD As Boolean
    Private CD As Boolean
    Private SCD As Boolean

    '------------------------------------------
    '                Miscellaneous
    '------------------------------------------
    ' Value of the .ALNums of the data label profile:
    Private AL As String

    Private ALNums() As String

    ' TextFlagOccurrences will store the line numbers which
    ' correspond to the occurrences of the text flag within
    ' the text file.  These values will be 1 less than what
    ' the true line number should be to efficiently make use
    ' of the GetLines function.
    Private TextFlagOccurrences() As String

    ' StartFlagOccurrences will store the line numbers which
    ' correspond to the start flags occurrences within
    ' the text file.  These values will be 1 less than what
    ' the true line number should be to efficiently make use
    ' of the GetLines function.
    Private StartFlagOccurrences() As String

    ' GetNLinesVector is a string array which will store the
    ' individual components of GetNLines if GetNLines is in the
    ' form of a vector (Example: GetNLines = "1-4")

    Private GetNLinesVector() As String

    '-------------------------------------------------
    '------ Terminating Condition Parsing Options. ------
    '-------------------------------------------------

    ' ReachedMax will indicate when the number of lines/words being parsed from
    ' the file has reached maximum number of lines/words.
    Private ReachedMax As Boolean

    ' ExceedsMax will indicate when the number of lines/words being parsed from
    ' the file has exceeded the maximum number of lines/words
    Private ExceedsMax As Boolean

    Private GetN As Integer
    ' GetNData will indicate the number of words which must be read (per line) before
    ' reading stops
    Private GetNData As Integer

    ' LinesRelative will store the number of lines a value is located (either above
    ' or below).  The value should be negative if LinesRelative should be located above
    ' and the value should be positive if LinesRelative should be located below
    Private LinesRelative As Integer


    Private FN As String

    ' GetNLines will store the value of the .GNL string of the parsing profile:
    Private GNL As String

    ''' <summary>
    ''' Line numbers, one per line, at which a block ends. GetLines reads this and then empties it.
    ''' </summary>
    Private EndFlagLineNumbers As Text.StringBuilder

    ''' <summary>
    ''' Line numbers, one per line, that end a block whose start and end lines match. GetLines reads
    ''' from the second entry and then empties this.
    ''' </summary>
    Private TextFlagLineNumbers As Text.StringBuilder

    ''' <summary>
    ''' One word count per finished block, each followed by a line break. It is emptied at the start
    ''' of every GetLines call.
    ''' </summary>
    Private RealGetNData As Text.StringBuilder

    ''' <summary>
    ''' Pattern that GetLines compiles into RegExObject to split lines into words.
    ''' </summary>
    Private RegExDelimString As String

    ''' <summary>
    ''' Rebuilt from RegExDelimString at the start of each GetLines call.
    ''' </summary>
    Private RegExObject As Regex

    ' RegExReturnArray is used to hold the return value of split for regular expression objects
    Public RegExReturnArray() As String

    Private StrRet As String

    Public Result As Object

    Public TableRank As Byte

    Private CatchException As Exception

    Private TempDir As String

    ' PreProcessedTempFileName stores the filename of the File Reader before any sort of manipuated text file before any
    ' text has been removed or appended to the file

    Public PreProcessedTempFileName As String


    '---------------------------------------------------
    '------------ Modification Private Variables/Objects -------------------
    '---------------------------------------------------

    Public PostProcessedTempFileName As String

    ' ParsingMode Will store the value of the Parse Mode to
    ' be called by a main program upon instantiation of
    ' with the CBasicClass.  This allows modification between
    ' the 4 basic text retrieval functions in the class (GetDataFrom, GetText..)
    Private ParsingMode As Byte

    ' TableCounter will keep track of the number of words
    ' which exist on a particular line in the file.
    Private TableCounter As Integer

    ''' <summary>
    ''' Kept-line count per block in table mode, set by GetLines.
    ''' </summary>
    Private TableLineNumberData() As String

    '-----------------------------------------------------------
    ' Standalone Parsing Profile Options
    '-----------------------------------------------------------

    ' RS will determine whether string selection is set on or off
    ' A value of TRUE indicates that string selection is turned ON. A value
    ' or false indicates that string selection is turned OFF.
    Private RS As Boolean

    ' RF will store the value of the .ReadingFormat string of the parsing profile:
    ' Added to Object 8/17/98
    Private RF As String
    Private CF As String

    ' TFF will store the value of the .TextFilter string of the parsing profile:

    Private TFF As String

    ' SI will determine whether or not excluding or including
    ' lines of data is set on
    ' A value of TRUE comes from an .SE of 0 or not specified in the parsing profile and a
    ' value of FALSE comes from an .SE of -1

    Private SI As Boolean

    '--------------------------------------------------------------------------------------
    ' Modification October 8th, 2002
    ' EntireDatabaseContentsArray will store the complete contents of the database in the form
    ' of a string array.  This variable is a By-Product of a To-Do modification made earlier,
    ' but this documentation and wouldn't work at it's implementation

    Private EntireDatabaseContentsArray() As String
    '--------------------------------------------------------------------------------------

    '--------------------------------------------------------------------------------------
    ' Modification 1/23/2003
    ' Variable to store whole database contents as one long string
    Private EntireDatabaseContents As String

    Private RepairEntireDatabaseContentsArray() As String

    Private RepairEntireDatabaseContents As String
    '--------------------------------------------------------------------------------------

    ' CurrentProfile will keep track of the current profile being parsed.  This is important
    ' in order to make sure that the correct profile is being parsed.
    Private CurrentProfile As String

    ' CollectedProfileParameters contains all of the parameters used to parse a file for a profile.
    ' Each type of parameter is seperated by double pipes "||".  The first instance of the collected profile parameters
    ' is only present to indicate that there is at least one instance of the collected profile parameters

    Private CollectedProfileParameters() As String

    ' AL will store a value of TRUE if .AL=-1 and a value of false if .AL=0 in the parsing profile
    Private ALN As Boolean


    '--------------------------------------------------------------
    ' Case Sensitivity Booleans
    '--------------------------------------------------------------

    Private EFMC As Boolean
    Private SFMC As Boolean
    Private TFMC As Boolean

    Private EFRegex As Boolean
    Private SFRegex As Boolean
    Private TFRegex As Boolean

    '--------------------------------------------------------------

    '--------------------------------------------------------------
    ' Variables to store the different choices of .NOTE and .EMPTY in[parsing profile
    '--------------------------------------------------------------

    Private Note As String
    Private EmptyWithText As String

    ' LNL will store the value of the .LNL option of the parsing profile:

    ' INSERTED 8/21/98

    Private LNL As Boolean

    '----------------------------------------------------------------
    ' Errors Flags

    ' WordDelim will store the value of the .WD string of the parsing profile:
    Private WordDelim As String

    ' WordDelims will store all of the word delimiters of the Parsing profile in one array split by "" string
    Private WordDelims() As String
    Private KeepConDelim As Boolean

    ' ProfileIndexInArray is used to store the number of profiles which have already been used to
    ' parse particular data.  The variable will be reset as soon as all of the data for the first profile has
    ' been parsed successfully.  The value will be incremented by 1 for each profile which is sucessfully parsed.

    Private ProfileIndexInArray() As Short

    '**********************************************************************
    '                  Variables added after 11.3.15 beta
    '**********************************************************************

    ' RLabels, CLabels, and TLabels store the labels of the row, column, and Table values.  These are
    ' extracted either directly from the parsing profiles or from their corresponding rows within the
    ' data label profile.
    Public RLabels() As String
    Public CLabels() As String
    Public TLabels() As String
    Public PLabels() As String

    Private Separator As String

    Private DatabaseRepaired As Boolean

    Private ProfileNumber As Short

    Private TFN As String

    Private DFN As String
    Private SDD As String

    ' SFrom and Incr store the .SF and .INCR values of the data value profile
    Private SFrom As Integer

    Private Incr As Integer


    ' CW will store the value of the .CW from the data header profile
    Private CW As String

    ' ColumnWidths will store the column widths of each of the values of a fixed width data label profile.
    Private ColumnWidths() As String

    ' RegExStringFixedWidth will store the string which will be passed into regex (.NET)
    Private RegExStringFixedWidth As String

    ' StoreTableCount, StoreRowCount, StroreProfileCount, will store the current number of row, table and profile values
    ' from working with the data label profile
    Private StoreRowCount, StoreTableCount, StoreProfileCount As Integer

    ''' <summary>
    ''' File line number of each kept line, in the same order as the returned text.
    ''' </summary>
    Private LinesInFile() As Integer

    Private TotalRunTime As Long

    Private ParseStopwatch As Stopwatch

    '------------------------
    'DirectoryFileList
    '------------------------

    Public DirectoryFileSizes() As Long

    Public DirectoryFileNames() As String

    Public DirectoryFileCreationTimes() As Date

    Public DirectoryFileExtensions() As String

    Public DirectoryFileFullNames() As String

    Public DirectoryFileIsReadOnly() As Boolean

    Public DirectoryFileLastAccessTimes() As Date

    Public DirectoryFileLastWriteTimes() As Date

    '----------------------------------
    ' Single File Parsing Parameters
    '----------------------------------
    Private MaxExecTime, LowestMaximumExecutionTime As Long
    Private NumScheds As Integer
    Private STimes, FFilter As String
    Private WTExcel, WTDatabase As Boolean
    Private WBName, WSName As String
    Private ArrayTL As String
    Private TName As String
    Private AlterTab As Boolean
    Private ColOff, RowOff As Integer
    Private MaxFSize As Long

    '----------------------------------
    ' Parse All Files
    '----------------------------------
    Private PAllFiles As Boolean
    Private NumberOfVars As Integer, VariableCurrentValue As Integer
    Private UV As Boolean
    Private ProfilesInBatch() As String
    Private POB As String
    Private INSPS As String
    Private InsertionPs() As String
    Private ParseFileFilter As String
    ''' <summary>
    ''' TFilterRegex True makes GetLines treat TextFilter as a regex pattern instead of plain text.
    ''' </summary>
    Private EODRegex, WDRegex, TFilterRegex As Boolean
    Private ParseAllFilesFolder As String
    Private RBatch As Boolean
    Private ExAppend As Boolean
    Private DBAppend As Boolean
    Private FoundValue As String

    ' DefaultMaxFileSize will represent the maximum filesize allowable for the ParseAllFiles subroutine
    ' in case the file being parsed somehow increases in size before each specific sub routine is called.

    Private DefaultMaxFileSize As Long

    '-------------------------------------------
    ' WriteStartIndex
    '-------------------------------------------

    Private WriteStartIndex As Integer
    Private TFAppend As Boolean

    'FOR DIAGNOSTIC.frm
    Private LastRowVariableUpdated As Integer
    Private LastColumnVariableUpdated As Integer
    Private LastTableVariableUpdated As Integer
    Private LastProfileVariableUpdated As Integer

    ' RealGetNDataPoints is an index which considers every data point between LinesRelative and GetN
    ' whether in a table or not
    Private RealGetNDataPoints As Integer

    Private ODBName As String

    Private StartMax As Integer

    Private MW As Boolean

    ' MTB represents MoveT Belowtrue/matfalse (false is only allowed with the GetTextFromLines function).  In the
    ' GetTextFromlines function, a value of true is only allowed, otherwise, an error occurs.

    Private MTB As Boolean

    Private TempArrayRows As Integer

    ' StartFlagCounterGroup represents a group number of all of the lines that are grouped together.
    ' For example, let's say the start flag was "SAMPLE" and the parsing profile specified that the
    ' original data programs select all of the text occuring between each instance of the text flag:

    ' SAMPLE 1
    ' SF
    ' SAMPLE 2
    ' SF
    ' SAMPLE 3
    ' SF

    ' On program activation, three tables would be created.

    ' Data label profiles, for example, would have repeating table titles:

    ' SAMPLE 1
    ' .STT=0
    ' SAMPLE 2
    ' .STT=0
    ' SAMPLE 3
    ' .STT=0

    ' Group 1 would contain the getN data collected from after SAMPLE 1, group 2 would have
    ' all of the data after SAMPLE 2 (much like a Pivot Table in MS Excel, or like a grouping
    ' in MS Access.

    Private StartFlagCounterGroup As Integer

    Private EOBL As Boolean

    Private TFilMC As Boolean
    Private EODMC As Boolean
    Private WDMC As Boolean


    Private SchedON As Boolean

    Private SkWor As String


    Private ValueToSearchFor As Integer


    Private ParseToF As Boolean


    '---------------------------------
    ' ParseToFDD
    '---------------------------------

    Private ParseToFDD As String


    Private ParseToFFN As String

    Private ParseToFTD As Boolean

    Private ParseToFTDT As String


    '----------------------------------
    ' RealGTD
    '----------------------------------

    Private RealGTD As Long

    '-------------------------------------------

    '-------------------------------------------
    ' SaveUserFormFile file stream
    '-------------------------------------------

    Private UBoundR As Integer

    Private ProfilesInThisBatch() As String
    Private InsertionPointsInThisBatch() As String

    '------------------------------------------
    ' RepeatOnOff
    '------------------------------------------

    Private RepeatOnOff As Boolean


    '-----------------------------------------------
    ' RepeatH, RepeatD, RepeatW, RepeatM
    '-----------------------------------------------

    Private RepeatH, RepeatD, RepeatW, RepeatM As Boolean

    '-----------------------------------------------
    ' SchedNE, SchedEA, SchedEAO
    '------------------------------------------------

    Private SchedNE, SchedEA As Boolean

    Private SchedEAO As Integer

    '-----------------------------------------------
    ' RowLabelCurrentValue
    '-----------------------------------------------

    Private RowLabelCurrentValue As Integer


    Private ColumnLabelCurrentValue As Integer

    '------------------------------------------------
    ' IVRL and RVRL
    '------------------------------------------------

    Private IVRL, RVRL, IVCL, RVCL As Integer

    '-----------------------------------------------
    ' ResetRL
    '-----------------------------------------------

    Private ResetRL, UseVRL, RepeatRL As Boolean

    Private ResetCL, UseVCL, RepeatCL As Boolean


    '-----------------------------------------------
    ' RLON and CLON
    '-----------------------------------------------

    Private RLON, CLON As Boolean

    '-----------------------------------------------
    ' PAllFilesPPO
    '-----------------------------------------------

    Private PAllFilesPPO As PostParseOptions

    Private ParseAllFilesRedirFolder As String


    Private PAllFilesO As Boolean


    Private ROE As String

    Private InvalidEntryCode As Short

    Private ClassTimer As System.Timers.Timer


    Private RLTS As Boolean

    Private ReadOnly SNlength As Integer
    Private ReadOnly DemoSNlength As Integer
    Private SQLServerName As String
    Private SQLSchemaName As String
    Private SQLUserName As String
    Private SQLPassword As String
    Private SQLUseIntegratedAuthentication As Boolean
    Private CreateTab As Boolean


#End Region

    'PUBLIC PROPERTIES

#Region "Public Properties"

    Private db_Type As DatabaseType
#End Region

#End Region

#Region "Methods"

    ''' <summary>
    ''' MemberwiseClone is shallow, so arrays, builders, the regex and COM objects are shared with
    ''' the original.
    ''' </summary>
    Public Function Clone() As clsFileReader
        Return CType(MemberwiseClone(), clsFileReader)
    End Function

    ''' <summary>
    ''' FileNotFoundException becomes error 7, FileLoadException error 23, and any other error 199.
    ''' ModuleCommon.ErrNum is set before each throw. m_fo must be set before this runs.
    ''' </summary>
    Private Sub OpenFile(ByVal strFile As String)
        Try
            m_file = m_fo.GetFile(strFile)
        Catch ex As ErrorChecking.MyException
            Throw ex
        Catch ex As System.IO.FileNotFoundException
            ModuleCommon.ErrNum = 7
            Dim NotFoundException As New ErrorChecking.MyException(ModuleCommon.ErrNum)
            Throw NotFoundException
        Catch ex As System.IO.FileLoadException
            ModuleCommon.ErrNum = 23
            Dim LoadException As New ErrorChecking.MyException(ModuleCommon.ErrNum)
            Throw LoadException
        Catch
            ModuleCommon.ErrNum = 199
            Dim GeneralException As New ErrorChecking.MyException(ModuleCommon.ErrNum)
            Throw GeneralException
        End Try
    End Sub

    ''' <summary>
    ''' Only the File reference is cleared; no stream is closed here.
    ''' </summary>
    Private Sub CloseFile()
        Try
            m_file = Nothing
        Catch ex As ErrorChecking.MyException
            Throw ex
        Catch
            ModuleCommon.ErrNum = 199
            Dim GeneralException As New ErrorChecking.MyException(ModuleCommon.ErrNum)
            Throw GeneralException
        End Try
    End Sub

    ''' <summary>
    ''' Reads m_file once, front to back, keeping lines from the blocks that LineNums describes. It
    ''' returns the kept lines joined by line breaks, or Nothing when ParseToFile sends them to
    ''' ModuleCommon.ParseToFileSourceTextFileName. It also fills LinesInFile, RealGetNData,
    ''' TableLineNumberData and UBoundR.
    ''' </summary>
    Private Function GetLines(ByRef LineNums As ArrayList) As String
        Dim FlagPosition, EndLine, StartLine, LinesKept As Integer
        Dim NewLineLength As Short
        Dim EndFlagIndex As Integer
        Dim ReturnText As String
        Dim LineInBlock As Integer
        Dim ParsedText As Text.StringBuilder
        Dim NLines As String
        Dim LineNumIndex As Integer
        Dim MoreLineNums As Boolean
        Dim EODIndex As Short
        Dim LinesInFileIndex As Integer
        Dim CurrentLine As Integer = 1
        Dim CurrentText As String = ""
        Dim RelativeOffset As Integer
        Dim ParseFileFSO, SpareFSO As Interop.Scripting.StrongNamed.FileSystemObject
        Dim ParseFileStream As Interop.Scripting.StrongNamed.TextStream = Nothing
        SpareFSO = New Interop.Scripting.StrongNamed.FileSystemObject
        ParsedText = New Text.StringBuilder
        Dim WordCount, BlockCounter As Integer
        Dim EndOfDataFound, GetNReached, MaxReached, HasEndLine, EndOfBlock, GetNDataAppended, KeepLine As Boolean
        Dim TableCounts As New Text.StringBuilder
        LineNumIndex = 0
        MoreLineNums = True
        RelativeOffset = LinesRelativeToTextFlag
        NLines = GetNLines
        LineInBlock = 1
        LinesInFileIndex = 0
        BlockCounter = 0
        EndOfBlock = False
        RegExObject = New Regex(RegExDelimString)
        ' Index 0 of the text flag list is never used to end a block.
        Dim TextFlagIndex As Integer = 1
        EndFlagIndex = 0
        GetNDataAppended = False
        ParseFileFSO = New Interop.Scripting.StrongNamed.FileSystemObject
        ReturnText = Nothing
        HasEndLine = False
        KeepLine = False
        Dim EndFlagLines(), EODFlags(), TextFlagLines() As String
        Dim EODOptions As RegexOptions
        Dim SkippedWords() As Integer
        Dim FilterOptions As RegexOptions
        Dim NoTextException, RethrownException, GeneralException As ErrorChecking.MyException
        Try
            ' The flag lists are read and their builders emptied at once, so each call works only
            ' from the numbers gathered since the previous call. RealGetNData is refilled with one
            ' word count per finished block.
            EODFlags = Split(EndOfData, vbCrLf)
            EndFlagLines = Split(EndFlagLineNumbers.ToString(), vbCrLf)
            TextFlagLines = Split(TextFlagLineNumbers.ToString(), vbCrLf)
            TextFlagLineNumbers.Remove(0, TextFlagLineNumbers.Length)
            EndFlagLineNumbers.Remove(0, EndFlagLineNumbers.Length)
            RealGetNData.Remove(0, RealGetNData.Length)
            If Not IsNothing(LineNums) Then
                If ParseToFile Then
                    ' The output file is created if absent and overwritten if present, and it is
                    ' written as ASCII (TristateFalse).
                    ParseFileStream = ParseFileFSO.OpenTextFile(ModuleCommon.ParseToFileSourceTextFileName, Interop.Scripting.StrongNamed.IOMode.ForWriting, True, Interop.Scripting.StrongNamed.Tristate.TristateFalse)
                    UBoundR = -1
                End If
                m_ts = m_file.OpenAsTextStream(Interop.Scripting.StrongNamed.IOMode.ForReading, Interop.Scripting.StrongNamed.Tristate.TristateUseDefault)
                NewLineLength = CShort(Len(vbCrLf))
                Do While MoreLineNums And Not m_ts.AtEndOfStream
                    KeepLine = False
                    MoreLineNums = False
                    ' A "*" entry carries the start line of the next block, so "12*" gives 12, and
                    ' it clears any end line. Entries without "*" leave StartLine as it was.
                    If InStr(CStr(LineNums(LineNumIndex)), "*") <> 0 Then
                        StartLine = CInt(Val(Replace(CStr(LineNums(LineNumIndex)), "*", "")))
                        EndLine = -1
                        LineNumIndex += 1
                    End If
                    WordCount = 0
                    HasEndLine = False
                    If LineNums.Count - 1 >= LineNumIndex AndAlso InStr(CStr(LineNums(LineNumIndex)), ":") <> 0 Then
                        EndLine = CInt(Val(LineNums(LineNumIndex + 1)))
                        LineNumIndex += 2
                        HasEndLine = True
                    End If
                    ' Another block is read only while entries remain and the stream still has
                    ' lines.
                    If LineNums.Count - 1 >= LineNumIndex Then
                        MoreLineNums = True
                    End If
                    StartLine += RelativeOffset
                    ' TextStream.Line is the 1-based number of the next line to be read. After
                    ' this loop the next ReadLine returns line CurrentLine, and that is the number
                    ' LinesInFile records for a kept line.
                    Do While CurrentLine < StartLine And Not m_ts.AtEndOfStream
                        m_ts.SkipLine()
                        CurrentLine = m_ts.Line
                    Loop
                    ' An end flag line already reached during the skip is stepped over once before
                    ' the block starts.
                    If EndFlagIndex <= UBound(EndFlagLines) AndAlso CurrentLine >= Val(EndFlagLines(EndFlagIndex)) Then
                        EndFlagIndex += 1
                    End If
                    MaxReached = False
                    LineInBlock = 1
                    TableCounter = 0
                    EndOfDataFound = False
                    Do While Not MaxReached And Not EndOfDataFound And Not EndOfBlock And Not m_ts.AtEndOfStream
                        If m_ts.AtEndOfStream Then
                            EndOfBlock = True
                        Else
                            CurrentText = m_ts.ReadLine()
                        End If
                        If EndOfDataBlankLine And CurrentText = "" Then
                            FlagPosition = 1
                        ElseIf EOD <> "" Then
                            FlagPosition = 0
                            For EODIndex = 0 To CShort(UBound(EODFlags))
                                ' MatchWhole compares the whole line with each flag. Otherwise a
                                ' flag may occur anywhere in the line, as plain text or, with
                                ' EndOfDataRegex, as a pattern.
                                If MatchWhole Then
                                    If CurrentText = EODFlags(EODIndex) Then
                                        FlagPosition = 1
                                        Exit For
                                    End If
                                Else
                                    If Not EndOfDataRegex Then
                                        If EndOfDataMatchCase Then
                                            FlagPosition = InStr(CurrentText, EODFlags(EODIndex), CompareMethod.Binary)
                                        Else
                                            FlagPosition = InStr(CurrentText, EODFlags(EODIndex), CompareMethod.Text)
                                        End If
                                    Else
                                        If Not EndOfDataMatchCase Then
                                            EODOptions = RegexOptions.IgnoreCase
                                        Else
                                            EODOptions = RegexOptions.None
                                        End If
                                        If Regex.IsMatch(CurrentText, EODFlags(EODIndex), EODOptions) Then
                                            FlagPosition = 1
                                        Else
                                            FlagPosition = 0
                                        End If
                                    End If
                                    If FlagPosition <> 0 Then
                                        Exit For
                                    End If
                                End If
                            Next
                        Else
                            FlagPosition = 0
                        End If
                        ' A line that hits end of data is never kept. It ends the block and
                        ' records the word count so far, unless this line already recorded it.
                        If FlagPosition <> 0 Then
                            TextFlagIndex += 1
                            KeepLine = False
                            EndOfDataFound = True
                            EndOfBlock = True
                            If Not GetNDataAppended Then
                                RealGetNData.Append(CStr(WordCount) & vbCrLf)
                            End If
                            If EndFlagIndex <= UBound(EndFlagLines) Then
                                If CurrentLine >= Val(EndFlagLines(EndFlagIndex)) And Not Val(EndFlagLines(EndFlagIndex)) = 0 Then
                                    EndFlagIndex += 1
                                End If
                            End If
                        Else
                            KeepLine = True
                            If GetNData <> 0 Then
                                SkippedWords = WordsToIncludeOrExclude(RegExObject.Split(CurrentText), SkipWords)
                                If Not IsNothing(SkippedWords) Then
                                    ' Words are the pieces RegExObject.Split returns, less those
                                    ' WordsToIncludeOrExclude returns for SkipWords. For example,
                                    ' "a b c" split on spaces with one skipped word counts 2.
                                    WordCount = WordCount + (UBound(RegExObject.Split(CurrentText)) + 1) - (UBound(SkippedWords) + 1)
                                Else
                                    WordCount = WordCount + UBound(RegExObject.Split(CurrentText)) + 1
                                End If
                                ' In word mode the block ends on the line whose running count
                                ' reaches GetNData, and that line is kept. With LookNextLine False
                                ' the first line read ends the block. A GetNData of -1 never ends
                                ' a block here.
                                If (WordCount >= GetNData Or Not LookNextLine) And Not GetNData = -1 Then
                                    GetNReached = True
                                    EndOfDataFound = True
                                    KeepLine = True
                                    GetNDataAppended = True
                                    RealGetNData.Append(CStr(WordCount) & vbCrLf)
                                    TextFlagIndex += 1
                                Else
                                    GetNReached = False
                                    MaxReached = False
                                End If
                            Else
                                MaxReached = False
                                If GetNLines <> Nothing Then
                                    ' LineInBlock counts every line read in the block from 1, kept
                                    ' or not. Ranges in GetNLinesVector are therefore positions
                                    ' within the block, not file line numbers. A GetNLines of "-1"
                                    ' keeps every line.
                                    If IsInRange(LineInBlock, GetNLinesVector) Or GetNLines = "-1" Then
                                        KeepLine = True
                                        If ReachedMax Then
                                            MaxReached = True
                                        End If
                                    Else
                                        KeepLine = False
                                    End If
                                End If
                            End If
                            ' When the filter runs, its outcome alone sets KeepLine. SI True keeps
                            ' only matching lines, and SI False keeps only non-matching ones.
                            If RetrieveSelection AndAlso TextFilter <> "" Then
                                If Not TFilterRegex Then
                                    If TextFilterMatchCase Then
                                        FlagPosition = InStr(CurrentText, TextFilter, CompareMethod.Binary)
                                    Else
                                        FlagPosition = InStr(CurrentText, TextFilter, CompareMethod.Text)
                                    End If
                                Else
                                    If Not TextFilterMatchCase Then
                                        FilterOptions = RegexOptions.IgnoreCase
                                    Else
                                        FilterOptions = RegexOptions.None
                                    End If
                                    If Regex.IsMatch(CurrentText, TextFilter, FilterOptions) Then
                                        FlagPosition = 1
                                    Else
                                        FlagPosition = 0
                                    End If
                                End If
                                If (FlagPosition = 0 And SI) Or (Not FlagPosition = 0 And Not SI) Then
                                    KeepLine = False
                                Else
                                    KeepLine = True
                                End If
                            End If
                            If KeepLine Then
                                LinesKept += 1
                                If Not ParseToFile Then
                                    ParsedText.Append(CurrentText & vbCrLf)
                                Else
                                    ParseFileStream.WriteLine(CurrentText)
                                    ' UBoundR ends as the index of the last line written, or -1 if
                                    ' none was written.
                                    UBoundR += 1
                                End If
                                If Not ParseToFile Then
                                    ' Grows LinesInFile in steps, so 100 slots with a
                                    ' StartMaxLines of 100 become 199. LinesInFile must be
                                    ' allocated before the first kept line, since UBound is taken
                                    ' on it.
                                    If LinesInFileIndex > UBound(LinesInFile) Then
                                        Array.Resize(LinesInFile, StartMaxLines + UBound(LinesInFile))
                                    End If
                                    LinesInFile(LinesInFileIndex) = CurrentLine
                                End If
                                ' The index also counts lines written to the parse file, although
                                ' LinesInFile is filled only in memory mode.
                                LinesInFileIndex += 1
                            End If
                            If Not ReachedMax Then
                                EndOfBlock = False
                                ' A zero or blank entry (Val gives 0) never ends a block here.
                                ' Text flag lines end a block only when StartLine equals EndLine.
                                If EndFlagIndex <= UBound(EndFlagLines) AndAlso (CurrentLine >= Val(EndFlagLines(EndFlagIndex)) And Not Val(EndFlagLines(EndFlagIndex)) = 0) Then
                                    EndFlagIndex += 1
                                    EndOfBlock = True
                                    If Not GetNDataAppended Then
                                        RealGetNData.Append(CStr(WordCount) & vbCrLf)
                                    End If
                                ElseIf TextFlagIndex <= UBound(TextFlagLines) AndAlso (CurrentLine >= Val(TextFlagLines(TextFlagIndex)) And Not Val(TextFlagLines(TextFlagIndex)) = 0 And StartLine = EndLine) Then
                                    TextFlagIndex += 1
                                    EndOfBlock = True
                                    If Not GetNDataAppended Then
                                        RealGetNData.Append(CStr(WordCount) & vbCrLf)
                                    End If
                                End If
                            End If
                        End If
                        If m_ts.AtEndOfStream Then
                            EndOfBlock = True
                        Else
                            CurrentLine = m_ts.Line
                            If Not EndLine = -1 And CurrentLine > EndLine Then
                                EndOfBlock = True
                            End If
                        End If
                        GetNDataAppended = False
                        ' With LookNextLine True the word count runs across all lines of a block;
                        ' otherwise it restarts on every line.
                        If Not LookNextLine Then
                            WordCount = 0
                        End If
                        ' In table mode each finished block appends its number of kept lines, so
                        ' TableLineNumberData holds one count per block, in block order.
                        If Mode = TableModeConst Then
                            If KeepLine Then
                                TableCounter += 1
                            End If
                            If MaxReached Or EndOfDataFound Or EndOfBlock Then
                                TableCounts.Append(CStr(TableCounter) & vbCrLf)
                                TableCounter = 0
                            End If
                        End If
                        LineInBlock += 1
                    Loop
                    MaxReached = False
                    EndOfDataFound = False
                    EndOfBlock = False
                Loop
                m_ts.Close()
                If ParseToFile Then
                    ParseFileStream.Close()
                End If
            Else
                ReturnText = Nothing
            End If
            ' Drops the line break after the last count before splitting, so no empty entry
            ' follows.
            If TableCounts.Length >= 2 And Mode = TableModeConst Then
                TableCounts.Remove(TableCounts.Length - 2, 2)
                TableLineNumberData = Split(TableCounts.ToString(), vbCrLf)
            End If
            ' In memory mode, no kept text, including a LineNums of Nothing, raises error 183.
            ' With ParseToFile the result is Nothing.
            If ParsedText.Length < 2 And Not ParseToFile Then
                ModuleCommon.ErrNum = 183
                NoTextException = New ErrorChecking.MyException(ModuleCommon.ErrNum)
                Throw NoTextException
            End If
            If Not ParseToFile Then
                Array.Resize(LinesInFile, LinesInFileIndex)
                ' Removes the final line break after the last kept line. LinesInFile was trimmed to the
                ' kept count just before, so both line up.
                ParsedText.Remove(ParsedText.Length - 2, 2)
                ReturnText = ParsedText.ToString()
            End If
        Catch RethrownException
            Throw RethrownException
        Catch
            ModuleCommon.ErrNum = 43
            GeneralException = New ErrorChecking.MyException(ModuleCommon.ErrNum)
            Throw GeneralException
        Finally
            ' After an error the files are freed here; closing them again after a finished read
            ' does no harm.
            If Not IsNothing(m_ts) Then m_ts.Close()
            If Not IsNothing(ParseFileStream) Then ParseFileStream.Close()
        End Try
        Return ReturnText
    End Function

#End Region

End Class
