Imports System.Reflection
Imports STPT_3_Assembly
Imports Xunit

''' <summary>
''' Each test works in a new folder from NewFolder, so the fixed name profiles.stp never meets
''' another test's file. A file named "Copy of " plus the database name is what OpenDatabase leaves
''' when it repairs a damaged file, as the third test shows.
''' </summary>
Public Class ProfileDatabaseTests

    ''' <summary>
    ''' Gives every saved setting a value other than its default.
    ''' </summary>
    Private Shared Sub SetEveryField(ByVal Reader As clsFileReader, ByVal Keys As IEnumerable(Of String))
        For Each Key As String In Keys
            Dim Setting As PropertyInfo = GetType(clsFileReader).GetProperty(Key)
            ' Some keys found in the file may have no writable property, and Profile is left alone
            ' because the profile name is passed to AddProfile instead.
            If Setting Is Nothing OrElse Not Setting.CanWrite OrElse Key = "Profile" Then Continue For
            Dim Current As Object = Setting.GetValue(Reader)
            Select Case Setting.PropertyType
                ' Negating the current value makes every Boolean differ from its default, whatever
                ' that default is.
                Case GetType(Boolean) : Setting.SetValue(Reader, Not CBool(Current))
                Case GetType(Integer) : Setting.SetValue(Reader, 7)
                Case GetType(Long) : Setting.SetValue(Reader, 12345L)
                Case GetType(Byte) : Setting.SetValue(Reader, CByte(2))
                Case GetType(clsFileReader.DatabaseType) : Setting.SetValue(Reader, clsFileReader.DatabaseType.SQL)
                Case GetType(clsFileReader.PostParseOptions) : Setting.SetValue(Reader, clsFileReader.PostParseOptions.Copy)
                ' Any property type not listed above gets a string, so a new setting of another
                ' type makes SetValue throw here.
                Case Else : Setting.SetValue(Reader, "value of " & Key)
            End Select
        Next
        ' These three settings are set after the loop so they keep these values whatever the loop
        ' gave them. Notes holds a CRLF, so the saved file must keep a line break inside one
        ' value.
        Reader.StartTimes = "1/1/2001 10:00:00 AM"
        Reader.Notes = "first" & vbCrLf & "second"
        Reader.ScheduleOn = False
    End Sub

    ''' <summary>
    ''' Opens the database with a new reader and checks that it finds nothing to repair.
    ''' </summary>
    Private Shared Sub AssertNextOpenChangesNothing(ByVal Database As String)
        ' The text is read before the open, so any rewrite made while opening shows up as a
        ' difference.
        Dim Written As String = IO.File.ReadAllText(Database)
        Assert.True(New clsFileReader().OpenDatabase(Database))
        Assert.Equal(Written, IO.File.ReadAllText(Database))
        ' If this copy is missing, the open found nothing to repair.
        Assert.False(IO.File.Exists(IO.Path.Combine(IO.Path.GetDirectoryName(Database), "Copy of profiles.stp")))
    End Sub

    <Fact>
    Public Sub EveryFieldOfAnAddedProfileLoadsBackFromTheReopenedDatabase()
        Dim Database As String = IO.Path.Combine(NewFolder(), "profiles.stp")
        Dim Writer As New clsFileReader
        Assert.True(Writer.NewDataBase(Database))
        Assert.True(Writer.AddProfile("Defaults"))
        ' With only Defaults written, each line containing "=" gives one key, taken as the text
        ' before its first "=". Asserting 111 keys catches any key that is added to or dropped
        ' from the saved format.
        Dim Keys As String() = IO.File.ReadAllLines(Database).Where(Function(L) L.Contains("=")).Select(Function(L) L.Split("="c)(0)).ToArray()
        Assert.Equal(111, Keys.Length)
        ' Values are changed only after Defaults is written, so Defaults keeps the default values.
        SetEveryField(Writer, Keys)
        Assert.True(Writer.AddProfile("Changed"))

        Dim Reader As New clsFileReader
        Assert.True(Reader.OpenDatabase(Database))
        Assert.Equal({"Defaults", "Changed"}, Reader.ListProfiles())
        Assert.False(IO.File.Exists(IO.Path.Combine(IO.Path.GetDirectoryName(Database), "Copy of profiles.stp")))
        Assert.True(Reader.LoadProfile("Changed"))
        ' Every key except DatabaseName must match between the writing reader and the reading
        ' reader.
        For Each Key As String In Keys.Where(Function(K) K <> "DatabaseName")
            Dim Setting As PropertyInfo = GetType(clsFileReader).GetProperty(Key)
            ' The Shared Equals also compares Nothing values and boxed values of any type.
            Assert.True(Equals(Setting.GetValue(Writer), Setting.GetValue(Reader)), Key)
        Next
        Assert.Equal("first" & vbCrLf & "second", Reader.Notes)
        Reader.LoadProfile("Defaults")
        ' The expected value comes from a new reader, so loading Defaults after Changed must
        ' restore the default rather than keep Changed's value.
        Assert.Equal(New clsFileReader().EndOfDataBlankLine, Reader.EndOfDataBlankLine)
        Assert.Equal("", Reader.TextFlag)
    End Sub

    <Fact>
    Public Sub ProfilesAreUpdatedNavigatedAndDeleted()
        Dim Database As String = IO.Path.Combine(NewFolder(), "profiles.stp")
        Dim Writer As New clsFileReader
        Writer.NewDataBase(Database)
        For Each Name As String In {"One", "Two", "Three"}
            Writer.TextFlag = "flag " & Name
            Writer.AddProfile(Name)
        Next
        ' A duplicate name throws MyException and sets ErrorNumber to 17.
        Dim Refused As ErrorChecking.MyException = Assert.Throws(Of ErrorChecking.MyException)(Function() Writer.AddProfile("Two"))
        Assert.Equal(17, Writer.ErrorNumber)
        Assert.Equal("Profile already exists", Refused.EDes)
        Writer.LoadProfile("Two")
        Writer.TextFlag = "edited"
        ' UpdateProfile rewrites Two in place, and the helper then checks that the result reopens
        ' with no repair.
        Assert.True(Writer.UpdateProfile())
        AssertNextOpenChangesNothing(Database)

        Dim Reader As New clsFileReader
        Reader.OpenDatabase(Database)
        Assert.True(Reader.ProfileLast())
        Assert.Equal("flag Three", Reader.TextFlag)
        Assert.True(Reader.ProfilePrevious())
        Assert.Equal("edited", Reader.TextFlag)
        Assert.True(Reader.ProfileFirst())
        Assert.Equal("One", Reader.Profile)
        ' ProfilePrevious returns False when called on the first profile.
        Assert.False(Reader.ProfilePrevious())
        Assert.True(Reader.ProfileNext())
        Assert.Equal("Two", Reader.Profile)
        Dim BeforeDelete As String = IO.File.ReadAllText(Database)
        Assert.False(Reader.DeleteProfile("Missing"))
        ' A failed delete leaves the file byte for byte unchanged.
        Assert.Equal(BeforeDelete, IO.File.ReadAllText(Database))
        Assert.True(Reader.DeleteProfile("Two"))
        Assert.False(Reader.ProfilePrevious())
        Assert.Throws(Of ErrorChecking.MyException)(Function() Reader.LoadProfile("Two"))
        ' Loading a name that is not present sets ErrorNumber to 16.
        Assert.Equal(16, Reader.ErrorNumber)

        Dim Reopened As New clsFileReader
        Reopened.OpenDatabase(Database)
        Assert.Equal({"One", "Three"}, Reopened.ListProfiles())
        Assert.True(Reopened.ProfileExists("Three"))
        Reopened.LoadProfile("Three")
        Assert.Equal("flag Three", Reopened.TextFlag)
        ' Updating each remaining profile, and then deleting the last one, must each leave a file
        ' that reopens unchanged.
        Assert.True(Reopened.UpdateProfile())
        Reopened.LoadProfile("One")
        Assert.True(Reopened.UpdateProfile())
        AssertNextOpenChangesNothing(Database)
        Assert.True(Reopened.DeleteProfile("Three"))
        AssertNextOpenChangesNothing(Database)
    End Sub

    <Fact>
    Public Sub ADamagedDatabaseIsRepairedOnOpenAndTheOriginalKept()
        Dim Folder As String = NewFolder()
        ' Each profile lists only a few keys, and each ends with the "______" separator and a
        ' blank line.
        Dim Damaged As String() = {"Profile=Short", "TextFlag=DATA", "Mode=2", "______", "", "Profile=Second", "AbsoluteLinenumbers=3:4", "______", ""}
        Dim Database As String = WriteLines(Folder, "damaged.stp", Damaged)
        Dim Reader As New clsFileReader
        Assert.True(Reader.OpenDatabase(Database))
        ' The copy holds the original text exactly as WriteLines wrote it: the lines joined by
        ' CRLF, plus a final CRLF.
        Assert.Equal(String.Join(vbCrLf, Damaged) & vbCrLf, IO.File.ReadAllText(IO.Path.Combine(Folder, "Copy of damaged.stp")))
        Assert.Equal({"Short", "Second"}, Reader.ListProfiles())
        Assert.True(Reader.LoadProfile("Short"))
        Assert.Equal("DATA", Reader.TextFlag)
        Assert.Equal(2, Reader.Mode)
        ' Keys missing from the file load as their defaults: 0, "" and 1.
        Assert.Equal(0, Reader.LinesRelativeToTextFlag)
        Assert.Equal("", Reader.AbsoluteLinenumbers)
        Assert.Equal(1, Reader.EndFlagOccurrence)
        Assert.True(Reader.LoadProfile("Second"))
        Assert.Equal("3:4", Reader.AbsoluteLinenumbers)
        Assert.Equal(0, Reader.GetNDataPoints)

        ' The last profile has lost its separator line.
        Dim Unended As String = WriteLines(Folder, "unended.stp", "Profile=First", "TextFlag=ONE", "______", "", "Profile=Last", "TextFlag=TWO")
        ' A new reader is used so that nothing loaded from the first file carries over.
        Reader = New clsFileReader
        Assert.True(Reader.OpenDatabase(Unended))
        Assert.Equal({"First", "Last"}, Reader.ListProfiles())
        Assert.True(Reader.LoadProfile("Last"))
        Assert.Equal("TWO", Reader.TextFlag)
    End Sub

    <Fact>
    Public Sub OpeningAMissingDatabaseOrLoadingWithoutOneFails()
        Dim Reader As New clsFileReader
        ' DBName is cleared so that LoadProfile finds no database open.
        DBName = Nothing
        Assert.Throws(Of ErrorChecking.MyException)(Function() Reader.LoadProfile("Any"))
        Assert.Equal("No STPT database is currently open", Reader.ErrorDescription)
        Assert.Throws(Of ErrorChecking.MyException)(Function() Reader.OpenDatabase(IO.Path.Combine(NewFolder(), "none.stp")))
        ' Opening a path that does not exist sets ErrorNumber to 30.
        Assert.Equal(30, Reader.ErrorNumber)
    End Sub
End Class
