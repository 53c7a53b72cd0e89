' Stand-in for the Windows Scripting runtime (scrrun.dll) as imported through the strong-named
' interop assembly Interop.Scripting.StrongNamed. COM is not available here, so these classes do
' the same file work over System.IO, with only the members that STPT 3 calls.
Imports System.IO
Imports System.Text

Namespace Interop.Scripting.StrongNamed

    Public Enum IOMode
        ForReading
        ForWriting
        ForAppending
    End Enum

    Public Enum Tristate
        TristateUseDefault = -2
        TristateTrue = -1
        TristateFalse = 0
    End Enum

    Public Class FileSystemObject

        Public Function GetFile(ByVal FilePath As String) As File
            If Not IO.File.Exists(FilePath) Then Throw New FileNotFoundException("File not found", FilePath)
            Return New File(FilePath)
        End Function

        Public Function OpenTextFile(ByVal FileName As String, Optional ByVal IOMode As IOMode = IOMode.ForReading, Optional ByVal Create As Boolean = False, Optional ByVal Format As Tristate = Tristate.TristateFalse) As TextStream
            If Not IO.File.Exists(FileName) And (IOMode = IOMode.ForReading Or Not Create) Then
                Throw New FileNotFoundException("File not found", FileName)
            End If
            Return New TextStream(FileName, IOMode, Format)
        End Function

        Public Function CreateTextFile(ByVal FileName As String, Optional ByVal Overwrite As Boolean = True, Optional ByVal Unicode As Boolean = False) As TextStream
            If IO.File.Exists(FileName) And Not Overwrite Then Throw New IOException("File already exists: " & FileName)
            Return New TextStream(FileName, IOMode.ForWriting, If(Unicode, Tristate.TristateTrue, Tristate.TristateFalse))
        End Function

        Public Sub DeleteFile(ByVal FileSpec As String, Optional ByVal Force As Boolean = False)
            If Force AndAlso IO.File.Exists(FileSpec) Then IO.File.SetAttributes(FileSpec, FileAttributes.Normal)
            ' File.Delete does nothing when the file is absent, where the Scripting runtime raises
            ' a file-not-found error.
            IO.File.Delete(FileSpec)
        End Sub
    End Class

    Public Class File
        Private ReadOnly FilePath As String

        Friend Sub New(ByVal FilePath As String)
            Me.FilePath = FilePath
        End Sub

        Public Function OpenAsTextStream(Optional ByVal IOMode As IOMode = IOMode.ForReading, Optional ByVal Format As Tristate = Tristate.TristateUseDefault) As TextStream
            Return New TextStream(FilePath, IOMode, Format)
        End Function
    End Class

    ''' <summary>
    ''' Reads or writes one text file. Line is the 1-based number of the next line to be read;
    ''' written lines end with CRLF, and a file not asked for as Unicode has no byte-order mark.
    ''' </summary>
    Public Class TextStream
        Private ReadOnly Reader As StreamReader
        Private ReadOnly Writer As StreamWriter
        Private LineNumber As Integer = 1

        Friend Sub New(ByVal FilePath As String, ByVal Mode As IOMode, ByVal Format As Tristate)
            ' Files not asked for as Unicode are read and written as UTF-8 here, where the
            ' Scripting runtime uses the system ANSI code page; TristateUseDefault is also taken
            ' as non-Unicode.
            Dim FileEncoding As Encoding = If(Format = Tristate.TristateTrue, Encoding.Unicode, New UTF8Encoding(False))
            If Mode = IOMode.ForReading Then
                Reader = New StreamReader(FilePath, FileEncoding, True)
            Else
                Writer = New StreamWriter(FilePath, Mode = IOMode.ForAppending, FileEncoding)
                Writer.NewLine = vbCrLf
            End If
        End Sub

        Public ReadOnly Property AtEndOfStream As Boolean
            Get
                Return Reader.Peek() = -1
            End Get
        End Property

        Public ReadOnly Property Line As Integer
            Get
                Return LineNumber
            End Get
        End Property

        Public Function ReadLine() As String
            Dim Text As String = Reader.ReadLine()
            If Text Is Nothing Then Throw New EndOfStreamException()
            LineNumber += 1
            Return Text
        End Function

        Public Sub SkipLine()
            ReadLine()
        End Sub

        Public Sub Write(ByVal Text As String)
            Writer.Write(Text)
        End Sub

        Public Sub WriteLine(Optional ByVal Text As String = "")
            Writer.WriteLine(Text)
        End Sub

        Public Sub Close()
            If Reader IsNot Nothing Then Reader.Close()
            If Writer IsNot Nothing Then Writer.Close()
        End Sub
    End Class

End Namespace
