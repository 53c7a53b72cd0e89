''' <summary>
''' Where the GUI's file viewer takes its file from: the profile's FileName (TopFormFileViewer) or
''' a file the user picks (FileViewer).
''' </summary>
Public Enum FileViewLocations
    FileViewer = 1
    TopFormFileViewer = 2
End Enum
