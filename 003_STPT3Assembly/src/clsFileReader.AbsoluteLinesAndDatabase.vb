Imports System.Text.RegularExpressions
Imports System.Text
Imports Interop.Scripting.StrongNamed
Imports STPT_3_Assembly.ErrorChecking
Imports STPT_3_Assembly.ModuleCommon
Imports STPT_3_Assembly.clsFileReader
Imports Microsoft.Office.Interop.Excel

Partial Public Class clsFileReader

    'These are generally parameters that can only be set
    '*within* this class

    'parameters associated with creating the regular expressions
    'used to parse the files

    ''' <summary>
    ''' A MyException passes through unchanged so the inner number, such as 40, survives. Anything
    ''' else becomes 84.
    ''' </summary>
    Private Sub CheckAndCreateRegEx()

        Try


            Call ConstructRegExString()

            ' The syntax check runs only if building the string left ErrNum at 0.
            If ErrNum = 0 Then
                Call CheckRegExSyntax()
            End If

        Catch ex As MyException
            Throw ex
        Catch
            ErrNum = 84
            Throw New MyException(ErrNum)
        End Try

    End Sub

    Private Sub CheckRegExSyntax()
        'simply try to set the regular expression
        'needed to parse the active command

        Try
            ' An invalid pattern makes the Regex constructor throw, which is reported as error 40.
            RegExObject = New Regex(RegExDelimString)
        Catch ex As MyException
            Throw ex
        Catch
            ErrNum = 40
            Throw New MyException(ErrNum)
        End Try
    End Sub

#Region "Public Properties"

    Public Property TempDirectory() As String
        Get
            ' Falls back to DefaultTempDirectory only while the value is unset or set to Nothing.
            ' An empty string is returned as is.
            If IsNothing(TempDir) Then
                Return DefaultTempDirectory
            End If
            Return TempDir
        End Get
        Set(ByVal value As String)
            TempDir = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Builds a 30 character base that alternates letter and digit, starting with a letter. The Pre
    ''' and Post names share the same base, so the two files pair up.
    ''' </summary>
    Private Sub CreateTmpFileName()

        ' The seed keeps only the low 31 bits of the tick count so it fits a non-negative Integer.
        ' Two calls within the same tick produce the same name.
        Try
            Dim L As Byte
            'for use in creating a unique tempfile name
            Dim Counter As Byte = 30

            'used to create a randomized filename
            Dim Mydate As New Random(Date.Now.Ticks And &H7FFFFFFF)

            Dim IsLetter As Boolean = False

            Dim CharacterString As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"


            'contains resulting tempfilename
            PreProcessedTempFileName = ""
            PostProcessedTempFileName = ""
            Dim TempFileBase As String = ""

            'create the tempfilename
            For L = 1 To Counter

                If Not (IsLetter) Then
                    ' Next(1, 27) returns 1 to 26, so letters A through Z are picked. Next(0, 10)
                    ' below gives digits 0 through 9.
                    TempFileBase = TempFileBase & Mid(CharacterString, Mydate.Next(1, 27), 1)

                    IsLetter = True
                Else
                    TempFileBase = TempFileBase & Mydate.Next(0, 10)
                    IsLetter = False
                End If

            Next L

            ' TempDirectory is DefaultTempDirectory until the caller sets another folder.
            PreProcessedTempFileName = IO.Path.Combine(TempDirectory, "Pre" & TempFileBase & ".txt")
            PostProcessedTempFileName = IO.Path.Combine(TempDirectory, "Post" & TempFileBase & ".txt")

        Catch ex As MyException
            Throw ex
        Catch
            ErrNum = 85
            Throw New MyException(ErrNum)
        End Try

    End Sub



