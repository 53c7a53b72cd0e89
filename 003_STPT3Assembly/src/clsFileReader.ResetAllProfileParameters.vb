Option Explicit On

Imports System.IO
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports ADODB
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Partial Public Class clsFileReader


    '**********************************************************************
    ' Procedure  : ResetAllProfileParameters
    ' Purpose    : Sets all profile parameters to DEFAULT VALUES.
    '              Default values are defined in this procedure
    ' Inputs     : nothing
    ' Outputs    : nothing
    ' Date       : 7/22/97
    ' Updates    : Sub-program development 1/7/00
    '              NextLine, NextLine MatchCase, NextLine Regex parameters added
    '              3/10/05
    '              Changes for Unicode (non-regex) modifications 3/18/05
    '              Program STPT 2.3 3/30/05
    '              HTML file parsing 5/28/06
    '              Adding column headers 8/26/06
    '              Autoincrement 10/11/06
    '              Row/column labeling 2/8/07
    '              Added SaveDataDelimiter 3/23/07
    '              Added ColumnWidth 5/31/07
    '              Add default ResetRowLabel and ResetColumnLabel, UseVariableRowLabel etc. 7/2/07
    '              Added StartTimes 5/10/08
    '              Added MaxFileSize 6/30/08
    '              Adding miscellaneous functionality 7/30/09
    '              Adding schema for every server/adding integrated authentication option 9/28/09
    '              Adding remove leading and trailing spaces 11/19/09
    '**********************************************************************
    Private Sub ResetAllProfileParameters()


        ' Any failure here leaves the settings partly reset, because the steps before the failing
        ' line have already run.
        Try

            ' Default (non) profile follows ==========================================
            ' Profile name
            Profile = ""


            ' Text file(s) to scan?
            FileName = Nothing

            ' Default to relative line numbers (absolute line numbering off)
            AbsoluteLineNumbersOn = False
            ' Cleared with the switch so that numbers from the previous profile are not left
            ' behind.
            AbsoluteLinenumbers = Nothing

            ' don't match case of End flag
            EndFlagMatchCase = False
            EndFlagRegex = False
            EndFlag = Nothing
            TextFilter = Nothing
            ColumnFilter = Nothing
            RowFilter = Nothing
            RetrieveSelection = False

            ' Notes on this profile
            Notes = Nothing

            ' Number of lines to read not set
            GetNLines = Nothing

            ' Line to read set to not set 
            LinesRelativeToTextFlag = 0

            ' Set default ReplaceEmptyValuesWithText to Nothing
            ReplaceEmptyValuesWithText = Nothing

            ' End of data line
            EndOfData = Nothing

            ' Don't look to next line for data
            LookNextLine = False

            ' Number of data points to read set to 0
            GetNDataPoints = 0

            ' Word delimiters
            WordDelimiter = Nothing

            ' SpaceDelimited
            SpaceDelimited = False

            ' SemicolonDelimited
            SemicolonDelimited = False

            ' CommaDelimited
            CommaDelimited = False

            ' TabDelimited
            TabDelimited = False

            ' KeepConsecutiveDelimiters
            KeepConsecutiveDelimiters = False

            Mode = TextModeConst


            ' The end flag defaults to its first occurrence, while the start and text flag
            ' occurrences are cleared to Nothing.
            EndFlagOccurrence = 1

            StartFlagOccurrence = Nothing

            TextFlagOccurrence = Nothing

            ' Not a regular expression
            StartFlagRegex = False

            ' By default do not match case in start flag
            StartFlagMatchCase = False
            StartFlag = Nothing

            TextFlagRegex = False
            ' By default do not match case in Text flag
            TextFlagMatchCase = False

            ' Text flag set to nothing
            TextFlag = Nothing


            ' Row labels array
            RowLabels = Nothing

            ' Column labels array
            ColumnLabels = Nothing

            ' Text file(s)
            TextFileName = Nothing

            ' Data file(s) used to store messages not caught
            DataFileName = Nothing

            ' Default to tab delimiter in write to file command
            SaveDataDelimiter = vbTab

            ' Default to starting with 1 for autoincrement
            StartFrom = 1

            ' Default to incrementing data by 1 for autoincrement
            Increment = 1

            ' Column width default is not to set column width (auto)
            ColumnWidth = Nothing

            ' Default RowLabels
            RowLabels = Nothing
            ColumnLabels = Nothing

            ' Default InitialValueRowLabel to 1
            InitialValueRowLabel = 1

            ' Default ResetRowLabel to false
            ResetRowLabel = False

            ' Default UseVariableRowLabel to false
            UseVariableRowLabel = False

            ' Default RepeatRowLabel to false
            RepeatRowLabel = False

            ' Default ResetValueRowLabel to 1
            ResetValueRowLabel = 1

            ' Turn off row labels
            RowLabelON = False

            ' Default InitialValueColumnLabel to 1
            InitialValueColumnLabel = 1

            ' Default ResetColumnLabel to false
            ResetColumnLabel = False

            ' Default UseVariableColumnLabel to false
            UseVariableColumnLabel = False

            ' Default RepeatColumnLabel to false
            RepeatColumnLabel = False

            ' Default ResetValueColumnLabel to 1
            ResetValueColumnLabel = 1

            ' Turn off column labels
            ColumnLabelON = False

            ' Default start times to Nothing
            StartTimes = Nothing

            ' By default do not write to Excel file
            WriteToExcelFile = False

            WorkbookName = Nothing
            WorksheetName = Nothing
            ArrayTopLeft = Nothing
            ' Append stays True even though Excel output is off, so turning Excel output on
            ' appends unless this is changed.
            ExcelAppend = True

            ' By default do not write to Database file
            WriteToDataBaseFile = False

            OutputDatabaseName = Nothing
            TableName = Nothing
            ' Both stay True while database output is off, so turning it on alters and appends to
            ' the table by default.
            AlterTable = True
            DatabaseAppend = True

            ' Defaults to the default maximum file size
            MaxFileSize = DefaultMaxFileSize

            ParseAllFilesInDirectoryOption = False
            ParseAllFilesFolderName = Nothing
            ParseAllFilesFilter = Nothing
            ' Parsed files are left where they are unless a profile sets another option.
            ParseAllFilesPostParseOptions = clsFileReader.PostParseOptions.DoNothing
            ParseAllFilesRedirFolderName = Nothing
            ' Overwrite stays True even though directory parsing is off.
            ParseAllFilesInDirectoryOverwrite = True
            ProfilesInBatchFile = Nothing

            ' Default to not inserting labels
            InsertionPoints = Nothing

            ' Regular Expression properties
            ' Not a regular expression
            WordDelimiterRegex = False
            WordDelimiterMatchCase = False

            ' Not a regular expression
            TextFilterRegex = False

            ' Not a regular expression
            EndOfDataRegex = False
            ' By default do not match case in data block end line
            EndOfDataMatchCase = False

            ' Default to end of data on blank line
            EndOfDataBlankLine = True

            ' Match whole text string searching for start, end, text, next line flags
            MatchWhole = False

            ' By default do not merge tables in one after merges
            MergeTablesInOne = False
            ' By default do not match case in text filter
            TextFilterMatchCase = False

            ScheduleOn = False
            RunBatch = False

            ' By default do not append to text files in file mode
            TextFileAppend = False

            ' By  default no skip words
            SkipWords = ""

            ' No ParseToFile defaults
            ParseToFile = False
            ParseToFileDataDelimiter = vbTab
            ParseToFileFileName = Nothing
            ParseToFileTableDelimiter = False
            ' This separator text is kept even though the table delimiter is off, so turning it on
            ' needs no further setting.
            ParseToFileTableDelimiterText = "__________________________________________________________"

            ' No recurrence
            RecourrenceOnOff = False

            ' Set recurrence variables to daily
            RecourrenceHourly = False
            ' After reset, daily is the only one of the four recurrence flags that is True, even
            ' though recurrence itself is off.
            RecourrenceDaily = True
            RecourrenceWeekly = False
            RecourrenceMonthly = False

            ' Set recurrence End constraints
            ScheduleNoEnd = True
            ScheduleEndAfter = False
            ' The count is 1 while ScheduleEndAfter is False, so choosing "end after" starts from
            ' one occurrence.
            ScheduleEndAfterOcc = 1

            ' Set ReOrderRowElements setting to nothing
            ReOrderRowElements = Nothing

            ' Set remove leading and trailing spaces to false
            RemoveLeadingAndTrailingSpaces = False

            ' For server work
            ServerName = Nothing
            ' Server details and credentials are cleared so that one profile's login does not
            ' carry over to the next.
            SchemaName = Nothing
            UserName = Nothing
            Password = Nothing
            UseIntegratedAuthentication = False
            ' End of default (non) profile =====================================

            CreateTable = True

            ' Set type to Access 2007, default is to not write to DB file
            DBType = clsFileReader.DatabaseType.MSAccess2007

        Catch MyExcep As ErrorChecking.MyException

            ' A MyException raised by a property setter is passed on unchanged, so its own error
            ' number is kept.
            Throw MyExcep

        Catch Excep As Exception

            ' Any other exception becomes error 65, and the original exception is not passed on,
            ' so its message and type are lost to the caller.
            ErrNum = 65
            Dim ThisExcep As New ErrorChecking.MyException(ErrNum)
            Throw ThisExcep

        End Try

    End Sub

    ''' <summary>
    ''' Stores the name exactly as given, with no check for Nothing, empty or duplicate names.
    ''' </summary>
    Public Property Profile() As String
        Get
            Return CurrentProfile
        End Get
        Set(ByVal value As String)
            CurrentProfile = value
        End Set
    End Property


End Class
