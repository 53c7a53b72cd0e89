Imports STPT_3_Assembly
Imports Xunit

''' <summary>
''' The two small programs, run with mono as the README runs them.
''' </summary>
Public Class ProgramTests

    ''' <summary>
    ''' The path goes five folders up from the test output folder, then into the project's Debug
    ''' net48 build folder.
    ''' </summary>
    Private Shared Function Built(ByVal Project As String) As String
        Return IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../..", Project, "src/bin/Debug/net48"))
    End Function

    ''' <summary>
    ''' Runs a program in Folder and returns what it wrote.
    ''' </summary>
    Private Shared Function RunProgram(ByVal Program As String, ByVal Folder As String) As String
        ' The program path is quoted so spaces survive, and both output streams are redirected so
        ' the test can capture them.
        Dim Started As Process = Process.Start(New ProcessStartInfo("mono", """" & Program & """") With {
            .WorkingDirectory = Folder, .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Dim Output As String = Started.StandardOutput.ReadToEnd() & Started.StandardError.ReadToEnd()
        Started.WaitForExit()
        Return Output
    End Function

    <Fact>
    Public Sub TheExampleStopsAtTheLicenceCheckAndItsProfileGivesTheRowsOfItsText()
        Dim Example As String = Built("001_STPTCsExample")
        Dim Folder As String = NewFolder()
        ' On a Unix file system a backslash path is not rooted, so Combine makes one file with
        ' that literal name inside Folder.
        IO.File.Copy(IO.Path.Combine(Example, "Sample.stp"), IO.Path.Combine(Folder, "C:\STPT 3.0\Examples\Databases\Sample.stp"))
        IO.File.Copy(IO.Path.Combine(Example, "Example1a.txt"), IO.Path.Combine(Folder, "Example1a.txt"))
        Assert.Contains("Valid registration key required to use STPT", RunProgram(IO.Path.Combine(Example, "STPT_Cs_Example.exe"), Folder))

        Dim Engine As New clsFileReader
        Engine.OpenDatabase(IO.Path.Combine(Folder, "C:\STPT 3.0\Examples\Databases\Sample.stp"))
        Engine.LoadProfile("Example1a")
        ' The profile's FileName is relative, so it is joined with Folder, where Example1a.txt was
        ' copied.
        Engine.FileName = IO.Path.Combine(Folder, Engine.FileName)
        RunAfterLicenceCheck(Engine)
        Dim Result As String()() = CType(Engine.Result, String()())
        ' The result is three rows, each holding three field strings.
        Assert.Equal({({"12.5", "101.3", "7.2"}), ({"13.0", "101.1", "7.4"}), ({"11.8", "100.9", "6.9"})}, Result)
    End Sub

    <Fact>
    Public Sub RemoveComUnregistersTheAssemblyAndDeletesItsTypeLibrary()
        Dim Folder As String = NewFolder()
        Dim TypeLibrary As String = IO.Path.Combine(Folder, "C:\STPT 3.0\STPT_3_Assembly.tlb")
        ' An empty file is enough, since the test checks only that the program deletes it.
        IO.File.WriteAllText(TypeLibrary, "")
        Dim Output As String = RunProgram(IO.Path.Combine(Built("002_RemoveCom"), "RemoveCom.exe"), Folder)
        Assert.Contains("regasm stand-in: unregistered C:\STPT 3.0\STPT_3_Assembly.dll", Output)
        Assert.False(IO.File.Exists(TypeLibrary))
    End Sub
End Class