#Region "Public Properties"

    Public Property Mode() As Byte
        Get
            'returns the CurrentMode
            Return ParsingMode
        End Get
        Set(ByVal Value As Byte)
            'sets CurrentMode.  doesn't do anything with it
            'right away
            ParsingMode = Value
        End Set
    End Property
    Public Property AbsoluteLinenumbers() As String
        Get
            'just return what was obtained from the registry
            If IsNothing(AL) Then
                Return ""
            End If
            Return AL
        End Get
        Set(ByVal Value As String)
            ' Setting this property also replaces RegExObject with a pattern that splits on spaces
            ' (\040 is octal for a space). The delimiter object built by CheckRegExSyntax is then
            ' no longer held.
            Try

                ' Comparing with vbNullString is true for both Nothing and "". Either one clears
                ' the parsed ranges, and the getter then returns "".
                If Value = vbNullString Then
                    'if the passed string is nothing, then just
                    'reset the array and don't try to parse it
                    ALNums = Nothing
                    AL = Nothing
                    Exit Property
                End If

                'prepare the regular expression object used
                'to parse the strings
                RegExObject = New Regex("\040")

                Dim ALCopy As String = vbNullString

                'store the Linenumbers in case they need to be returned
                'to the original state.
                'Pass back a string that contains only
                'numbers and * characters with a : between
                'ranges.
                Dim TempAL As String = vbNullString

                ' AL keeps the raw value. Example: "10:20 30" becomes "*10:20 30", then "*10:20
                ' *30", then "*10 : 20 *30". That splits to "*10", ":", "20", "*30". Each star
                ' token opens a range and a colon pair closes it.
                AL = Value
                ALCopy = Value

                'the string should always start with a * character
                'make sure that the line numbers begin with the
                'astericks.
                If Left(ALCopy, 1) <> "*" Then
                    ALCopy = "*" & ALCopy
                End If

                'put a space between each * and the following
                'character
                TempAL = Replace(ALCopy, " ", " *")

                'pad each colon with a space fore and aft
                'to allow regex delimiter to work
                TempAL = Replace(TempAL, ":", " : ")

                'use regex to split each part of the line numbers
                ALNums = RegExObject.Split(TempAL)

            Catch ex As MyException
                Throw ex
            Catch
                ErrNum = 50
                Throw New MyException(ErrNum)
            End Try

        End Set
    End Property

    Private Function GetAbsoluteLines(ByRef LineNums() As String) As String

        'LineNums contains the linenumber parameters
        'that have been passed to this object.  This 
        'function will take those numbers and return
        'the lines that need to be parsed based upon
        'those limitations

        'contains the lines to be parsed.  A textstream
        'can only go in one direction when it is reading
        'in lines, so the array is built really fast
        'and then assigned to the memory of arrCurrentLines

        'txs will contain the textstream object 
        'used to read through the file to find the
        'necessary lines

        'LineNumsCounter will be used to reference LineNums
        'StartLine will contain the first server line to be
        'parsed from the input file.
        'EndLine will contain the last possible line to
        'get a line from
        'Continue is used to keep going through the Do loop 
        'after a single line has been read in.
        'Curentlinc will contain the current line being read
        'into the Array arrparselines
        'temp is used to store the current line being read
        'in from the textstream.  This is done so that the 
        'System.InvalideCast error doesn't appear.
        'IterationCounter will be used to index
        'LinesInFile
        Dim fs As FileSystemObject
        Dim ts As TextStream = Nothing
        Dim LineBuf As System.Text.StringBuilder
        fs = New FileSystemObject
        LineBuf = New System.Text.StringBuilder
        Dim CoeffLineBuf As New System.Text.StringBuilder
        Dim LineNumsCounter, StartLine As Int64
        Dim EndLine As Int64
        Dim [Continue] As Boolean
        Dim CurrentLine As Integer
        Dim temp As String
        Dim TotalStringLines As Int64
        Dim IterationCounter As Integer
        Dim LinesRelative As Int64
        LineNumsCounter = 0
        [Continue] = True
        temp = ""
        CurrentLine = 1
        Dim Tmp As String = ""
        LinesRelative = LinesRelativeToTextFlag
        Dim Nlines As String = GetNLines
        Dim LineCounter As Long = 1
        IterationCounter = 0


        'variables used to populate the LinesInFile array

        Try

            'loop through the array of 
            'line numbers to find the ones
            'to parse.
            If Not IsNothing(LineNums) Then
                'open the file as a textstream object.  If it is a native
                'Text file, open it and read from
                m_ts = m_file.OpenAsTextStream(IOMode.ForReading)

                'Go through the supposition of lines until it reaches
                'The last line necessary to be parsed
                While [Continue]

                    'first, figure out the start line that needs
                    'to be parsed from the file
                    If InStr(LineNums(LineNumsCounter), "*") <> 0 Then
                        ' Val reads the number after the star, so "*30" gives StartLine 30.
                        ' EndLine defaults to the same line, so a lone star token reads one line.
                        StartLine = Val(Replace(LineNums(LineNumsCounter), "*", ""))
                        EndLine = StartLine
                        LineNumsCounter = LineNumsCounter + 1
                    End If

                    ' When a star token is the last entry, jump straight to the reading step with
                    ' Continue off, so that final single line is still read.
                    If LineNumsCounter > UBound(LineNums) Then
                        [Continue] = False
                        GoTo OUTOFWHILE
                    End If

                    If InStr(LineNums(LineNumsCounter), ":") <> 0 Then
                        EndLine = Val(LineNums(LineNumsCounter + 1))
                        LineNumsCounter = LineNumsCounter + 2
                    End If

                    If LineNumsCounter > UBound(LineNums) Then
                        [Continue] = False
                    End If

