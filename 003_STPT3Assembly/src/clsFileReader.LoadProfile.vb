Imports System
Imports Microsoft.Office.Interop
Imports ADODB
Imports ADOX
Imports System.Data.SqlClient

Partial Public Class clsFileReader

	''' <summary>
	''' Copies one profile's settings into this reader's fields. The settings are stored as
	''' consecutive "Key=value" entries of EntireDatabaseContentsArray. The function returns True or
	''' throws; no path returns False, so callers must catch ErrorChecking.MyException.
	''' </summary>
	Public Function LoadProfile(ByVal ProfileName As String) As Boolean

		Dim ProfileLocation As Short
		Dim I As Integer

		LoadProfile = False
		' A Nothing string also equals "" in Visual Basic, so an unset DatabaseName raises error 6
		' as well. This check sits outside the Try, so code 6 reaches the caller unchanged.
		If DatabaseName = "" Then
			' ErrNum is not declared in this method, so it lives on the reader. It still holds the
			' last code (6, WM_CLOSE or 52) after the exception has left, for any code that reads
			' it afterwards.
			ErrNum = 6
			Throw New ErrorChecking.MyException(ErrNum)
		End If

		' Only the lookup and the field copying sit inside this block. Both Catch blocks end in a
		' throw, so leaving the block normally means every field was copied.
		Try

			' The whole entry must match exactly and case-sensitively, so "Profile=abc" does not
			' find "Profile=ABC" or "Profile=abc " with a trailing space. If two profiles share a
			' name, the first one from index 0 wins. A found index above 32767 does not fit in the
			' Short; the conversion throws, which ends as error 52.
			ProfileLocation = Array.IndexOf(EntireDatabaseContentsArray, "Profile=" & ProfileName, 0)
			' Array.IndexOf returns -1 when no element equals the search text. Because -1 fits in
			' the Short, the not-found case arrives here and does not take the overflow path.
			If ProfileLocation = -1 Then
				' A missing profile is reported with the code WM_CLOSE, not with 6 or 52.
				ErrNum = WM_CLOSE
				' No field has been assigned yet at this point, so a missing profile leaves every
				' setting of the reader as it was.
				Throw New ErrorChecking.MyException(ErrNum)
			End If

			' Offset 0 is the entry that IndexOf matched, so Profile normally comes out equal to
			' ProfileName.
			I = 0
			' Replace removes every occurrence of the label, not only the leading one, so
			' "Profile=a Profile=b" loads as "a b".
			Profile = Replace(EntireDatabaseContentsArray(ProfileLocation), "Profile=", "")
			I = I + 1
			' From here on the code relies on position alone and never checks the label. If the
			' entry at this offset carried another label, Replace finds nothing to remove, and
			' FileName receives the whole text, such as "Notes=x".
			FileName = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "FileName=", "")
			I = I + 1
			' The On, MatchCase and Regex settings are copied as the stored text. This method does
			' not check that they hold meaningful values.
			AbsoluteLineNumbersOn = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "AbsoluteLineNumbersOn=", "")
			I = I + 1
			AbsoluteLinenumbers = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "AbsoluteLinenumbers=", "")
			I = I + 1
			EndFlagMatchCase = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "EndFlagMatchCase=", "")
			I = I + 1
			EndFlagRegex = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "EndFlagRegex=", "")
			I = I + 1
			' EndFlag is read at offset 6, after its options at offsets 4 (MatchCase) and 5
			' (Regex). StartFlag (offsets 28 to 30) and TextFlag (31 to 33) put Regex before
			' MatchCase, so the three groups are not laid out identically.
			EndFlag = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "EndFlag=", "")
			I = I + 1
			' Only the free-text and list fields pass through ReturnVBCRInvisible: TextFilter,
			' Notes, EndOfData, WordDelimiter, RowLabels, ColumnLabels, StartTimes,
			' ProfilesInBatchFile and InsertionPoints. All other fields keep the stored text as it
			' is.
			TextFilter = ReturnVBCRInvisible(Replace(EntireDatabaseContentsArray(ProfileLocation + I), "TextFilter=", ""))
			I = I + 1
			ColumnFilter = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ColumnFilter=", "")
			I = I + 1
			RowFilter = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "RowFilter=", "")
			I = I + 1
			RetrieveSelection = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "RetrieveSelection=", "")
			I = I + 1
			Notes = ReturnVBCRInvisible(Replace(EntireDatabaseContentsArray(ProfileLocation + I), "Notes=", ""))
			I = I + 1
			GetNLines = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "GetNLines=", "")
			I = I + 1
			LinesRelativeToTextFlag = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "LinesRelativeToTextFlag=", "")
			I = I + 1
			ReplaceEmptyValuesWithText = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ReplaceEmptyValuesWithText=", "")
			I = I + 1
			EndOfData = ReturnVBCRInvisible(Replace(EntireDatabaseContentsArray(ProfileLocation + I), "EndOfData=", ""))
			I = I + 1
			LookNextLine = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "LookNextLine=", "")
			I = I + 1
			GetNDataPoints = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "GetNDataPoints=", "")
			I = I + 1
			WordDelimiter = ReturnVBCRInvisible(Replace(EntireDatabaseContentsArray(ProfileLocation + I), "WordDelimiter=", ""))
			I = I + 1
			SpaceDelimited = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "SpaceDelimited=", "")
			I = I + 1
			SemicolonDelimited = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "SemicolonDelimited=", "")
			I = I + 1
			CommaDelimited = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "CommaDelimited=", "")
			I = I + 1
			TabDelimited = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "TabDelimited=", "")
			I = I + 1
			KeepConsecutiveDelimiters = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "KeepConsecutiveDelimiters=", "")
			I = I + 1
			' Mode is read at offset 24. If a stored profile had one entry fewer before this
			' point, Mode would receive the KeepConsecutiveDelimiters text with its label still
			' attached, and every later field would shift the same way.
			Mode = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "Mode=", "")
			I = I + 1
			' The three occurrence settings take consecutive offsets 25, 26 and 27, in the order
			' End, Start, Text.
			EndFlagOccurrence = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "EndFlagOccurrence=", "")
			I = I + 1
			StartFlagOccurrence = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "StartFlagOccurrence=", "")
			I = I + 1
			TextFlagOccurrence = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "TextFlagOccurrence=", "")
			I = I + 1
			StartFlagRegex = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "StartFlagRegex=", "")
			I = I + 1
			StartFlagMatchCase = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "StartFlagMatchCase=", "")
			I = I + 1
			StartFlag = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "StartFlag=", "")
			I = I + 1
			TextFlagRegex = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "TextFlagRegex=", "")
			I = I + 1
			TextFlagMatchCase = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "TextFlagMatchCase=", "")
			I = I + 1
			TextFlag = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "TextFlag=", "")
			I = I + 1
			SelectionInclude = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "SelectionInclude=", "")
			I = I + 1
			' RowLabels and ColumnLabels, at offsets 35 and 36, are list fields. The per-axis
			' label settings further down, at offsets 43 to 54, are copied without that
			' conversion.
			RowLabels = ReturnVBCRInvisible(Replace(EntireDatabaseContentsArray(ProfileLocation + I), "RowLabels=", ""))
			I = I + 1
			ColumnLabels = ReturnVBCRInvisible(Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ColumnLabels=", ""))
			I = I + 1
			TextFileName = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "TextFileName=", "")
			I = I + 1
			DataFileName = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "DataFileName=", "")
			I = I + 1
			SaveDataDelimiter = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "SaveDataDelimiter=", "")
			I = I + 1
			StartFrom = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "StartFrom=", "")
			I = I + 1
			Increment = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "Increment=", "")
			I = I + 1
			ColumnWidth = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ColumnWidth=", "")
			I = I + 1
			' The row-label group (offsets 43 to 48) and the column-label group (49 to 54) hold
			' the same six settings in the same order, each ending with its ON switch.
			InitialValueRowLabel = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "InitialValueRowLabel=", "")
			I = I + 1
			ResetRowLabel = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ResetRowLabel=", "")
			I = I + 1
			UseVariableRowLabel = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "UseVariableRowLabel=", "")
			I = I + 1
			RepeatRowLabel = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "RepeatRowLabel=", "")
			I = I + 1
			ResetValueRowLabel = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ResetValueRowLabel=", "")
			I = I + 1
			RowLabelON = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "RowLabelON=", "")
			I = I + 1
			InitialValueColumnLabel = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "InitialValueColumnLabel=", "")
			I = I + 1
			ResetColumnLabel = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ResetColumnLabel=", "")
			I = I + 1
			UseVariableColumnLabel = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "UseVariableColumnLabel=", "")
			I = I + 1
			RepeatColumnLabel = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "RepeatColumnLabel=", "")
			I = I + 1
			ResetValueColumnLabel = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ResetValueColumnLabel=", "")
			I = I + 1
			ColumnLabelON = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ColumnLabelON=", "")
			I = I + 1
			' StartTimes is read at offset 55 and is the last list field before the output
			' settings.
			StartTimes = ReturnVBCRInvisible(Replace(EntireDatabaseContentsArray(ProfileLocation + I), "StartTimes=", ""))
			I = I + 1
			' The Excel output settings take offsets 56 to 60, and the database output settings
			' that follow take offsets 61 to 65.
			WriteToExcelFile = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "WriteToExcelFile=", "")
			I = I + 1
			WorkbookName = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "WorkbookName=", "")
			I = I + 1
			WorksheetName = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "WorksheetName=", "")
			I = I + 1
			ArrayTopLeft = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ArrayTopLeft=", "")
			I = I + 1
			ExcelAppend = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ExcelAppend=", "")
			I = I + 1
			WriteToDataBaseFile = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "WriteToDataBaseFile=", "")
			I = I + 1
			AlterTable = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "AlterTable=", "")
			I = I + 1
			OutputDatabaseName = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "OutputDatabaseName=", "")
			I = I + 1
			TableName = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "TableName=", "")
			I = I + 1
			DatabaseAppend = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "DatabaseAppend=", "")
			I = I + 1
			MaxFileSize = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "MaxFileSize=", "")
			I = I + 1
			' The six directory-parsing settings take offsets 67 to 72 and are read in the order
			' in which they are stored.
			ParseAllFilesInDirectoryOption = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ParseAllFilesInDirectoryOption=", "")
			I = I + 1
			ParseAllFilesFolderName = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ParseAllFilesFolderName=", "")
			I = I + 1
			ParseAllFilesFilter = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ParseAllFilesFilter=", "")
			I = I + 1
			ParseAllFilesPostParseOptions = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ParseAllFilesPostParseOptions=", "")
			I = I + 1
			ParseAllFilesRedirFolderName = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ParseAllFilesRedirFolderName=", "")
			I = I + 1
			ParseAllFilesInDirectoryOverwrite = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ParseAllFilesInDirectoryOverwrite=", "")
			I = I + 1
			' ProfilesInBatchFile (offset 73) and InsertionPoints (offset 74) are the last two
			' fields passed through ReturnVBCRInvisible.
			ProfilesInBatchFile = ReturnVBCRInvisible(Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ProfilesInBatchFile=", ""))
			I = I + 1
			InsertionPoints = ReturnVBCRInvisible(Replace(EntireDatabaseContentsArray(ProfileLocation + I), "InsertionPoints=", ""))
			I = I + 1
			WordDelimiterRegex = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "WordDelimiterRegex=", "")
			I = I + 1
			TextFilterRegex = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "TextFilterRegex=", "")
			I = I + 1
			EndOfDataRegex = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "EndOfDataRegex=", "")
			I = I + 1
			' This second increment skips the entry after EndOfDataRegex without loading it. That
			' slot must still exist in the stored layout, or EndOfDataBlankLine and every later
			' field would read the wrong entry.
			I = I + 1
			' EndOfDataBlankLine is read at offset 79, two entries past EndOfDataRegex.
			EndOfDataBlankLine = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "EndOfDataBlankLine=", "")
			I = I + 1
			MatchWhole = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "MatchWhole=", "")
			I = I + 1
			MergeTablesInOne = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "MergeTablesInOne=", "")
			I = I + 1
			TextFilterMatchCase = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "TextFilterMatchCase=", "")
			I = I + 1
			' ScheduleOn (offset 83) and RunBatch (offset 84) are read here. The recurrence and
			' schedule-end details come later, at offsets 92 to 99.
			ScheduleOn = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ScheduleOn=", "")
			I = I + 1
			RunBatch = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "RunBatch=", "")
			I = I + 1
			TextFileAppend = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "TextFileAppend=", "")
			I = I + 1
			SkipWords = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "SkipWords=", "")
			I = I + 1
			' The five ParseToFile settings take offsets 87 to 91.
			ParseToFile = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ParseToFile=", "")
			I = I + 1
			ParseToFileDataDelimiter = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ParseToFileDataDelimiter=", "")
			I = I + 1
			ParseToFileFileName = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ParseToFileFileName=", "")
			I = I + 1
			ParseToFileTableDelimiter = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ParseToFileTableDelimiter=", "")
			I = I + 1
			ParseToFileTableDelimiterText = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ParseToFileTableDelimiterText=", "")
			I = I + 1
			' The five recurrence settings (offsets 92 to 96) and the three schedule-end settings
			' (97 to 99) are each read from their own entry, with no check on how they combine.
			RecourrenceOnOff = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "RecourrenceOnOff=", "")
			I = I + 1
			RecourrenceHourly = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "RecourrenceHourly=", "")
			I = I + 1
			RecourrenceDaily = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "RecourrenceDaily=", "")
			I = I + 1
			RecourrenceWeekly = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "RecourrenceWeekly=", "")
			I = I + 1
			RecourrenceMonthly = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "RecourrenceMonthly=", "")
			I = I + 1
			ScheduleNoEnd = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ScheduleNoEnd=", "")
			I = I + 1
			ScheduleEndAfter = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ScheduleEndAfter=", "")
			I = I + 1
			ScheduleEndAfterOcc = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ScheduleEndAfterOcc=", "")
			I = I + 1
			ReOrderRowElements = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ReOrderRowElements=", "")
			I = I + 1
			RemoveLeadingAndTrailingSpaces = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "RemoveLeadingAndTrailingSpaces=", "")
			I = I + 1
			EndOfDataMatchCase = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "EndOfDataMatchCase=", "")
			I = I + 1
			WordDelimiterMatchCase = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "WordDelimiterMatchCase=", "")
			I = I + 1
			' The connection settings begin at offset 104 and run, in order, through ServerName,
			' SchemaName, UserName, Password and UseIntegratedAuthentication.
			ServerName = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "ServerName=", "")
			I = I + 1
			SchemaName = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "SchemaName=", "")
			I = I + 1
			UserName = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "UserName=", "")
			I = I + 1
			Password = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "Password=", "")
			I = I + 1
			UseIntegratedAuthentication = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "UseIntegratedAuthentication=", "")
			I = I + 1
			CreateTable = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "CreateTable=", "")
			I = I + 1
			' DBType, at offset 110, is the last entry read, so a profile takes up 111 consecutive
			' entries. For a profile found at index 200, indexes up to 310 must exist; if the
			' array ends sooner, the read throws and the load ends as error 52.
			DBType = Replace(EntireDatabaseContentsArray(ProfileLocation + I), "DBType=", "")
			I = I + 1
			' Reached only after every entry, through DBType, has been read.
			LoadProfile = True

		Catch excc As ErrorChecking.MyException
			' Rethrown unchanged so the WM_CLOSE code from a missing profile is not replaced by
			' 52.
			Throw excc
		Catch exc As Exception
			' Any other failure ends here as error 52. For example, a profile with fewer entries
			' than this sequence indexes past the array end, and a Nothing array makes
			' Array.IndexOf throw. Fields assigned before the failure keep their new values, so a
			' failed load leaves a mix of old and new settings.
			ErrNum = 52
			' The new exception carries only the code. The caught exc is not attached to it, so
			' the underlying message does not reach the caller.
			Throw New ErrorChecking.MyException(ErrNum)
		End Try

	End Function

End Class
