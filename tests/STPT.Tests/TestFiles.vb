''' <summary>
''' Fresh folders and files for one test each.
''' </summary>
Public Module TestFiles
    Public Function NewFolder() As String
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "stpt-test-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    ''' <summary>
    ''' Writes the lines with CRLF endings, as text files from Windows have them.
    ''' </summary>
    Public Function WriteLines(ByVal Folder As String, ByVal Name As String, ByVal ParamArray Lines() As String) As String
        Dim FilePath As String = IO.Path.Combine(Folder, Name)
        IO.File.WriteAllText(FilePath, String.Join(vbCrLf, Lines) & vbCrLf)
        Return FilePath
    End Function
End Module