OUTOFWHILE:


                    'loop through the file until the first line
                    'to be parsed is found
                    While CurrentLine < StartLine
                        'increase the currentline by 1

                        'increase the currentline by one and reate a skipline
                        m_ts.SkipLine()
                        ' The TextStream only moves forward, so ranges must come in ascending
                        ' order. A start at or below the current line skips nothing.
                        CurrentLine = m_ts.Line
                    End While

                    'initialize the character and linecounter
                    Dim CRMissing As Boolean = False
                    LineCounter = 1
                    TableCounter = 0
                    Dim TempEnd As Boolean = False

                    'loop through the file until the last line
                    'to be parsed is found
                    While ((Not (m_ts.AtEndOfStream))) And (CurrentLine <= EndLine)

                        Tmp = m_ts.ReadLine
                        TotalStringLines = TotalStringLines + 1


                        'build up the StringBuilder object
                        'that contains only the lines to be parsed
                        LineBuf.Append(Tmp & vbCrLf)
                        ' LinesInFile maps each collected line to its line number in the source
                        ' file. It is only kept when output is not going to a file.
                        If Not (ParseToFile) Then
                            If IterationCounter <= UBound(LinesInFile) Then
                                LinesInFile(IterationCounter) = CurrentLine
                            Else
                                ' When LinesInFile is full it grows by StartMax - 1 slots. With
                                ' upper bound 99 and StartMax 100, the new upper bound is 198.
                                ReDim Preserve LinesInFile(StartMax + UBound(LinesInFile) - 1)
                                LinesInFile(IterationCounter) = CurrentLine
                            End If
                        End If
                        'else, do nothing

                        IterationCounter = IterationCounter + 1
                        ' Line gives the number of the next line to be read, which keeps
                        ' CurrentLine in step for the EndLine test.
                        CurrentLine = m_ts.Line
                        ' Reaching the end of the stream also ends the outer loop, so any
                        ' remaining ranges are not read.
                        If m_ts.AtEndOfStream Then
                            [Continue] = False
                        End If

                    End While

                End While 'While Continue

                ' After closing, the trailing line break after the last line is cut. If no line
                ' was read, Length - 2 is negative, Remove throws, and the caller sees error 41.
                m_ts.Close()
                'remove the last two characters (vbcrlf) from
                'the StringBuilder object
                LineBuf.Remove(LineBuf.Length - 2, 2)
            End If

            ' If LineNums is Nothing, the file is never opened and an empty string is returned.
            GetAbsoluteLines = LineBuf.ToString
            TempFileWritten = False
        Catch ex As MyException
            Throw ex
        Catch
            ErrNum = 41
            Throw New MyException(ErrNum)
        Finally
            ' After an error the file is freed here; closing it again after a finished read does
            ' no harm.
            If Not IsNothing(m_ts) Then m_ts.Close()
        End Try

    End Function

#End Region

#Region "Public Properties"

    Public Property RetrieveSelection() As Boolean
        Get
            Return RS
        End Get
        Set(ByVal Value As Boolean)
            RS = Value
        End Set
    End Property

#End Region


#Region "Public Properties"

    Public Property RowFilter() As String
        Get
            Return RF
        End Get
        Set(ByVal Value As String)
            RF = Value
        End Set
    End Property

#End Region

#Region "Public Functions"


    Public Property ColumnFilter() As String
        Get
            Return CF
        End Get
        Set(ByVal Value As String)
            CF = Value
        End Set
    End Property

#End Region

#Region "Public Properties"

    Public Property TextFilter() As String
        Get
            Return TFF
        End Get
        Set(ByVal Value As String)
            TFF = Value
        End Set
    End Property

#End Region


#Region "Public Properties"

    Public Property TextFilterMatchCase() As Boolean
        Get
            'used for SQL-like Query.  Encapsulates text filter
            'in single quotes.  Should the 'LIKE' clause be 
            'case sensitive?
            Return TFilMC
        End Get
        Set(ByVal Value As Boolean)
            TFilMC = Value
        End Set
    End Property

