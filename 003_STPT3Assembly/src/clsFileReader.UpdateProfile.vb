' Turns the reader's current settings into "Key=Value" lines and saves them to the profile file at
' DatabaseName, either as a new block at the end or in place of the current profile's existing
' block. It builds the shared CollectedProfileParameters array first. It then finds the current
' profile's block in EntireDatabaseContentsArray by matching the ListProfiles order against lines
' accepted by ProfileString, and rebuilds the text. Both EntireDatabaseContents and
' EntireDatabaseContentsArray must describe the file before the call: the string is appended to
' when creating, and the array is used to find and copy lines when updating. After the write, the
' array is split again from the text that was written. Failures reach the caller as
' ErrorChecking.MyException.
Option Explicit On

Imports System.IO
Partial Public Class clsFileReader

#Region "Reading and writing of profiles"

    '----------------------------------------------------------------------
    ' Sub Name : UpdateProfile
    '
    ' Inputs   : CreateNewProfile - optional boolean used to
    '                             create a new profile
    '
    ' Outputs  : True when the profile file was written
    '
    ' Purpose  : Updates the current profile
    '----------------------------------------------------------------------

    Public Function UpdateProfile(Optional ByVal CreateNewProfile As Boolean = False) As Boolean

        Dim i As Short
        Dim rtn As Boolean = False
        ' Index of the first line of the profile that follows the current one, or -1 when no later
        ' line is accepted by ProfileString.
        Dim ProfileStartPosition As Integer
        ' Holds the current profile's index in the name list at first, then is reused as the line
        ' index where that profile's block begins.
        Dim ProfileArrayPosition As Integer
        Dim ProfileNumber As Short
        Dim ProfileExist As Boolean
        Dim PListArray As String()
        Dim WordPosition As Integer
        ' The replacement file, built one line at a time in the update branch.
        Dim NewContentsArray As String()
        Dim ImpendingArrayPosition As Integer

        Try

            ' An empty or Nothing value fails this test, since VB string comparison treats Nothing
            ' as "". The function then leaves with its implicit False result, before anything is
            ' built or written.
            If Profile = vbNullString Or DBName = vbNullString Then Exit Function

            i = 0
            ProfileNumber = 0

            ' The first ReDim Preserve resizes the shared array to one element, so entries left
            ' over from an earlier, longer call are cut off. Its upper bound then matches only
            ' this call's entries.
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "Profile" & "=" & Profile
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "FileName" & "=" & FileName
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "AbsoluteLineNumbersOn" & "=" & CStr(AbsoluteLineNumbersOn)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "AbsoluteLinenumbers" & "=" & AbsoluteLinenumbers
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "EndFlagMatchCase" & "=" & CStr(EndFlagMatchCase)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "EndFlagRegex" & "=" & CStr(EndFlagRegex)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "EndFlag" & "=" & EndFlag
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            ' Each entry becomes exactly one line when joined with vbNewLine, and the text is
            ' later split on vbCrLf. Free-text values like this one go through ReturnSingleLine,
            ' while plain names and paths are stored as they are.
            CollectedProfileParameters(i) = "TextFilter" & "=" & ReturnSingleLine(TextFilter)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ColumnFilter" & "=" & ColumnFilter
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "RowFilter" & "=" & RowFilter
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "RetrieveSelection" & "=" & CStr(RetrieveSelection)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "Notes" & "=" & ReturnSingleLine(Notes)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "GetNLines" & "=" & GetNLines
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "LinesRelativeToTextFlag" & "=" & CStr(LinesRelativeToTextFlag)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ReplaceEmptyValuesWithText" & "=" & ReplaceEmptyValuesWithText
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "EndOfData" & "=" & ReturnSingleLine(EndOfData)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "LookNextLine" & "=" & CStr(LookNextLine)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "GetNDataPoints" & "=" & CStr(GetNDataPoints)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "WordDelimiter" & "=" & ReturnSingleLine(WordDelimiter)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "SpaceDelimited" & "=" & CStr(SpaceDelimited)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "SemicolonDelimited" & "=" & CStr(SemicolonDelimited)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "CommaDelimited" & "=" & CStr(CommaDelimited)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "TabDelimited" & "=" & CStr(TabDelimited)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "KeepConsecutiveDelimiters" & "=" & CStr(KeepConsecutiveDelimiters)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "Mode" & "=" & CStr(Mode)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            ' Val reads only the leading number, so "3abc" is stored as "3" and an empty value as
            ' "0".
            CollectedProfileParameters(i) = "EndFlagOccurrence" & "=" & CStr(Val(EndFlagOccurrence))
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "StartFlagOccurrence" & "=" & StartFlagOccurrence
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "TextFlagOccurrence" & "=" & TextFlagOccurrence
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "StartFlagRegex" & "=" & CStr(StartFlagRegex)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "StartFlagMatchCase" & "=" & CStr(StartFlagMatchCase)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "StartFlag" & "=" & StartFlag
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "TextFlagRegex" & "=" & CStr(TextFlagRegex)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "TextFlagMatchCase" & "=" & CStr(TextFlagMatchCase)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "TextFlag" & "=" & TextFlag
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "SelectionInclude" & "=" & CStr(SelectionInclude)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "RowLabels" & "=" & ReturnSingleLine(RowLabels)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ColumnLabels" & "=" & ReturnSingleLine(ColumnLabels)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "TextFileName" & "=" & TextFileName
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "DataFileName" & "=" & DataFileName
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "SaveDataDelimiter" & "=" & SaveDataDelimiter
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "StartFrom" & "=" & CStr(StartFrom)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "Increment" & "=" & CStr(Increment)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ColumnWidth" & "=" & ColumnWidth
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "InitialValueRowLabel" & "=" & CStr(InitialValueRowLabel)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ResetRowLabel" & "=" & CStr(ResetRowLabel)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "UseVariableRowLabel" & "=" & CStr(UseVariableRowLabel)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "RepeatRowLabel" & "=" & CStr(RepeatRowLabel)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ResetValueRowLabel" & "=" & CStr(ResetValueRowLabel)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "RowLabelON" & "=" & CStr(RowLabelON)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "InitialValueColumnLabel" & "=" & CStr(InitialValueColumnLabel)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ResetColumnLabel" & "=" & CStr(ResetColumnLabel)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "UseVariableColumnLabel" & "=" & CStr(UseVariableColumnLabel)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "RepeatColumnLabel" & "=" & CStr(RepeatColumnLabel)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ResetValueColumnLabel" & "=" & CStr(ResetValueColumnLabel)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ColumnLabelON" & "=" & CStr(ColumnLabelON)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "StartTimes" & "=" & ReturnSingleLine(StartTimes)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "WriteToExcelFile" & "=" & CStr(WriteToExcelFile)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "WorkbookName" & "=" & WorkbookName
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "WorksheetName" & "=" & WorksheetName
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ArrayTopLeft" & "=" & ArrayTopLeft
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ExcelAppend" & "=" & CStr(ExcelAppend)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "WriteToDataBaseFile" & "=" & CStr(WriteToDataBaseFile)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "AlterTable" & "=" & CStr(AlterTable)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "OutputDatabaseName" & "=" & OutputDatabaseName
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "TableName" & "=" & TableName
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "DatabaseAppend" & "=" & CStr(DatabaseAppend)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "MaxFileSize" & "=" & CStr(MaxFileSize)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ParseAllFilesInDirectoryOption" & "=" & CStr(ParseAllFilesInDirectoryOption)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ParseAllFilesFolderName" & "=" & ParseAllFilesFolderName
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ParseAllFilesFilter" & "=" & ParseAllFilesFilter
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ParseAllFilesPostParseOptions" & "=" & CStr(ParseAllFilesPostParseOptions)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ParseAllFilesRedirFolderName" & "=" & ParseAllFilesRedirFolderName
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ParseAllFilesInDirectoryOverwrite" & "=" & CStr(ParseAllFilesInDirectoryOverwrite)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ProfilesInBatchFile" & "=" & ReturnSingleLine(ProfilesInBatchFile)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "InsertionPoints" & "=" & ReturnSingleLine(InsertionPoints)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "WordDelimiterRegex" & "=" & CStr(WordDelimiterRegex)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "TextFilterRegex" & "=" & CStr(TextFilterRegex)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "EndOfDataRegex" & "=" & CStr(EndOfDataRegex)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "DatabaseName" & "=" & DatabaseName
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "EndOfDataBlankLine" & "=" & CStr(EndOfDataBlankLine)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "MatchWhole" & "=" & CStr(MatchWhole)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "MergeTablesInOne" & "=" & CStr(MergeTablesInOne)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "TextFilterMatchCase" & "=" & CStr(TextFilterMatchCase)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ScheduleOn" & "=" & CStr(ScheduleOn)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "RunBatch" & "=" & CStr(RunBatch)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "TextFileAppend" & "=" & CStr(TextFileAppend)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "SkipWords" & "=" & SkipWords
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ParseToFile" & "=" & CStr(ParseToFile)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ParseToFileDataDelimiter" & "=" & ParseToFileDataDelimiter
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ParseToFileFileName" & "=" & ParseToFileFileName
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ParseToFileTableDelimiter" & "=" & CStr(ParseToFileTableDelimiter)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ParseToFileTableDelimiterText" & "=" & ParseToFileTableDelimiterText
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "RecourrenceOnOff" & "=" & CStr(RecourrenceOnOff)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "RecourrenceHourly" & "=" & CStr(RecourrenceHourly)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "RecourrenceDaily" & "=" & CStr(RecourrenceDaily)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "RecourrenceWeekly" & "=" & CStr(RecourrenceWeekly)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "RecourrenceMonthly" & "=" & CStr(RecourrenceMonthly)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ScheduleNoEnd" & "=" & CStr(ScheduleNoEnd)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ScheduleEndAfter" & "=" & CStr(ScheduleEndAfter)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ScheduleEndAfterOcc" & "=" & CStr(ScheduleEndAfterOcc)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ReOrderRowElements" & "=" & ReOrderRowElements
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "RemoveLeadingAndTrailingSpaces" & "=" & CStr(RemoveLeadingAndTrailingSpaces)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "EndOfDataMatchCase" & "=" & CStr(EndOfDataMatchCase)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "WordDelimiterMatchCase" & "=" & CStr(WordDelimiterMatchCase)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "ServerName" & "=" & ServerName
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "SchemaName" & "=" & SchemaName
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "UserName" & "=" & UserName
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            ' Written like every other entry, as plain key=value text in the profile file.
            CollectedProfileParameters(i) = "Password" & "=" & Password
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "UseIntegratedAuthentication" & "=" & CStr(UseIntegratedAuthentication)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            CollectedProfileParameters(i) = "CreateTable" & "=" & CStr(CreateTable)
            i = i + 1
            ReDim Preserve CollectedProfileParameters(i)
            ' The order of these entries is the order of the lines in the saved block. Booleans
            ' are written through CStr as "True" or "False".
            CollectedProfileParameters(i) = "DBType" & "=" & CStr(DBType)
            i = i + 1

            ' The lookup and the block search use CurrentProfile, while the first saved line
            ' carries Profile. The block found for CurrentProfile is therefore replaced by lines
            ' naming Profile.
            ProfileExist = ProfileExists(CurrentProfile)
            PListArray = ListProfiles()
            ProfileStartPosition = -1
            WordPosition = -1

            ' If ListProfiles returns Nothing, these steps are skipped: ProfileArrayPosition keeps
            ' its default 0 and ProfileStartPosition stays -1.
            If Not IsNothing(PListArray) Then
                ' Array.IndexOf matches the whole name with case-sensitive String.Equals, and
                ' gives -1 when the name is not in the list.
                ProfileArrayPosition = Array.IndexOf(PListArray, CurrentProfile)
                For i = 0 To ProfileArrayPosition
                    WordPosition = Array.FindIndex(EntireDatabaseContentsArray, WordPosition + 1, AddressOf ProfileString)
                Next

                ' The next marker after the current one marks where the following profile begins.
                ' In the example, searching from 21 gives 40; for C, the search from 41 finds
                ' nothing and gives -1.
                ProfileStartPosition = Array.FindIndex(EntireDatabaseContentsArray, WordPosition + 1, AddressOf ProfileString)
                ' An unknown name keeps -1 here. Otherwise the list index is replaced by the
                ' block's first line index, which is 20 for B in the example.
                If Not ProfileArrayPosition = -1 Then ProfileArrayPosition = WordPosition
            End If


            ' Appending happens only for a name that is not yet present. When the profile exists,
            ' the next branch updates it even if CreateNewProfile is True.
            If (ProfileExist = False And CreateNewProfile = True) = True Then

                ' The file is written from this string; the array is split from it after the write.
                EntireDatabaseContents = EntireDatabaseContents & Join(CollectedProfileParameters, vbNewLine) & vbNewLine & Separator & vbNewLine & vbNewLine

            ElseIf ProfileExist = True Then

                ' ReDim Preserve on a Nothing array just allocates a new one, so the loops below
                ' can grow it from empty.
                NewContentsArray = Nothing
                ImpendingArrayPosition = 0

                For i = 0 To ProfileArrayPosition - 1
                    ReDim Preserve NewContentsArray(ImpendingArrayPosition)
                    NewContentsArray.SetValue(EntireDatabaseContentsArray(i), ImpendingArrayPosition)
                    ImpendingArrayPosition = ImpendingArrayPosition + 1
                Next

                ' The freshly collected parameter lines take the place of the old block's lines.
                For i = 0 To UBound(CollectedProfileParameters)
                    ReDim Preserve NewContentsArray(ImpendingArrayPosition)
                    NewContentsArray.SetValue(CollectedProfileParameters(i), ImpendingArrayPosition)
                    ImpendingArrayPosition = ImpendingArrayPosition + 1
                Next
                ReDim Preserve NewContentsArray(ImpendingArrayPosition)
                ' The separator element carries its own line break, so joining adds a blank line
                ' after it. This gives the same "separator, blank line" spacing the create branch
                ' writes.
                NewContentsArray.SetValue(Separator & vbNewLine, ImpendingArrayPosition)
                ImpendingArrayPosition = ImpendingArrayPosition + 1

                ' Copying resumes at the next profile's first line, so the old lines of this
                ' profile and its old separator are dropped. When it is the last profile, nothing
                ' after its first line is kept, and the file ends as AddProfile ends it.
                If Not ProfileStartPosition = -1 Then

                    For i = ProfileStartPosition To UBound(EntireDatabaseContentsArray)
                        ReDim Preserve NewContentsArray(ImpendingArrayPosition)
                        NewContentsArray.SetValue(EntireDatabaseContentsArray(i), ImpendingArrayPosition)
                        ImpendingArrayPosition = ImpendingArrayPosition + 1
                    Next

                End If

                ' The array briefly holds the separator element with its embedded line break. It
                ' is replaced by a fresh split after the write.
                EntireDatabaseContentsArray = NewContentsArray
                EntireDatabaseContents = Join(EntireDatabaseContentsArray, vbNewLine)
                ' For the last profile the joined text ends with a single line break after the
                ' separator. The extra vbNewLine restores the trailing blank line.
                If ProfileStartPosition = -1 Then EntireDatabaseContents &= vbNewLine

            ElseIf ProfileExist = False And CreateNewProfile = False Then

                ' Updating a profile that is not present, without asking to create it, is refused
                ' with the code held in WM_CLOSE. Neither the file nor the in-memory contents are
                ' changed.
                ErrNum = WM_CLOSE
                Throw New ErrorChecking.MyException(ErrNum)

            End If

            ' Overwrites the whole file with the rebuilt text. If this throws,
            ' EntireDatabaseContents already holds the new text, and in the create branch the
            ' array still holds the old lines; the error leaves as code 74.
            File.WriteAllText(DatabaseName, EntireDatabaseContents)
            ' The array is split from the written text as OpenDatabase splits it, so a later update
            ' or delete on this reader works on the file's own lines.
            EntireDatabaseContentsArray = Split(EntireDatabaseContents, vbCrLf)

            ' Reached only after both the write and the re-split succeed.
            rtn = True

        Catch MyExceptionInstance As ErrorChecking.MyException

            ' Errors already raised as MyException, such as the missing-profile case above, pass
            ' up unchanged and are not turned into code 74.
            Throw MyExceptionInstance

        Catch

            ' Any other failure, such as an I/O error from the write or an out-of-range index
            ' while copying lines, is reported as MyException with code 74.
            ErrNum = 74
            Throw New ErrorChecking.MyException(ErrNum)
        End Try

        ' True after a successful write. Other failures leave by exception, so the early exit at
        ' the top is the only way to get False.
        Return rtn

    End Function

#End Region

End Class
