Partial Public Class clsFileReader

    ''' <summary>
    ''' Rebuilds each profile between a "Profile=" line and the next "______" line, or the end of the
    ''' file, so it holds every expected field. The first existing line for each field is kept, and
    ''' defaults are added for the rest. The file is rewritten only when the rebuilt lines differ
    ''' from the original.
    ''' </summary>
    Private Sub RepairDatabase(ByVal DatabaseName As String)
        'repair the database incase it is corrupt
        Dim i, j, StartProfile, k As Short
        Dim SameContentsFlag As Boolean
        Dim FileInfo As System.IO.FileInfo
        Dim FileName As String
        Dim DirectoryName As String
        Try
            '****default dont repair the database
            DatabaseRepaired = False
            ' State is reset on every call so the rebuilt array, profile count and write position
            ' start fresh.
            RepairEntireDatabaseContentsArray = Nothing
            ProfileNumber = 1
            WriteStartIndex = 0
            EntireDatabaseContents = System.IO.File.ReadAllText(DatabaseName)
            ' An empty file is left untouched and DatabaseRepaired stays False.
            If EntireDatabaseContents = "" Then Exit Sub
            ' Only CrLf splits lines, so a file with bare LF endings becomes a single element.
            EntireDatabaseContentsArray = Split(EntireDatabaseContents, vbCrLf)
            ' i starts at 0. The main exit is the Exit Do taken when no further "Profile=" line is
            ' found.
            Do While i < UBound(EntireDatabaseContentsArray)
                'get the index of the next profile
                i = FindTheIndexOfTextInStringArray(EntireDatabaseContentsArray, "Profile=", StartProfile)
                If i = -1 Then
                    'no more profiles
                    Exit Do
                End If

                'find the index of the end of the profile.
                j = FindTheIndexOfTextInStringArray(EntireDatabaseContentsArray, "______", StartProfile)
                ' A profile with no separator after it runs to the end of the file.
                If j = -1 Then j = UBound(EntireDatabaseContentsArray)
                k = 0

                '************Parse through EntireDatabaseContentsArray searching for each field name.  If the field name
                '                is not found add the field name to the profile in repair database
                '****** Repair Profile Name
                CheckFieldName(i, j, "Profile", "Profile" & (ProfileNumber + 1))
                k += 1
                '****** Repair FileName
                CheckFieldName(i, j, "FileName", Nothing)
                k += 1
                '****** Repair AbsoluteLineNumbersOn
                CheckFieldName(i, j, "AbsoluteLineNumbersOn", "False")
                k += 1
                '****** Repair AbsoluteLineNumbers
                CheckFieldName(i, j, "AbsoluteLinenumbers", Nothing)
                k += 1
                '****** Repair EndFlagMatchCase
                CheckFieldName(i, j, "EndFlagMatchCase", "False")
                k += 1
                '****** Repair EndFlagRegex
                CheckFieldName(i, j, "EndFlagRegex", "False")
                k += 1
                '****** Repair EndFlag
                CheckFieldName(i, j, "EndFlag", Nothing)
                k += 1
                '****** Repair TextFilter
                CheckFieldName(i, j, "TextFilter", Nothing)
                k += 1
                '****** Repair ColumnFilter
                CheckFieldName(i, j, "ColumnFilter", Nothing)
                k += 1
                '****** Repair RowFilter
                CheckFieldName(i, j, "RowFilter", Nothing)
                k += 1
                '****** Repair RetrieveSelection
                CheckFieldName(i, j, "RetrieveSelection", "False")
                k += 1
                '****** Repair Notes
                CheckFieldName(i, j, "Notes", Nothing)
                k += 1
                '****** Repair GetNLines
                CheckFieldName(i, j, "GetNLines", Nothing)
                k += 1
                '****** Repair LinesRelativeToTextFlag
                CheckFieldName(i, j, "LinesRelativeToTextFlag", 0)
                k += 1
                '****** Repair ReplaceEmptyValuesWithText
                CheckFieldName(i, j, "ReplaceEmptyValuesWithText", Nothing)
                k += 1
                '****** Repair EndOfData
                CheckFieldName(i, j, "EndOfData", Nothing)
                k += 1
                '****** Repair LookNextLine
                CheckFieldName(i, j, "LookNextLine", "False")
                k += 1
                '****** Repair GetNDataPoints
                CheckFieldName(i, j, "GetNDataPoints", 0)
                k += 1
                '****** Repair WordDelimiter
                CheckFieldName(i, j, "WordDelimiter", Nothing)
                k += 1
                '****** Repair SpaceDelimited
                CheckFieldName(i, j, "SpaceDelimited", "False")
                k += 1
                '****** Repair SemicolonDelimited
                CheckFieldName(i, j, "SemicolonDelimited", "False")
                k += 1
                '****** Repair CommaDelimited
                CheckFieldName(i, j, "CommaDelimited", "False")
                k += 1
                '****** Repair TabDelimited
                CheckFieldName(i, j, "TabDelimited", "False")
                k += 1
                '****** Repair KeepConsecutiveDelimiters
                CheckFieldName(i, j, "KeepConsecutiveDelimiters", "False")
                k += 1
                '****** Repair Mode
                CheckFieldName(i, j, "Mode", 1)
                k += 1
                '****** Repair EndFlagOccurrence
                CheckFieldName(i, j, "EndFlagOccurrence", 1)
                k += 1
                '****** Repair StartFlagOccurrence
                CheckFieldName(i, j, "StartFlagOccurrence", Nothing)
                k += 1
                '****** Repair TextFlagOccurrence
                CheckFieldName(i, j, "TextFlagOccurrence", Nothing)
                k += 1
                '****** Repair StartFlagRegex
                CheckFieldName(i, j, "StartFlagRegex", "False")
                k += 1
                '****** Repair StartFlagMatchCase
                CheckFieldName(i, j, "StartFlagMatchCase", "False")
                k += 1
                '****** Repair StartFlag
                CheckFieldName(i, j, "StartFlag", Nothing)
                k += 1
                '****** Repair TextFlagRegex
                CheckFieldName(i, j, "TextFlagRegex", "False")
                k += 1
                '****** Repair TextFlagMatchCase
                CheckFieldName(i, j, "TextFlagMatchCase", "False")
                k += 1
                '****** Repair TextFlag
                CheckFieldName(i, j, "TextFlag", Nothing)
                k += 1
                '****** Repair SelectionInclude
                CheckFieldName(i, j, "SelectionInclude", "False")
                k += 1
                '****** Repair RowLabels
                CheckFieldName(i, j, "RowLabels", Nothing)
                k += 1
                '****** Repair ColumnLabels
                CheckFieldName(i, j, "ColumnLabels", Nothing)
                k += 1
                '****** Repair TextFileName
                CheckFieldName(i, j, "TextFileName", Nothing)
                k += 1
                '****** Repair DataFileName
                CheckFieldName(i, j, "DataFileName", Nothing)
                k += 1
                '****** Repair SaveDataDelimiter
                CheckFieldName(i, j, "SaveDataDelimiter", Nothing)
                k += 1
                '****** Repair StartFrom
                CheckFieldName(i, j, "StartFrom", 1)
                k += 1
                '****** Repair Increment
                CheckFieldName(i, j, "Increment", 1)
                k += 1
                '****** Repair ColumnWidth
                CheckFieldName(i, j, "ColumnWidth", Nothing)
                k += 1
                '****** Repair InitialValueRowLabel
                CheckFieldName(i, j, "InitialValueRowLabel", 1)
                k += 1
                '****** Repair ResetRowLabel
                CheckFieldName(i, j, "ResetRowLabel", "False")
                k += 1
                '****** Repair UseVariableRowLabel
                CheckFieldName(i, j, "UseVariableRowLabel", "False")
                k += 1
                '****** Repair RepeatRowLabel
                CheckFieldName(i, j, "RepeatRowLabel", "False")
                k += 1
                '****** Repair ResetValueRowLabel
                CheckFieldName(i, j, "ResetValueRowLabel", 1)
                k += 1
                '****** Repair RowLabelON
                CheckFieldName(i, j, "RowLabelON", "False")
                k += 1
                '****** Repair InitialValueColumnLabel
                CheckFieldName(i, j, "InitialValueColumnLabel", 1)
                k += 1
                '****** Repair ResetColumnLabel
                CheckFieldName(i, j, "ResetColumnLabel", "False")
                k += 1
                '****** Repair UseVariableColumnLabel
                CheckFieldName(i, j, "UseVariableColumnLabel", "False")
                k += 1
                '****** Repair RepeatColumnLabel
                CheckFieldName(i, j, "RepeatColumnLabel", "False")
                k += 1
                '****** Repair ResetValueColumnLabel
                CheckFieldName(i, j, "ResetValueColumnLabel", 1)
                k += 1
                '****** Repair ColumnLabelON
                CheckFieldName(i, j, "ColumnLabelON", "False")
                k += 1
                '****** Repair StartTimes
                CheckFieldName(i, j, "StartTimes", Nothing)
                k += 1
                '****** Repair WriteToExcelFile
                CheckFieldName(i, j, "WriteToExcelFile", "False")
                k += 1
                '****** Repair WorkbookName
                CheckFieldName(i, j, "WorkbookName", Nothing)
                k += 1
                '****** Repair WorksheetName
                CheckFieldName(i, j, "WorksheetName", Nothing)
                k += 1
                '****** Repair ArrayTopLeft
                CheckFieldName(i, j, "ArrayTopLeft", Nothing)
                k += 1
                '****** Repair ExcelAppend
                CheckFieldName(i, j, "ExcelAppend", "False")
                k += 1
                '****** Repair WriteToDataBaseFile
                CheckFieldName(i, j, "WriteToDataBaseFile", "False")
                k += 1
                '****** Repair AlterTable
                CheckFieldName(i, j, "AlterTable", "True")
                k += 1
                '****** Repair OutputDatabaseName
                CheckFieldName(i, j, "OutputDatabaseName", Nothing)
                k += 1
                '****** Repair TableName
                CheckFieldName(i, j, "TableName", Nothing)
                k += 1
                '****** Repair DatabaseAppend
                CheckFieldName(i, j, "DatabaseAppend", "True")
                k += 1
                '****** Repair MaxFileSize
                CheckFieldName(i, j, "MaxFileSize", DefaultMaxFileSize)
                k += 1
                '****** Repair ParseAllFilesInDirectoryOption
                CheckFieldName(i, j, "ParseAllFilesInDirectoryOption", "False")
                k += 1
                '****** Repair ParseAllFilesFolderName
                CheckFieldName(i, j, "ParseAllFilesFolderName", Nothing)
                k += 1
                '****** Repair ParseAllFilesFilter
                CheckFieldName(i, j, "ParseAllFilesFilter", Nothing)
                k += 1
                '****** Repair ParseAllFilesPostParseOptions
                CheckFieldName(i, j, "ParseAllFilesPostParseOptions", "1")
                k += 1
                '****** Repair ParseAllFilesRedirFolderName
                CheckFieldName(i, j, "ParseAllFilesRedirFolderName", Nothing)
                k += 1
                '****** Repair ParseAllFilesInDirectoryOverwrite
                CheckFieldName(i, j, "ParseAllFilesInDirectoryOverwrite", "True")
                k += 1
                '****** Repair ProfilesInBatchFile
                CheckFieldName(i, j, "ProfilesInBatchFile", Nothing)
                k += 1
                '****** Repair InsertionPoints
                CheckFieldName(i, j, "InsertionPoints", Nothing)
                k += 1
                '****** Repair WordDelimiterRegex
                CheckFieldName(i, j, "WordDelimiterRegex", "False")
                k += 1
                '****** Repair TextFilterRegex
                CheckFieldName(i, j, "TextFilterRegex", "False")
                k += 1
                '****** Repair EndOfDataRegex
                CheckFieldName(i, j, "EndOfDataRegex", "False")
                k += 1
                '****** Repair DatabaseName
                CheckFieldName(i, j, "DatabaseName", DatabaseName)
                k += 1
                '****** Repair EndOfDataBlankLine
                CheckFieldName(i, j, "EndOfDataBlankLine", True)
                k += 1
                '****** Repair MatchWhole
                CheckFieldName(i, j, "MatchWhole", False)
                k += 1
                '****** Repair MergeTablesInOne
                CheckFieldName(i, j, "MergeTablesInOne", False)
                k += 1
                '****** Repair TextFilterMatchCase
                CheckFieldName(i, j, "TextFilterMatchCase", False)
                k += 1
                '****** Repair ScheduleOn
                CheckFieldName(i, j, "ScheduleOn", False)
                k += 1
                '****** Repair RunBatch
                CheckFieldName(i, j, "RunBatch", False)
                k += 1
                '****** Repair TextFileAppend
                CheckFieldName(i, j, "TextFileAppend", False)
                k += 1
                '****** Repair SkipWords
                CheckFieldName(i, j, "SkipWords", "")
                k += 1
                '****** Repair ParseToFile
                CheckFieldName(i, j, "ParseToFile", "False")
                k += 1
                '****** Repair ParseToFileDataDelimiter
                CheckFieldName(i, j, "ParseToFileDataDelimiter", ParseToFDD)
                k += 1
                '****** Repair ParseToFileFileName
                CheckFieldName(i, j, "ParseToFileFileName", Nothing)
                k += 1
                '****** Repair ParseToFileTableDelimiter
                CheckFieldName(i, j, "ParseToFileTableDelimiter", "False")
                k += 1
                '****** Repair ParseToFileTableDelimiterText
                CheckFieldName(i, j, "ParseToFileTableDelimiterText", ParseToFTDT)
                k += 1
                '****** Repair RecourrenceOnOff
                CheckFieldName(i, j, "RecourrenceOnOff", False)
                k += 1
                '****** Repair RecourrenceHourly
                CheckFieldName(i, j, "RecourrenceHourly", False)
                k += 1
                '****** Repair RecourrenceDaily
                CheckFieldName(i, j, "RecourrenceDaily", True)
                k += 1
                '****** Repair RecourrenceWeekly
                CheckFieldName(i, j, "RecourrenceWeekly", False)
                k += 1
                '****** Repair RecourrenceMonthly
                CheckFieldName(i, j, "RecourrenceMonthly", False)
                k += 1
                '****** Repair ScheduleNoEnd
                CheckFieldName(i, j, "ScheduleNoEnd", True)
                k += 1
                '****** Repair ScheduleEndAfter
                CheckFieldName(i, j, "ScheduleEndAfter", False)
                k += 1
                '****** Repair ScheduleEndAfterOcc
                CheckFieldName(i, j, "ScheduleEndAfterOcc", 1)
                k += 1
                '****** Repair ReOrderRowElements
                CheckFieldName(i, j, "ReOrderRowElements", Nothing)
                k += 1
                '****** Repair RemoveLeadingAndTrailingSpaces
                CheckFieldName(i, j, "RemoveLeadingAndTrailingSpaces", False)
                k += 1
                '****** Repair EndOfDataMatchCase
                CheckFieldName(i, j, "EndOfDataMatchCase", False)
                k += 1
                '****** Repair WordDelimiterMatchCase
                CheckFieldName(i, j, "WordDelimiterMatchCase", False)
                k += 1
                '****** Repair ServerName
                CheckFieldName(i, j, "ServerName", Nothing)
                k += 1
                '****** Repair SchemaName
                CheckFieldName(i, j, "SchemaName", Nothing)
                k += 1
                '****** Repair UserName
                CheckFieldName(i, j, "UserName", Nothing)
                k += 1
                '****** Repair Password
                CheckFieldName(i, j, "Password", Nothing)
                k += 1
                '****** Repair UseIntegratedAuthentication
                CheckFieldName(i, j, "UseIntegratedAuthentication", False)
                k += 1
                '****** Repair CreateTable
                CheckFieldName(i, j, "CreateTable", True)
                k += 1
                '****** Repair DBType
                CheckFieldName(i, j, "DBType", 1)
                k += 1

                'write the profile seperator
                ReDim Preserve RepairEntireDatabaseContentsArray(WriteStartIndex + 1)
                ' The Separator member is written instead of the original line, so a separator
                ' line with other text counts as a change.
                RepairEntireDatabaseContentsArray(WriteStartIndex) = Separator
                WriteStartIndex += 1

                'write a blank line
                RepairEntireDatabaseContentsArray(WriteStartIndex) = ""
                'intialize StartProfile for the next loop
                StartProfile = j + 1
                ProfileNumber += 1
                WriteStartIndex += 1
                ' This reserves one empty slot. The next profile's first field overwrites it.
                ' After the last profile it stays Nothing, and Join writes it as an empty last
                ' line. Example: a file ending in "______" CrLf CrLf splits to [..., "______", "",
                ' ""]. The rebuilt [..., Separator, "", Nothing] compares equal when Separator is
                ' "______", because VB treats Nothing as "".
                ReDim Preserve RepairEntireDatabaseContentsArray(WriteStartIndex)

            Loop
            'after checking to see everything in there check to make 
            'sure that the files are the same by comparing every element.  
            'A little more general than saying the upper bounds
            'are the same.

            SameContentsFlag = True
            ' Both the length and every line must match. A single added default line or a
            ' reordered field makes the file count as repaired.
            If UBound(EntireDatabaseContentsArray) = UBound(RepairEntireDatabaseContentsArray) Then
                For k = 0 To UBound(EntireDatabaseContentsArray)
                    If Not EntireDatabaseContentsArray(k) = RepairEntireDatabaseContentsArray(k) Then
                        SameContentsFlag = False
                        Exit For
                    End If
                Next
            Else : SameContentsFlag = False
            End If

            'write the repair file
            If Not SameContentsFlag Then
                DatabaseRepaired = True

                'save copy of original database
                FileInfo = My.Computer.FileSystem.GetFileInfo(Me.DatabaseName)
                FileName = FileInfo.Name
                DirectoryName = FileInfo.DirectoryName

                ' The backup is made before the write, so a failed write leaves the original in
                ' "Copy of <name>". An earlier copy with that name is overwritten. The copy and
                ' the write both use the class member DatabaseName, not the parameter.
                FileInfo.CopyTo(IO.Path.Combine(DirectoryName, "Copy of " & FileName), True)

                RepairEntireDatabaseContents = Join(RepairEntireDatabaseContentsArray, vbCrLf)
                System.IO.File.WriteAllText(Me.DatabaseName, RepairEntireDatabaseContents)
                ' Later reads of the array see the repaired profiles, but EntireDatabaseContents
                ' still holds the original text.
                EntireDatabaseContentsArray = RepairEntireDatabaseContentsArray
            End If
        Catch ex As ErrorChecking.MyException
            Throw ex
        Catch
            ' Any other failure, including a missing file, surfaces as MyException 63. A
            ' MyException from the helpers passes through unchanged.
            ErrNum = 63
            Throw New ErrorChecking.MyException(ErrNum)
        End Try

    End Sub

    ''' <summary>
    ''' Adds exactly one line for FieldName to the rebuilt array and advances WriteStartIndex by
    ''' one. It searches lines StartProfileIndex through EndProfileIndex inclusive.
    ''' </summary>
    Private Sub CheckFieldName(ByVal StartProfileIndex As Short, ByVal EndProfileIndex As Short, ByVal FieldName As String, ByVal DefaultValue As String, Optional ByVal Occ As Integer = 1)
        Dim StartTextIndex, ProfileIndex As Short
        Dim Occurrence As Integer
        Dim FoundText() As String
        Try
            FoundValue = Nothing
            Occurrence = 0
            For ProfileIndex = StartProfileIndex To EndProfileIndex
                ' "=" is appended so a field does not match a longer name that shares its prefix;
                ' "EndFlag=" does not occur in "EndFlagRegex=False". Text compare makes the match
                ' case-insensitive, and only a match at position 1 counts.
                StartTextIndex = InStr(EntireDatabaseContentsArray(ProfileIndex), FieldName & "=", CompareMethod.Text)
                'StartTextIndex=1 then the line starts with the text being looked for
                If StartTextIndex = 1 Then Occurrence = Occurrence + 1
                ' Only occurrence Occ is copied, and it is copied verbatim. With the default of 1,
                ' any later duplicate of the field is left out of the rebuilt profile.
                If Occ = Occurrence Then
                    FoundText = System.Text.RegularExpressions.Regex.Split(EntireDatabaseContentsArray(ProfileIndex), FieldName & "=")
                    ' Only the text up to a second "FieldName=" on the same line is kept, so
                    ' "Notes=a Notes=b" gives "a ".
                    If UBound(FoundText) >= 1 Then FoundValue = FoundText(1) Else FoundValue = Nothing
                    ' This grows the array by one slot, so WriteStartIndex always points at the
                    ' next free slot.
                    ReDim Preserve RepairEntireDatabaseContentsArray(WriteStartIndex)
                    RepairEntireDatabaseContentsArray(WriteStartIndex) = EntireDatabaseContentsArray(ProfileIndex)

                    ' Nothing also equals "" here, so a missing value and an empty value are both
                    ' filled. This uses the class member DatabaseName, not the path passed to
                    ' RepairDatabase. A line in another case, such as "databasename=abc", passes
                    ' the case-insensitive InStr. The case-sensitive Regex.Split then yields only
                    ' one piece, so that line is replaced too.
                    If FieldName = "DatabaseName" And FoundValue = Nothing Then
                        RepairEntireDatabaseContentsArray(WriteStartIndex) = "DatabaseName=" & DatabaseName
                    End If

                    WriteStartIndex += 1
                    Exit Sub
                End If
            Next
            'if the field name could not be found write a line as the default in repair database
            'and increment the write index
            ReDim Preserve RepairEntireDatabaseContentsArray(WriteStartIndex)
            RepairEntireDatabaseContentsArray(WriteStartIndex) = FieldName & "=" & DefaultValue
            WriteStartIndex += 1
        Catch ex As ErrorChecking.MyException
            Throw ex
        Catch
            ErrNum = 64
            Throw New ErrorChecking.MyException(ErrNum)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first index at or after StartRow whose line has SearchText first at position
    ''' Column + 1, or -1 if there is none. Column 0 means the line starts with SearchText. The
    ''' index is boxed in an Object, so callers convert it.
    ''' </summary>
    Private Function FindTheIndexOfTextInStringArray(ByVal StringArray() As String, ByVal SearchText As String, Optional ByVal StartRow As Long = 0, Optional ByVal Column As Long = 0) As Object
        'Searchs through a string array and returns the index of the text that matches the SearchText
        Dim i As Short = 0
        Dim ReturnValue As Object = Nothing
        Try
            ' The index is a Short, so arrays past 32767 elements overflow and are reported as
            ' error 87.
            For i = 0 To UBound(StringArray)
                ' InStr reports the first occurrence, counted from 1. A line where SearchText
                ' appears before Column + 1 does not match, even if it appears again at that
                ' position.
                If InStr(StringArray(i), SearchText) = Column + 1 And i >= StartRow Then
                    ReturnValue = i
                    Return ReturnValue
                End If
            Next
            ReturnValue = -1
        Catch ex As ErrorChecking.MyException
            Throw ex
        Catch
            ErrNum = 87
            Throw New ErrorChecking.MyException(ErrNum)
        End Try
        Return ReturnValue
    End Function


End Class