#End Region


#Region "Public Properties"

    Public Property SelectionInclude() As Boolean
        Get
            Return SI
        End Get
        Set(ByVal Value As Boolean)
            SI = Value
        End Set
    End Property

#End Region

#Region "Public Functions"

    Public Function OpenDatabase(ByVal NameOfDatabase As String) As Boolean

        Dim opened As Boolean = False

        'NameOfDatabase contains the database name to be opened

        Try
            ' A missing file raises 30, which passes through the MyException clause rather than
            ' becoming 55. The function returns True or throws; it never returns False.
            If System.IO.File.Exists(NameOfDatabase) Then
                'if the file exists, open the database
                DBName = NameOfDatabase
                Call RepairDatabase(NameOfDatabase)
                opened = True

            Else
                'otherwise, raise an error
                ErrNum = 30
                Throw New MyException(ErrNum)
            End If
        Catch ex As MyException
            Throw ex
        Catch
            ErrNum = 55
            Throw New MyException(ErrNum)
        End Try
        'return the value of function.
        Return opened

    End Function

    Public Function NewDataBase(ByVal NewDBName As String, Optional ByVal OverWrite As Boolean = False) As Boolean

        Dim IsSuccess As Boolean = False

        'This function accepts NewDBName, which is the 
        'path and filename of the new empty database,
        'and Overwrite, which allows an existing database
        'to be erased without warning


        Try
            ' This is the same as "missing or OverWrite". An existing file without OverWrite
            ' returns False without throwing.
            If Not (System.IO.File.Exists(NewDBName)) Or (System.IO.File.Exists(NewDBName) And OverWrite) Then
                'if the new database cannot be found, or
                'if it exists and overwrite is true,
                'create the new file and resete all existing
                'parameters back to their defaults

                System.IO.File.WriteAllText(NewDBName, String.Empty)

                ' The file was just created or truncated to zero length. Clearing the cached
                ' contents keeps nothing from the previously open database.
                DBName = NewDBName
                Call ResetAllProfileParameters()
                EntireDatabaseContents = Nothing
                EntireDatabaseContentsArray = Nothing

                IsSuccess = True
            End If


        Catch ex As MyException
            Throw ex
        Catch
            ErrNum = 53
            Throw New MyException(ErrNum)
        End Try

        Return IsSuccess

    End Function

    ''' <summary>
    ''' Returns True or throws; it never returns False.
    ''' </summary>
    Public Function NewProfile() As Boolean
        'resets all parameters

        Dim IsSuccess As Boolean = False

        Try

            Call ResetAllProfileParameters()


            IsSuccess = True

        Catch ex As MyException
            Throw ex
        Catch
            ErrNum = 54
            Throw New MyException(ErrNum)
        End Try

        Return IsSuccess

    End Function

#End Region

    ''' <summary>
    ''' Turns CRLF breaks into the literal text " &amp; vbCrLf &amp; ". For example, "a" CRLF "b"
    ''' gives "a &amp; vbCrLf &amp; b". Text with no CRLF comes back unchanged.
    ''' </summary>
    Private Function ReturnSingleLine(ByVal InputText As String) As String

        Dim SingleLineText As String = ""

        Try
            Dim LineCollection() As String

            'split the string InputText into multiple
            'strings everytime "\r\n (bvcrlf) is encountered
            LineCollection = Split(InputText, vbCrLf)

            'Join the elements of LineCollection.
            SingleLineText = Join(LineCollection, " & vbCrLf & ")
        Catch ex As MyException
            Throw ex
        Catch
            ErrNum = 67
            Throw New MyException(ErrNum)
        End Try

        Return SingleLineText

    End Function

    ''' <summary>
    ''' Works like ReturnSingleLine but splits on LF alone, so any CR before an LF stays at the end
    ''' of the preceding piece.
    ''' </summary>
    Private Function ReturnSingleLineRTB(ByVal InputText As String) As String

        Dim SingleLineText As String = ""

        Try
            Dim LineCollection() As String

            'split the string InputText into multiple
            'strings everytime "\n (vblf) is encountered
            LineCollection = Split(InputText, vbLf)

            'Join the elements of LineCollection.
            SingleLineText = Join(LineCollection, " & vbCrLf & ")
        Catch ex As MyException
            Throw ex
        Catch
            ErrNum = 68
            Throw New MyException(ErrNum)
        End Try

        Return SingleLineText

    End Function

End Class
