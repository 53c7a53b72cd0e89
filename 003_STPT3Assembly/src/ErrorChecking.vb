Imports Microsoft.Office.Interop.Excel
''' <summary>
''' Module members are shared across the whole assembly, so errorList is one global table of
''' messages indexed by error number.
''' </summary>
Public Module ErrorChecking

    'WARNING: IF you update numberOfErrors below you MUST either remove or add errorDefinitions respectively
    ' If NumberOfErrors below is to small all following error messages will not be displayed and become
    ' null characters ("") the max value allowed is 32000
    'under 200 seems to be reserved for default error messageing
    Private Const NumberOfErrors As Short = 500
    ''' <summary>
    ''' Slots hold Nothing until InitializeErrors runs, and slots it never assigns, such as every
    ''' number above 253, stay Nothing afterwards.
    ''' </summary>
    Public errorList(NumberOfErrors) As String

    ''' <summary>
    ''' Must run before any MyException is built, or EDes will be Nothing; running it again writes
    ''' the same texts and does no harm.
    ''' </summary>
    Public Sub InitializeErrors()
        ' Set first because dozens of later entries copy this text; moved below them, those
        ' entries would copy Nothing. Each copy takes the string at that moment, so changing
        ' errorList(199) later does not update the entries that copied it.
        errorList(199) = "Miscellaneous Error"
        ' 0 reports success and 1 a general failure; the numbers after them name specific parsing
        ' and file conditions.
        errorList(0) = "Parsing operation successful"
        errorList(1) = "Parsing operation failed"
        errorList(2) = "StartFlag not found"
        errorList(3) = "Not all entries for StartFlagOccurrence were found"
        errorList(4) = "TextFlag not found"
        errorList(5) = "Not all entries for TextFlagOccurrence were found"
        errorList(6) = "No STPT database is currently open"
        errorList(7) = "File not found"
        errorList(8) = "EndFlag not found"
        ' An empty string marks a number with no message; a MyException built from it gets an
        ' empty EDes rather than Nothing.
        errorList(9) = ""
        errorList(10) = "Number of comma-seperated entries in TextFlagOccurrence must match " & _
        "number of entries for StartFlagOccurrence"
        errorList(11) = ""
        errorList(12) = ""
        errorList(13) = ""
        errorList(14) = ""
        errorList(15) = ""
        errorList(16) = "Profile does not exist"
        errorList(17) = "Profile already exists"
        errorList(18) = "Invalid input for AbsoluteLineNumbers"
        ' Numbers without a specific text are given the generic miscellaneous text, so an
        ' exception built with them still shows a readable message.
        errorList(19) = errorList(199)
        errorList(20) = "Incorrect file format"
        errorList(21) = "Specified column doesn't exist"
        errorList(22) = "Specified row doesn't exist"
        errorList(23) = "Unable to open file"
        errorList(24) = errorList(199)
        errorList(25) = errorList(199)
        errorList(26) = errorList(199)
        errorList(27) = errorList(199)
        errorList(28) = errorList(199)
        errorList(29) = errorList(199)
        ' 30 to 40 cover database state and input checks for line and data-point counts,
        ' parse-file folders, file size and regular expressions.
        errorList(30) = "STPT Profile Database not found"
        errorList(31) = errorList(199)
        errorList(32) = errorList(199)
        errorList(33) = ""
        errorList(34) = "Database is not open"
        errorList(35) = "Database is already open"
        errorList(36) = "Invalid input for GetNDataPoints"
        errorList(37) = "Invalid input for GetNLines"
        errorList(38) = "Directory has not been specified for Copy or Move operations for parsed files"
        errorList(39) = "File exceeds size limit for parsing set in property MaxFileSize"
        errorList(40) = "Malformed Regular Expression"
        errorList(41) = errorList(199)
        errorList(42) = errorList(199)
        errorList(43) = errorList(199)
        errorList(44) = errorList(199)
        errorList(45) = errorList(199)
        errorList(46) = errorList(199)
        ' 47 to 78 are failures of whole operations such as writing to Excel or a database,
        ' loading profiles, and batch parsing.
        errorList(47) = "Could not write to Excel File"
        errorList(48) = errorList(199)
        errorList(49) = errorList(199)
        errorList(50) = errorList(199)
        errorList(51) = "Could not Load Parsed Data"
        errorList(52) = "Could not Load Profile"
        errorList(53) = "Could not create New Database"
        errorList(54) = errorList(199)
        errorList(55) = "Could not open Open Database"
        errorList(56) = errorList(199)
        errorList(57) = "Could not Parse All Files In Directory"
        errorList(58) = errorList(199)
        errorList(59) = errorList(199)
        errorList(60) = errorList(199)
        errorList(61) = errorList(199)
        errorList(62) = errorList(199)
        errorList(63) = "STPT Database corrupted. Repair operation failed"
        errorList(64) = errorList(199)
        errorList(65) = errorList(199)
        errorList(66) = errorList(199)
        errorList(67) = errorList(199)
        errorList(68) = errorList(199)
        errorList(69) = errorList(199)
        errorList(70) = "Batch parsing failed"
        errorList(71) = errorList(199)
        errorList(72) = errorList(199)
        errorList(73) = errorList(199)
        errorList(74) = errorList(199)
        errorList(75) = errorList(199)
        errorList(76) = errorList(199)
        errorList(77) = "Could not write to Database"
        errorList(78) = "Could not write to Excel"
        errorList(79) = errorList(199)
        errorList(80) = errorList(199)
        errorList(81) = errorList(199)
        errorList(83) = errorList(199)
        errorList(84) = errorList(199)
        errorList(85) = errorList(199)
        errorList(86) = errorList(199)
        errorList(87) = errorList(199)
        errorList(88) = errorList(199)
        errorList(89) = errorList(199)
        errorList(90) = errorList(199)
        errorList(91) = errorList(199)
        errorList(92) = errorList(199)
        errorList(93) = errorList(199)
        errorList(94) = errorList(199)
        errorList(95) = errorList(199)
        errorList(96) = errorList(199)
        errorList(97) = errorList(199)
        errorList(98) = errorList(199)
        errorList(99) = errorList(199)
        errorList(100) = errorList(199)
        errorList(101) = errorList(199)
        errorList(102) = errorList(199)
        ' 103 is the catch-all for parsing failures, distinct from the miscellaneous text in 199.
        errorList(103) = "Unknown Parsing Error"
        errorList(104) = errorList(199)
        errorList(105) = errorList(199)
        errorList(106) = errorList(199)
        errorList(107) = errorList(199)
        errorList(108) = errorList(199)
        errorList(109) = errorList(199)
        errorList(110) = errorList(199)
        errorList(111) = errorList(199)
        errorList(112) = errorList(199)
        errorList(113) = errorList(199)
        errorList(114) = errorList(199)
        errorList(115) = errorList(199)
        errorList(116) = errorList(199)
        errorList(117) = errorList(199)
        errorList(118) = errorList(199)
        errorList(119) = errorList(199)
        errorList(120) = errorList(199)
        errorList(121) = errorList(199)
        errorList(122) = errorList(199)
        errorList(123) = errorList(199)
        errorList(124) = errorList(199)
        errorList(125) = errorList(199)
        errorList(126) = errorList(199)
        errorList(127) = errorList(199)
        errorList(128) = errorList(199)
        errorList(129) = errorList(199)
        errorList(130) = errorList(199)
        errorList(131) = errorList(199)
        errorList(132) = errorList(199)
        errorList(133) = errorList(199)
        errorList(134) = errorList(199)
        errorList(135) = errorList(199)
        errorList(136) = errorList(199)
        errorList(137) = errorList(199)
        errorList(138) = errorList(199)
        errorList(139) = errorList(199)
        ' Works only because errorList(70) is assigned above; if 70 is moved after this line, 140
        ' becomes Nothing.
        errorList(140) = errorList(70) 'Always should be the same as 70
        errorList(141) = errorList(199)
        errorList(142) = errorList(199)
        errorList(143) = errorList(199)
        errorList(144) = errorList(199)
        errorList(145) = errorList(199)
        errorList(146) = errorList(199)
        errorList(147) = errorList(199)
        errorList(148) = errorList(199)
        errorList(149) = errorList(199)
        errorList(150) = errorList(199)
        errorList(151) = errorList(199)
        errorList(152) = errorList(199)
        errorList(153) = errorList(199)
        errorList(154) = errorList(199)
        errorList(155) = errorList(199)
        errorList(156) = errorList(199)
        errorList(157) = errorList(199)
        errorList(158) = errorList(199)
        errorList(159) = errorList(199)
        errorList(160) = errorList(199)
        errorList(161) = errorList(199)
        errorList(162) = errorList(199)
        errorList(163) = errorList(199)
        errorList(164) = errorList(199)
        errorList(165) = errorList(199)
        errorList(166) = errorList(199)
        errorList(167) = errorList(199)
        errorList(168) = errorList(199)
        errorList(169) = errorList(199)
        errorList(170) = errorList(199)
        errorList(171) = errorList(199)
        errorList(172) = errorList(199)
        errorList(173) = errorList(199)
        errorList(174) = errorList(199)
        errorList(175) = errorList(199)
        errorList(176) = errorList(199)
        errorList(177) = errorList(199)
        errorList(178) = errorList(199)
        errorList(179) = errorList(199)
        errorList(180) = errorList(199)
        errorList(181) = errorList(199)
        errorList(182) = errorList(199)
        ' 183 to 190 report profile and parse results that are empty or inconsistent, and invalid
        ' flag occurrence inputs.
        errorList(183) = "No matching lines of text found"
        errorList(184) = "Check Profile. Inconsistent Profile parameters"
        errorList(185) = "Check Profile. Result is empty array."
        errorList(186) = "Error in Reorder elements"
        errorList(187) = errorList(199)
        errorList(188) = errorList(199)
        errorList(189) = "Invalid input for EndFlagOccurrence"
        errorList(190) = "Invalid input for StartFlagOccurrence"
        errorList(191) = errorList(199)
        errorList(192) = errorList(199)
        errorList(193) = errorList(199)
        ' 200 to 234 report invalid values for named properties and inputs; most read "Invalid
        ' input for" followed by the property name.
        errorList(200) = "Invalid input for ColumnFilter"
        errorList(201) = "Invalid input for ReOrderRowElements"
        errorList(202) = "Invalid input for RowFilter"
        errorList(203) = "Invalid input for SkipWords"
        errorList(204) = "Invalid input for StartFlagOccurrence"
        errorList(205) = "Invalid input for TextFlagOccurrence"
        errorList(206) = "Invalid input for ColumnWidth"
        errorList(207) = "Folder specified in GetFileAndDirectoryData(Folder,Filter) does not exist"
        errorList(208) = errorList(199)
        errorList(209) = "Invalid Excel Range input for ArrayTopLeft"
        errorList(210) = "File and/or folder for FileName does not exist"
        errorList(211) = "Invalid input for Increment"
        errorList(212) = "Invalid input for LinesRelativeToTextFlag"
        errorList(213) = "Invalid input for Mode"
        errorList(214) = "File and/or folder for OutputDatabaseName does not exist"
        errorList(215) = "Folder for ParseAllFilesFolderName does not exist"
        errorList(216) = "Invalid input for ParseAllFilesPostParseOptions"
        errorList(217) = "Folder for ParseAllFilesRedirFolderName does not exist"
        errorList(218) = errorList(199)
        errorList(219) = "Invalid input for ProfilesInBatchFile"
        errorList(220) = "Invalid input for ResetValueColumnLabel"
        errorList(221) = "Invalid input for ResetValueRowLabel"
        errorList(222) = "Invalid input for ScheduleEndAfterOcc"
        errorList(223) = "Invalid input for StartFrom"
        errorList(224) = "Invalid input for StartTimes"
        errorList(225) = errorList(199)
        errorList(226) = "Invalid input for TextFilter. Extra VBCrLf"
        errorList(227) = "Invalid input for TextFlag. Extra VBCrLf"
        errorList(228) = "Invalid input for WordDelimiter. Extra VBCrLf"
        errorList(229) = errorList(199)
        errorList(230) = errorList(199)
        errorList(231) = "Emptry string entry for Workbookname"
        errorList(232) = errorList(199)
        errorList(233) = errorList(199)
        errorList(234) = errorList(199)
        ' 235 to 253 match STPT_3_GUI_ErrorNumber one to one; adding a GUI error needs both a text
        ' here and an enum member with the same number, kept at or below NumberOfErrors.
        errorList(235) = "Could not clear the start times"
        errorList(236) = "Could not put all profiles in the batch"
        errorList(237) = "Could not convert the batch list to lines"
        errorList(238) = "Could not delete all profiles from the batch"
        errorList(239) = "Could not select the profile in the database list"
        errorList(240) = "Could not put the profile in the batch"
        errorList(241) = "Could not delete the profile from the batch"
        errorList(242) = "Could not select the profile in the batch list"
        errorList(243) = "Could not convert the batch list to a single line"
        errorList(244) = "Could not run the batch"
        errorList(245) = "Could not change the variable row label setting"
        errorList(246) = "Could not change the column labels setting"
        errorList(247) = "Could not change the absolute line numbers setting"
        errorList(248) = "Could not view the file"
        errorList(249) = "Could not set the text flag from the selection"
        errorList(250) = "Could not set the start flag from the selection"
        errorList(251) = "Could not set the end flag from the selection"
        errorList(252) = "Could not set the word delimiter from the selection"
        errorList(253) = "Could not set the end of data from the selection"
    End Sub

    ''' <summary>
    ''' Error numbers of the GUI's handlers; their texts are set in InitializeErrors.
    ''' </summary>
    Public Enum STPT_3_GUI_ErrorNumber As Short
        ''' <summary>
        ''' Each value is the errorList index of that handler's message, for example
        ''' ButtonRunBatch_Click = 244 gives "Could not run the batch".
        ''' </summary>
        ButtonClearStartTimes_Click = 235
        ButtonPutAllProfilesInBatch_Click = 236
        ''' <summary>
        ''' 237 is tied to the text about turning the batch list into lines, and ReturnSingleLineRTB
        ''' (243) to the single-line text.
        ''' </summary>
        ReturnVBCRInvisible = 237
        ButtonDeleteAllProfilesFromBatch_Click = 238
        TextBoxProfilesInDatabase_MouseClick = 239
        ButtonPutProfileInBatch_Click = 240
        ButtonDeleteProfileFromBatch_Click = 241
        TextBoxProfilesInBatchFile_MouseClick = 242
        ReturnSingleLineRTB = 243
        ButtonRunBatch_Click = 244
        CheckBoxRowLabelUseVariable_CheckedChanged = 245
        CheckBoxColumnLabelsON_CheckedChanged = 246
        CheckBoxAbsoluteLineNumbers_CheckedChanged = 247
        ButtonViewFile_Click = 248
        ToolStripButtonTextFlag_Click = 249
        ToolStripButtonStartFlag_Click = 250
        ToolStripButtonEndFlag_Click = 251
        ToolStripButtonDelimiters_Click = 252
        ToolStripButtonEndOfData_Click = 253
    End Enum

    ''' <summary>
    ''' Carries the message text looked up in errorList when the exception is built; later changes
    ''' to errorList do not alter an exception already created.
    ''' </summary>
    Public Class MyException
        Inherits System.Exception

        Public ReadOnly ED As String = Nothing
        Public ReadOnly EDes As String = Nothing

        ''' <summary>
        ''' An ErrorNumber outside 0 to 500 makes the errorList lookup throw
        ''' IndexOutOfRangeException inside this constructor. The base exception gets no message, so
        ''' the description is available only through EDes, not Message.
        ''' </summary>
        Public Sub New(ByVal ErrorNumber As Integer)

            MyBase.New()
            EDes = errorList(ErrorNumber)


        End Sub
    End Class

End Module
