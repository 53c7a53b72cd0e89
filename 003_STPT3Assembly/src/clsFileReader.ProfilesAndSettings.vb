' Manages named profiles kept in one database text, held in memory both as EntireDatabaseContents
' and as the line array EntireDatabaseContentsArray, where each profile starts at a line beginning
' "Profile=". ListProfiles scans those lines in order, and ProfileExists, DeleteProfile and the
' four navigation routines all build on its result, so the order of header lines in the array is
' the profile order. AddProfile sets Profile and calls UpdateProfile(True), navigation hands a
' neighbour of CurrentProfile to LoadProfile, and DeleteProfile rebuilds the array and rewrites
' the whole file at DatabaseName(). Inside their Try blocks the routines pass a MyException on
' unchanged and turn any other failure into a MyException carrying their own number in ErrNum. The
' properties mostly wrap one class field each; WordDelimiter, RowLabels, ColumnLabels and
' ScheduleOn also convert values or start work when set.
Imports System.IO

Partial Public Class clsFileReader

    ''' <summary>
    ''' Turns the literal text " &amp; vbCrLf &amp; " back into real line breaks, so "a &amp; vbCrLf
    ''' &amp; b" becomes "a", CR LF, "b". Text without that sequence splits into one piece and is
    ''' joined back unchanged.
    ''' </summary>
    Private Function ReturnVBCRInvisible(ByVal InputText As String) As String
        Dim TempArr() As String, Temp As String

        Temp = ""
        Try
            TempArr = Split(InputText, " & vbCrLf & ")
            Temp = Join(TempArr, vbCrLf)
        Catch HandleError As MyException
            Throw HandleError
        Catch
            ' Any failure other than a MyException is reported as error 69.
            ErrNum = 69
            Throw New MyException(ErrNum)
        End Try
        ReturnVBCRInvisible = Temp
    End Function

'Profile routines
    Public Function ProfileExists(ByVal ProfileName As String) As Boolean
        Dim Index As Short, Profiles() As String
        Dim Exists As Boolean

        ' ListProfiles is called before the Try block, so its own errors reach the caller directly
        ' rather than being turned into error 58.
        Profiles = ListProfiles()
        Exists = False
        Try
            ' In VB a String compared with vbNullString is equal for both Nothing and "", so an
            ' empty name returns False. A database with no profiles also returns False, because
            ' ListProfiles gives Nothing.
            If ProfileName = vbNullString Or IsNothing(Profiles) Then Exit Function
            ' Array.IndexOf compares the names exactly and returns the first match, or -1 when the
            ' name is absent.
            Index = Array.IndexOf(Profiles, ProfileName)
            If Index <> -1 Then
                Exists = True
            End If
        Catch HandleError As MyException
            Throw HandleError
        Catch
            ErrNum = 58
            Throw New MyException(ErrNum)
        End Try
        ProfileExists = Exists
    End Function

    Public Function AddProfile(ByVal TheProfileName As String, Optional ByVal OverWrite As Boolean = False) As Boolean
        Dim Exists As Boolean

        Try
            AddProfile = False
            ' Only Nothing is rejected here. An empty string gets past this check, and
            ' ProfileExists then reports it as absent.
            If IsNothing(TheProfileName) Then
                AddProfile = False
                Exit Function
            End If
            'Check if it already exists
            Exists = ProfileExists((TheProfileName))
            'If it does not exist, add a profile with default settings
            If Exists = False Or (Exists = True And OverWrite = True) Then
                ' Profile takes the new name only here, so error 17 leaves the current profile
                ' as it was. With OverWrite set, an existing profile is written over instead of
                ' being rejected.
                Profile = TheProfileName
                ' The new or overwritten profile is written through UpdateProfile with True.
                ' Profile was set just before this call, so the call works with the new name.
                UpdateProfile(True)
                AddProfile = True
                Exit Function
            ElseIf Exists = True And OverWrite = False Then ' If it does exist and no overwrite, raise an error
                ErrNum = 17
                Throw New MyException(ErrNum)
            End If
            AddProfile = True
        Catch HandleError As MyException
            Throw HandleError
        Catch
            ' Failures that are not MyException, including any raised inside UpdateProfile, are
            ' reported as error 48.
            ErrNum = 48
            Throw New MyException(ErrNum)
        End Try
    End Function

    Public Function ListProfiles() As String()
        Dim Profiles() As String
        Dim Index As Integer

        Profiles = Nothing
        ListProfiles = Nothing
        Try
            ' With no database loaded, or one whose array holds a single line (UBound 0), no
            ' profiles are listed and Nothing is returned.
            If IsNothing(EntireDatabaseContentsArray) Then
                Exit Function
            Else
                If UBound(EntireDatabaseContentsArray) = 0 Then
                    Exit Function
                End If
            End If

            'Was going to use system.filter, but some strings have vbcr in them so it breaks, this way works
            Profiles = Array.FindAll(EntireDatabaseContentsArray, AddressOf ProfileString)
            ' If no line starts with "Profile=", Nothing is returned, as for an empty database.
            If UBound(Profiles) = -1 Then Exit Function
            For Index = 0 To UBound(Profiles)
                ' Replace removes every "Profile=" in the line, not only the leading one.
                ' "Profile=Daily" gives "Daily", and "Profile=A Profile=B" gives "A B".
                Profiles(Index) = Replace(Profiles(Index), "Profile=", "")
            Next
            ' The result is never an empty array. It is either Nothing or holds at least one name,
            ' so callers can index element 0 after checking only for Nothing.
            ListProfiles = Profiles
        Catch HandleError As MyException
            Throw HandleError
        Catch
            ErrNum = 49
            Throw New MyException(ErrNum)
        End Try
    End Function

    'Predicate used by List profiles
    Private Shared Function ProfileString(ByVal s As String) As Boolean
        ' Shared predicate for Array.FindAll and Array.FindIndex. Left returns at most 8
        ' characters, so lines shorter than the prefix never match.
        Dim PS As Boolean = False

        Try
            If Microsoft.VisualBasic.Left(s, 8) = "Profile=" Then PS = True

        Catch HandleError As MyException
            Throw HandleError
        Catch
            ErrNum = 199
            Throw New MyException(ErrNum)
        End Try
        Return PS
    End Function

    Public Function DeleteProfile(ByVal ProfileName As String) As Boolean
        Dim Count As Integer, Index As Integer, StartPos As Integer, EndPos As Integer
        Dim NewIndex As Short, ProfileCountIndex As Short, TempArray() As String, Profiles() As String, TotalProfiles As Integer

        DeleteProfile = False
        Try
            If IsNothing(EntireDatabaseContentsArray) Then Exit Function
            Profiles = ListProfiles()
            If IsNothing(Profiles) Then Exit Function

            ' TotalProfiles is used only to spot the single-profile case below.
            TotalProfiles = UBound(Profiles) + 1
            ProfileCountIndex = Array.IndexOf(Profiles, ProfileName)
            ' A name that is not in the database deletes nothing.
            If ProfileCountIndex = -1 Then Exit Function
            StartPos = -1
            EndPos = -1
            NewIndex = 0
            For Count = 0 To ProfileCountIndex
                'Find the start of the profile we wish to delete
                EndPos = Array.FindIndex(EntireDatabaseContentsArray, EndPos + 1, AddressOf ProfileString)
            Next
            'Find the start of the profile that follows it
            StartPos = Array.FindIndex(EntireDatabaseContentsArray, EndPos + 1, AddressOf ProfileString)

            TempArray = Nothing
            'Check for single profile and do not delete it
            If StartPos = -1 And TotalProfiles = 1 Then
                Exit Function
            ElseIf StartPos = -1 Then
                ' The target is the last profile, so everything from its header to the end of the
                ' file is dropped, but for the file's last, empty line: the file then ends with a
                ' blank line after the previous separator, as AddProfile ends it.
                StartPos = EndPos
                For Index = 0 To UBound(EntireDatabaseContentsArray)
                    'Copy everything to the first start
                    If Index < EndPos Or Index = UBound(EntireDatabaseContentsArray) Then
                        ' The array grows by one slot for each kept line, and NewIndex counts
                        ' those lines. NewIndex is a Short, so more than 32767 kept lines
                        ' overflows it and is reported as error 86.
                        ReDim Preserve TempArray(NewIndex)
                        TempArray.SetValue(EntireDatabaseContentsArray(Index), NewIndex)
                        NewIndex = NewIndex + 1
                    End If
                Next
            Else
                'copy everything except the profile we wish to delete
                For Index = 0 To UBound(EntireDatabaseContentsArray)
                    If Index < EndPos Or Index > StartPos - 1 Then
                        ReDim Preserve TempArray(NewIndex)
                        TempArray.SetValue(EntireDatabaseContentsArray(Index), NewIndex)
                        NewIndex = NewIndex + 1
                    End If
                Next
            End If

            ' Memory is updated before the file is written, so if WriteAllText fails the in-memory
            ' database already lacks the profile. CurrentProfile is not changed here, even when
            ' the current profile is the one deleted.
            EntireDatabaseContentsArray = TempArray
            EntireDatabaseContents = Join(EntireDatabaseContentsArray, vbCrLf)
            ' The whole file is rewritten from the rejoined lines, using vbCrLf as the separator.
            File.WriteAllText(DatabaseName(), EntireDatabaseContents)
            DeleteProfile = True
        Catch HandleError As MyException
            Throw HandleError
        Catch
            ErrNum = 86
            Throw New MyException(ErrNum)
        End Try
    End Function
'Navigation Routines
    Public Function ProfileFirst() As Boolean
        Dim Profiles() As String

        ProfileFirst = False
        Try
            Profiles = ListProfiles()
            'Catch lack of database
            If IsNothing(EntireDatabaseContentsArray) Or IsNothing(Profiles) Then
                ProfileFirst = False
                Exit Function
            End If

            ' When the first profile is already current, nothing is loaded and False is returned,
            ' so False does not always mean there is no database.
            If Not Profiles(0) = CurrentProfile Then
                LoadProfile(Profiles(0))
                ProfileFirst = True
                Exit Function
            End If
        Catch HandleError As MyException
            Throw HandleError
        Catch
            ErrNum = 59
            Throw New MyException(ErrNum)
        End Try

    End Function

    Public Function ProfileLast() As Boolean
        Dim Profiles() As String

        ProfileLast = False
        Try
            Profiles = ListProfiles()
            'Catch lack of database
            If IsNothing(EntireDatabaseContentsArray) Or IsNothing(Profiles) Then
                ProfileLast = False
                Exit Function
            End If
            ' Loads the final listed profile. As in ProfileFirst, the result is False when it is
            ' already current.
            If Not Profiles(UBound(Profiles)) = CurrentProfile Then
                LoadProfile(Profiles(UBound(Profiles)))
                ProfileLast = True
                Exit Function
            End If
        Catch HandleError As MyException
            Throw HandleError
        Catch
            ErrNum = 60
            Throw New MyException(ErrNum)
        End Try
    End Function

    Public Function ProfileNext() As Boolean
        Dim ProfileIndex As Short, Profiles() As String

        ProfileNext = False
        Try
            Profiles = ListProfiles()
            'Catch lack of database
            If IsNothing(EntireDatabaseContentsArray) Or IsNothing(Profiles) Then
                ProfileNext = False
                Exit Function
            End If
            'No elseif here, we treat as one pass from leftmost to rightmost, specific case choice would be the clearer choice for a single if/else
            ProfileIndex = Array.IndexOf(Profiles, CurrentProfile)
            ' Example: with profiles A, B and C and B current, index 1 leads to loading C. With C
            ' current, index 2 equals UBound, so nothing is loaded and False is returned.
            If Not ProfileIndex = UBound(Profiles) Then
                LoadProfile(Profiles(ProfileIndex + 1))
                ProfileNext = True
                Exit Function
            End If
        Catch HandleError As MyException
            Throw HandleError
        Catch
            ErrNum = 61
            Throw New MyException(ErrNum)
        End Try
    End Function

    Public Function ProfilePrevious() As Boolean
        Dim ProfileIndex As Short, Profiles() As String

        ProfilePrevious = False
        Try
            Profiles = ListProfiles()
            'Catch lack of database
            If IsNothing(EntireDatabaseContentsArray) Or IsNothing(Profiles) Then
                ProfilePrevious = False
                Exit Function
            End If
            'No elseif here, we treat as one pass from leftmost to rightmost, specific case choice would be the clearer choice for a single if/else
            ProfileIndex = Array.IndexOf(Profiles, CurrentProfile)
            ' A current profile that is not listed (-1) has no previous one.
            If ProfileIndex > LBound(Profiles) Then
                LoadProfile(Profiles(ProfileIndex - 1))
                ProfilePrevious = True
                Exit Function
            End If
        Catch HandleError As MyException
            Throw HandleError
        Catch
            ErrNum = 62
            Throw New MyException(ErrNum)
        End Try
    End Function

    'These are the properties
    Public Property AbsoluteLineNumbersOn() As Boolean
        Get
            AbsoluteLineNumbersOn = ALN
        End Get
        Set(ByVal value As Boolean)
            ALN = value
        End Set
    End Property

    Public Property EndFlagMatchCase() As Boolean
        Get
            EndFlagMatchCase = EFMC
        End Get
        Set(ByVal value As Boolean)
            EFMC = value
        End Set
    End Property

    Public Property EndFlagRegex() As Boolean
        Get
            EndFlagRegex = EFRegex
        End Get
        Set(ByVal value As Boolean)
            EFRegex = value
        End Set
    End Property

    Public Property StartFlagRegex() As Boolean
        Get
            StartFlagRegex = SFRegex
        End Get
        Set(ByVal value As Boolean)
            SFRegex = value
        End Set
    End Property

    Public Property TextFlagRegex() As Boolean
        Get
            TextFlagRegex = TFRegex
        End Get
        Set(ByVal value As Boolean)
            TFRegex = value
        End Set
    End Property

    Public Property Notes() As String
        Get
            Notes = Note
        End Get
        Set(ByVal value As String)
            Note = value
        End Set
    End Property

    Public Property ReplaceEmptyValuesWithText() As String
        Get
            ReplaceEmptyValuesWithText = EmptyWithText
        End Get
        Set(ByVal value As String)
            EmptyWithText = value
        End Set
    End Property

    Public Property LookNextLine() As Boolean
        Get
            LookNextLine = LNL
        End Get
        Set(ByVal value As Boolean)
            LNL = value
        End Set
    End Property

    Public Property WordDelimiter() As String
        Get
            WordDelimiter = WordDelim
        End Get
        Set(ByVal value As String)
            ' The stored text is the value after removeExcessCRLF, not the raw value passed in.
            WordDelim = removeExcessCRLF(value)
            ' WordDelims holds one entry per line of the stored text. Setting an empty value
            ' leaves WordDelims with its previous array, while WordDelim itself is updated.
            If Not value = vbNullString Then WordDelims = Split(WordDelim, vbCrLf)
        End Set
    End Property

    Public Property WordDelimiterMatchCase() As Boolean
        Get
            WordDelimiterMatchCase = WDMC
        End Get
        Set(ByVal value As Boolean)
            WDMC = value
        End Set
    End Property

    Public Property KeepConsecutiveDelimiters() As Boolean
        Get
            KeepConsecutiveDelimiters = KeepConDelim
        End Get
        Set(ByVal value As Boolean)
            KeepConDelim = value
        End Set
    End Property

    Public Property StartFlagMatchCase() As Boolean
        Get
            StartFlagMatchCase = SFMC
        End Get
        Set(ByVal value As Boolean)
            SFMC = value
        End Set
    End Property

    Public Property TextFlagMatchCase() As Boolean
        Get
            TextFlagMatchCase = TFMC
        End Get
        Set(ByVal value As Boolean)
            TFMC = value
        End Set
    End Property

    'Properties
    Public Property RowLabels() As String
        Get
            ' Labels are kept as an array and exposed as text with one label per line, so setting
            ' and then reading a value gives back the same lines.
            RowLabels = Join(RLabels, vbCrLf)
        End Get
        Set(ByVal value As String)
            ' Splitting an empty string gives a one-element array holding "", so an empty value
            ' leaves a single empty label rather than none.
            RLabels = Split(value, vbCrLf)
        End Set
    End Property

    Public Property ColumnLabels As String
        Get
            ColumnLabels = Join(CLabels, vbCrLf)
        End Get
        Set(ByVal value As String)
            ' Same line-per-label conversion as RowLabels, applied to the column labels.
            CLabels = Split(value, vbCrLf)
        End Set
    End Property

    Public Property TextFileName() As String
        Get
            TextFileName = TFN
        End Get
        Set(ByVal value As String)
            TFN = value
        End Set
    End Property

    Public Property DataFileName() As String
        Get
            DataFileName = DFN
        End Get
        Set(ByVal value As String)
            DFN = value
        End Set
    End Property

    Public Property StartFrom() As Integer
        Get
            StartFrom = SFrom
        End Get
        Set(ByVal value As Integer)
            SFrom = value
        End Set
    End Property

    Public Property Increment() As Integer
        Get
            Increment = Incr
        End Get
        Set(ByVal value As Integer)
            Incr = value
        End Set
    End Property

    Public Property TextFileAppend() As Boolean
        Get
            TextFileAppend = TFAppend
        End Get
        Set(ByVal value As Boolean)
            TFAppend = value
        End Set
    End Property

    Public Property SaveDataDelimiter() As String
        Get
            SaveDataDelimiter = SDD
        End Get
        Set(ByVal value As String)
            SDD = value
        End Set
    End Property

    Public Property ParseToFile() As Boolean
        Get
            ParseToFile = ParseToF
        End Get
        Set(ByVal value As Boolean)
            ParseToF = value
        End Set
    End Property

    Public Property ParseToFileDataDelimiter() As String
        Get
            ParseToFileDataDelimiter = ParseToFDD
        End Get
        Set(ByVal value As String)
            ParseToFDD = value
        End Set
    End Property

    Public Property ParseToFileFileName() As String
        Get
            ParseToFileFileName = ParseToFFN
        End Get
        Set(ByVal value As String)
            ParseToFFN = value
        End Set
    End Property

    Public Property ParseToFileTableDelimiter() As Boolean
        Get
            ParseToFileTableDelimiter = ParseToFTD
        End Get
        Set(ByVal value As Boolean)
            ParseToFTD = value
        End Set
    End Property

    Public Property ParseToFileTableDelimiterText() As String
        Get
            ParseToFileTableDelimiterText = ParseToFTDT
        End Get
        Set(ByVal value As String)
            ParseToFTDT = value
        End Set
    End Property

    Public Property EndOfDataBlankLine() As Boolean
        Get
            EndOfDataBlankLine = EOBL
        End Get
        Set(ByVal value As Boolean)
            EOBL = value
        End Set
    End Property

    Public Property SkipWords() As String
        Get
            SkipWords = SkWor
        End Get
        Set(ByVal value As String)
            SkWor = value
        End Set
    End Property

    Public Property ReOrderRowElements() As String
        Get
            ReOrderRowElements = ROE
        End Get
        Set(ByVal value As String)
            ROE = value
        End Set
    End Property

    Public Property ScheduleNoEnd() As Boolean
        Get
            ScheduleNoEnd = SchedNE
        End Get
        Set(ByVal value As Boolean)
            SchedNE = value
        End Set
    End Property

    Public Property ScheduleEndAfter() As Boolean
        Get
            ScheduleEndAfter = SchedEA
        End Get
        Set(ByVal value As Boolean)
            SchedEA = value
        End Set
    End Property

    Public Property ScheduleEndAfterOcc() As Integer
        Get
            ScheduleEndAfterOcc = SchedEAO
        End Get
        Set(ByVal value As Integer)
            SchedEAO = value
        End Set
    End Property

    Public Property RecourrenceOnOff() As Boolean
        Get
            RecourrenceOnOff = RepeatOnOff
        End Get
        Set(ByVal value As Boolean)
            RepeatOnOff = value
        End Set
    End Property

    Public Property RecourrenceHourly() As Boolean
        Get
            RecourrenceHourly = RepeatH
        End Get
        Set(ByVal value As Boolean)
            RepeatH = value
        End Set
    End Property

    Public Property RecourrenceDaily() As Boolean
        Get
            RecourrenceDaily = RepeatD
        End Get
        Set(ByVal value As Boolean)
            RepeatD = value
        End Set
    End Property

    Public Property RecourrenceWeekly() As Boolean
        Get
            RecourrenceWeekly = RepeatW
        End Get
        Set(ByVal value As Boolean)
            RepeatW = value
        End Set
    End Property

    Public Property RecourrenceMonthly() As Boolean
        Get
            RecourrenceMonthly = RepeatM
        End Get
        Set(ByVal value As Boolean)
            RepeatM = value
        End Set
    End Property

    Public Property ParseAllFilesPostParseOptions() As PostParseOptions
        Get
            ' Holds the PostParseOptions value as given. No check is made against the folder name
            ' or the overwrite flag.
            ParseAllFilesPostParseOptions = PAllFilesPPO
        End Get
        Set(ByVal value As PostParseOptions)
            PAllFilesPPO = value
        End Set
    End Property

    Public Property ParseAllFilesRedirFolderName() As String
        Get
            ParseAllFilesRedirFolderName = ParseAllFilesRedirFolder
        End Get
        Set(ByVal value As String)
            ParseAllFilesRedirFolder = value
        End Set
    End Property

    Public Property ParseAllFilesInDirectoryOverwrite() As Boolean
        Get
            ParseAllFilesInDirectoryOverwrite = PAllFilesO
        End Get
        Set(ByVal value As Boolean)
            PAllFilesO = value
        End Set
    End Property

    Public Property ServerName() As String
        Get
            ServerName = SQLServerName
        End Get
        Set(ByVal value As String)
            SQLServerName = value
        End Set
    End Property

    Public Property SchemaName() As String
        Get
            SchemaName = SQLSchemaName
        End Get
        Set(ByVal value As String)
            SQLSchemaName = value
        End Set
    End Property

    Public Property UserName() As String
        Get
            UserName = SQLUserName
        End Get
        Set(ByVal value As String)
            SQLUserName = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Password = SQLPassword
        End Get
        Set(ByVal value As String)
            SQLPassword = value
        End Set
    End Property

    Public Property UseIntegratedAuthentication() As Boolean
        Get
            UseIntegratedAuthentication = SQLUseIntegratedAuthentication
        End Get
        Set(ByVal value As Boolean)
            SQLUseIntegratedAuthentication = value
        End Set
    End Property

    Public Property CreateTable() As Boolean
        Get
            CreateTable = CreateTab
        End Get
        Set(ByVal value As Boolean)
            CreateTab = value
        End Set
    End Property

    ''' <summary>
    ''' This auto-implemented property uses a hidden backing field, unlike the other properties,
    ''' which wrap named class fields.
    ''' </summary>
    Public Property MergeTablesInOne() As Boolean

    ''' <summary>
    ''' Turning the schedule on starts the class timer, whose TimerProc runs the profile at the
    ''' start times; turning it off stops the timer.
    ''' </summary>
    Public Property ScheduleOn() As Boolean
        Get
            ScheduleOn = SchedON
        End Get
        Set(ByVal value As Boolean)
            SchedON = value
            ' Every assignment calls StartTimer or StopTimer, even when the value does not change.
            ' SchedON is set first, so it already holds the new value when the timer routine runs.
            If value Then StartTimer() Else StopTimer()
        End Set
    End Property

    ''' <summary>
    ''' Milliseconds taken by the last Parse, or by all files of the last folder or batch run.
    ''' </summary>
    Public ReadOnly Property Runtime() As Long
        Get
            ' Read-only: the value can only be read here, and no setter is offered to change
            ' TotalRunTime.
            Runtime = TotalRunTime
        End Get
    End Property

End Class
