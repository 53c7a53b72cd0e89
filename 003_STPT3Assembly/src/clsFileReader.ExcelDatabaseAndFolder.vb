Option Explicit On
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Partial Public Class clsFileReader

  'parser options
  'File Options     
  'Regular Expressions

  'appending printout
  'Database related variables

  ''' <summary>
  ''' Exceptions are swallowed, so if the process cannot be found it stays running with nothing
  ''' reported.
  ''' </summary>
  Private Sub KillExcelApplication(ByVal hwnd As IntPtr)
    Try
      Dim ProcId As Integer
      GetWindowThreadProcessId(hwnd, ProcId)
      Dim MyProcess As System.Diagnostics.Process
      MyProcess = System.Diagnostics.Process.GetProcessById(ProcId)
      MyProcess.Kill()
    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' The loop repeats until the COM reference count reaches zero. Reference is set to Nothing even
  ''' when a release throws, and every call waits 100 ms.
  ''' </summary>
  Private Sub ReleaseComObject(ByRef Reference As Object)
    Try
      'COM objects are reference counted.  before we release this particular object,
      'the reference count must be decremented to zero.
      Do
      Loop While (System.Runtime.InteropServices.Marshal.ReleaseComObject(Reference) > 0)
    Catch
    Finally
      Threading.Thread.Sleep(100)
      Reference = Nothing
    End Try
  End Sub


  ''' <summary>
  ''' Writes RegExResult, or Result when it is omitted, into a workbook. ArrayDimension 2 writes one
  ''' row per element. ArrayDimension 3 writes one row per inner array. Any other value writes no
  ''' cells but still saves.
  ''' </summary>
  Function WriteToExcel(ByRef WorkBookName As String, ByRef WWorkSheetName As String, ByRef WWorkSheetRange As String, Optional ByRef RegExResult As System.Array = Nothing, Optional ByRef ArrayDimension As Byte = 2) As Boolean

    Dim ws As Excel.Workbook
    Dim i, j, k, rowCount As Long
    Dim wsn, tn As String
    WriteToExcel = False
    i = 0
    j = 0
    k = 0
    wsn = Nothing
    tn = Nothing
    Dim xlApp As New Excel.Application
    ws = xlApp.Workbooks.Add
    rowCount = 0
    '-----------------------------------------
    'Check for existence of RegExResult, if it does not exist, set the object equal to Result
    '-----------------------------------------
    Try
      If IsNothing(RegExResult) Then RegExResult = Result
      Dim dimensions As Byte = ArrayDimension
      ' With alerts off, SaveAs overwrites an existing workbook without prompting.
      xlApp.DisplayAlerts = False
      'open workbook specified by worksheetname variable
      If File.Exists(WorkBookName) = True Then
        ws = xlApp.Workbooks.Open(WorkBookName)
      Else
        '-----------------------------------------
        'Write results to Excel
        '-----------------------------------------
        ws = xlApp.Workbooks.Add
      End If
      'open worksheet specified by the worksheet name, if no name is set, open sheet1
      If WWorkSheetName = vbNullString Then WWorkSheetName = "Sheet1"

      ' Each sheet is selected so its name can be read through ActiveSheet. wsn stays empty when
      ' no sheet matches.
      For i = 1 To ws.Sheets.Count
        ws.Sheets(i).Select()

        If WWorkSheetName = ws.ActiveSheet.Name Then
          wsn = WWorkSheetName
          Exit For
        End If
      Next i
      'create new worksheet if wsn variable = nothing
      If wsn = vbNullString Then
        ' Sheets.Add activates the new sheet, which is why ActiveSheet is the one renamed next.
        ws.Sheets.Add()
        ws.ActiveSheet.Name = WWorkSheetName
        ws.RefreshAll()
      End If
      ws.Sheets(WWorkSheetName).Select()
      'define array top left point for writing
      Dim cellArrayRange As Excel.Range = Nothing

      'write results to the top left arry range
      If ExcelAppend = False Then
        If WWorkSheetRange = vbNullString Then WWorkSheetRange = "A1"
        ' xlApp.Range resolves against the active sheet, so the sheet must be selected before this
        ' line.
        cellArrayRange = xlApp.Range(WWorkSheetRange)
      Else
        'find the last row of data in the worksheet
        cellArrayRange = xlApp.Cells.SpecialCells(Excel.XlCellType.xlCellTypeLastCell)
        'make sure there is a least a 1 space difference between the last row of data in the excel worksheet as well as the first defined variable of the result.
        cellArrayRange = cellArrayRange.Offset(1, 0 - (cellArrayRange.Column - 1))
      End If
      cellArrayRange.Select()
      '-----------------------------------------
      'Loop to a multidimensional array to extract information from an array and write to excel
      '-----------------------------------------
      For i = 0 To UBound(RegExResult, 1)

        If dimensions = 2 Then
          If IsNothing(RegExResult(i)) = False Then

            For j = 0 To UBound(RegExResult(i), 1)
              cellArrayRange.Offset(i, j).Value = RegExResult(i)(j)
            Next j
          Else
            cellArrayRange.Offset(i, 0).Value = " "
          End If
        ElseIf dimensions = 3 Then
          ' rowCount advances once per inner array, so the rows of every outer element stack with
          ' no gaps; for example, 3 and 2 inner arrays fill rows 0 to 4.
          For j = 0 To UBound(RegExResult(i), 1)
            If IsNothing(RegExResult(i)(j)) = False Then
              For k = 0 To UBound(RegExResult(i)(j), 1)
                cellArrayRange.Offset(rowCount, k).Value = RegExResult(i)(j)(k)
              Next k
            Else
              cellArrayRange.Offset(rowCount, 0).Value = ""
            End If
            rowCount = rowCount + 1
          Next j
        End If
      Next i
      GC.Collect()
      GC.WaitForPendingFinalizers()
      If Marshal.IsComObject(cellArrayRange) Then Marshal.FinalReleaseComObject(cellArrayRange)
      cellArrayRange = Nothing
      WriteToExcel = True
    Catch ex As ErrorChecking.MyException
      Throw ex
    Catch
      ErrNum = 47
      Throw New ErrorChecking.MyException(ErrNum)
    Finally
      ' Runs even when writing fails, so whatever cells were already filled are saved to
      ' WorkBookName before Excel is shut down.
      ws.RefreshAll()
      ws.SaveAs(WorkBookName)
      If Marshal.IsComObject(ws.Sheets) Then Marshal.FinalReleaseComObject(ws.Sheets)
      ws.Close()
      If Marshal.IsComObject(ws) Then Marshal.FinalReleaseComObject(ws)
      ' The window is looked up by Excel's main window class and this instance's caption, and its
      ' owning process is killed, so the whole Excel process started here ends.
      Dim intHwnd As Integer = FindWindow("XLMAIN", xlApp.Caption)
      Dim ptr As New IntPtr(intHwnd)
      KillExcelApplication(ptr)
      ' The first collection queues finalizers for the released COM wrappers, and the second
      ' collects what those finalizers freed.
      GC.Collect()
      GC.WaitForPendingFinalizers()
      GC.Collect()
      GC.WaitForPendingFinalizers()

    End Try
  End Function

  Property DBType As DatabaseType
    Get
      Return db_Type
    End Get
    Set(ByVal value As DatabaseType)
      db_Type = value
    End Set
  End Property

  Function WriteToDatabase(ByRef DBN As String, ByRef TableName As String, ByRef AlterTable As Boolean, Optional ByRef RegExResult As System.Array = Nothing) As Boolean
    '-----------------------------------------
    'Write results to database
    '-----------------------------------------
    WriteToDatabase = False
    Try
      ' When either name is empty, nothing is exported and False is returned without an error.
      If DBN <> vbNullString And TableName <> vbNullString Then
        Dim CreateRecord As New DataExportUI
        CreateRecord.DatabaseName = DBN
        CreateRecord.TableName = TableName
        ' DatabaseAppend alone lets the rows be added to the table. Earlier records are deleted
        ' only when DatabaseAppend is off.
        CreateRecord.AlterTable = AlterTable Or DBAppend
        CreateRecord.DeletePreviousRecords = Not DBAppend
        CreateRecord.CreateTable = CreateTable
        ' Database types other than these three leave ExportAs at its default.
        If DBType = DatabaseType.MSAccessEarlierThan2007 Then
          CreateRecord.ExportAs = DataExportUI.ExportDestination.MSAccess
        ElseIf DBType = DatabaseType.MSAccess2007 Then
          CreateRecord.ExportAs = DataExportUI.ExportDestination.MSAccess2007
        ElseIf DBType = DatabaseType.SQL Then
          CreateRecord.ExportAs = DataExportUI.ExportDestination.MSSQLServer
          If ServerName <> vbNullString And SchemaName <> vbNullString Then
            CreateRecord.ServerName = ServerName
            CreateRecord.SchemaName = SchemaName
            CreateRecord.UseIntegratedAuthentication = UseIntegratedAuthentication
            CreateRecord.Username = UserName
            CreateRecord.Password = Password
          Else
            ' For SQL Server, a missing server or schema name returns False without exporting.
            Exit Function
          End If
        End If

        If IsNothing(RegExResult) Then RegExResult = Result
        WriteToDatabase = CreateRecord.Export(RegExResult)
      End If
    Catch ex As ErrorChecking.MyException
      Throw ex
    Catch
      ErrNum = 77
      Throw New ErrorChecking.MyException(ErrNum)
    End Try

  End Function

  'returns the number of lines in each field read by the parse functions.
  ReadOnly Property ParsedLinesInFile() As System.Array
    Get
      Return LinesInFile
    End Get
  End Property

  'outputs the size of the parsed file
  ReadOnly Property FileSize() As Long
    Get
      ' The length is read from disk on every call, and FileInfo.Length throws when FileName does
      ' not exist.
      Dim FI As New IO.FileInfo(FileName)
      FileSize = FI.Length
    End Get
  End Property
  '-----------------------------------------
  'returns a list of files and data associated with them based on the path of the directory put in the function
  '-----------------------------------------

  Function GetFileAndDirectoryData(ByRef DirectoryName As String, Optional ByRef FileFilter As String = "*.*") As Boolean
    Try
      GetFileAndDirectoryData = False
      ' A missing directory raises error 207. Any other failure becomes error 89.
      If DoesPathExist(DirectoryName) = True Then

        'declare variables
        Dim di As New IO.DirectoryInfo(DirectoryName)
        Dim aryFi As IO.FileInfo() = di.GetFiles(FileFilter)
        Dim fi As IO.FileInfo = Nothing
        Dim X As Integer = 0
        Dim ArrayEnd As Integer
        'initialize storage arrays
        ArrayEnd = UBound(aryFi) + 1
        Array.Resize(DirectoryFileSizes, ArrayEnd)
        Array.Resize(DirectoryFileNames, ArrayEnd)
        Array.Resize(DirectoryFileCreationTimes, ArrayEnd)
        Array.Resize(DirectoryFileExtensions, ArrayEnd)
        Array.Resize(DirectoryFileFullNames, ArrayEnd)
        Array.Resize(DirectoryFileIsReadOnly, ArrayEnd)
        Array.Resize(DirectoryFileLastAccessTimes, ArrayEnd)
        Array.Resize(DirectoryFileLastWriteTimes, ArrayEnd)
        'read directory and store file info in storage arrays
        For Each fi In aryFi
          DirectoryFileSizes(X) = fi.Length
          DirectoryFileNames(X) = fi.Name
          DirectoryFileCreationTimes(X) = fi.CreationTime
          DirectoryFileExtensions(X) = fi.Extension
          DirectoryFileFullNames(X) = fi.FullName
          DirectoryFileIsReadOnly(X) = fi.IsReadOnly
          DirectoryFileLastAccessTimes(X) = fi.LastAccessTime
          DirectoryFileLastWriteTimes(X) = fi.LastWriteTime
          X = X + 1
        Next
        GetFileAndDirectoryData = True
      Else
        ErrNum = 207
        Throw New ErrorChecking.MyException(ErrNum)
      End If
    Catch ex As ErrorChecking.MyException
      Throw ex
    Catch
      ErrNum = 89
      Throw New ErrorChecking.MyException(ErrNum)
    End Try
  End Function
  '-----------------------------------------
  'Parse Start and End Times
  '-----------------------------------------
  Property StartTimes As String
    Get
      Return STimes
    End Get

    Set(ByVal value As String)
      ' Start times are split one per line, and Finished is sized to match with one flag per start
      ' time; for example, two lines give StartingTimes(0..1) and Finished(0..1).
      STimes = removeExcessCRLF(value)
      StartingTimes = Split(STimes, vbCrLf)
      ReDim Finished(UBound(StartingTimes))
    End Set
  End Property


  '-----------------------------------------
  'ParseAllFilesInDirectory() 
  '-----------------------------------------

  'Performs the file specified in #Parse() to all files in a specified directory: calls #Parse()

  Function ParseAllFilesInDirectory() As Boolean
    Try
      ParseAllFilesInDirectory = False
      Dim di As IO.DirectoryInfo
      Dim aryFi As IO.FileInfo()
      Dim fi As IO.FileInfo = Nothing

      di = Nothing
      TotalRunTime = 0
      Dim totalPT As Long = 0
      Dim PostOptions As Integer = ParseAllFilesPostParseOptions
      Dim pFileDest As String = ParseAllFilesRedirFolderName
      Dim FileOverWrite As Boolean = ParseAllFilesInDirectoryOverwrite
      'Check if the parse all files option is set
      If ParseAllFilesInDirectoryOption = True Then
        '-----------------------------------------
        'Parse the directory and filter the file types
        '-----------------------------------------
        di = New IO.DirectoryInfo(ParseAllFilesFolderName)
        aryFi = di.GetFiles(ParseAllFilesFilter)
        fi = Nothing
        '-----------------------------------------
        'Check if pPostOptions are either copy or move then the redirected folder location must not be ""
        'Throw exception if the redirected folder location is ""
        '-----------------------------------------
        If (PostOptions = PostParseOptions.Copy Or
                 PostOptions = PostParseOptions.Move) And
                 pFileDest = "" Then
          ErrNum = 38
          Throw New ErrorChecking.MyException(ErrNum)

        End If

        'loop files specified
        For Each fi In aryFi
          '-----------------------------------------
          'parse each file found in the directory
          '-----------------------------------------
          FileName = fi.FullName
          Parse()
          ' totalPT collects TotalRunTime after each Parse call. TotalRunTime is replaced by this
          ' sum once all files are done.
          totalPT = totalPT + TotalRunTime
          ' The destination check happens before the loop, so no file is parsed when copy or move
          ' has no target folder. Copy, Move and Delete act on the file; any other value leaves it
          ' in place.
          If PostOptions = PostParseOptions.Copy Then 'copy processed file
            fi.CopyTo(Path.Combine(pFileDest, fi.Name), FileOverWrite)
          ElseIf PostOptions = PostParseOptions.Move Then 'move processed file
            ' MoveTo has no overwrite flag, so an existing file of the same name throws. The loop
            ' then stops, and files already moved stay moved.
            fi.MoveTo(Path.Combine(pFileDest, fi.Name))
          ElseIf PostOptions = PostParseOptions.Delete Then 'delete processed file
            fi.Delete()
          End If

        Next
        TotalRunTime = totalPT
        ' After a batch, ParsedLinesInFile returns Nothing rather than the last file's counts.
        LinesInFile = Nothing
        ParseAllFilesInDirectory = True
      End If
    Catch ex As ErrorChecking.MyException
      Throw ex
    Catch
      ErrNum = 57
      Throw New ErrorChecking.MyException(ErrNum)
    End Try
  End Function

  Property WriteToExcelFile() As Boolean
    Get
      Return WTExcel
    End Get
    Set(ByVal value As Boolean)
      WTExcel = value
    End Set
  End Property
  Property WriteToDataBaseFile() As Boolean
    Get
      Return WTDatabase
    End Get
    Set(ByVal value As Boolean)
      WTDatabase = value
    End Set
  End Property
  Property WorkbookName() As String
    Get
      Return WBName
    End Get

    Set(ByVal value As String)
      WBName = value
    End Set
  End Property
  Property WorksheetName() As String
    Get
      Return WSName
    End Get

    Set(ByVal value As String)
      WSName = value
    End Set
  End Property
  Property ArrayTopLeft() As String
    Get
      Return ArrayTL
    End Get

    Set(ByVal value As String)
      ArrayTL = value

    End Set
  End Property
  ReadOnly Property DatabaseName() As String
    Get
      DatabaseName = DBName
    End Get

  End Property
  Property OutputDatabaseName() As String
    Get
      OutputDatabaseName = ODBName
    End Get
    Set(ByVal value As String)
      ODBName = value
    End Set
  End Property

  Property TableName() As String
    Get
      Return TName

    End Get
    Set(ByVal value As String)
      TName = value
    End Set
  End Property
  Property AlterTable() As Boolean
    Get
      Return AlterTab
    End Get
    Set(ByVal value As Boolean)
      AlterTab = value
    End Set
  End Property
  Public Property ExcelAppend() As Boolean
    Get
      Return ExAppend
    End Get
    Set(ByVal value As Boolean)
      ExAppend = value
    End Set
  End Property
  Public Property DatabaseAppend() As Boolean
    Get
      Return DBAppend
    End Get
    Set(ByVal value As Boolean)
      DBAppend = value
    End Set
  End Property
  Public Property MaxFileSize() As Long
    Get
      Return MaxFSize
    End Get
    Set(ByVal value As Long)
      MaxFSize = value
    End Set
  End Property

  '-----------------------------------------
  'Property for parse all files in directory
  '-----------------------------------------
  Public Property ParseAllFilesInDirectoryOption() As Boolean
    Get
      Return PAllFiles
    End Get
    Set(ByVal value As Boolean)
      PAllFiles = value
    End Set
  End Property
  Public Property ParseAllFilesFilter() As String
    Get
      Return ParseFileFilter
    End Get
    Set(ByVal value As String)
      ' An empty filter is stored as "*", which matches every file.
      If value <> vbNullString Then ParseFileFilter = value Else ParseFileFilter = "*"
    End Set
  End Property

  '-----------------------------------------
  'Property for Redirection or Copy
  '-----------------------------------------

  Property ParseAllFilesFolderName() As String
    Get
      Return ParseAllFilesFolder
    End Get
    Set(ByVal value As String)
      ParseAllFilesFolder = value
    End Set
  End Property

  Public Property ProfilesInBatchFile() As String
    Get
      ProfilesInBatchFile = POB
    End Get
    Set(ByVal value As String)
      POB = value
      ' An empty value keeps the previous ProfilesInBatch array.
      If value <> "" Then
        ProfilesInBatch = Split(POB, vbCrLf)
      End If

    End Set
  End Property

  Public Property InsertionPoints() As String
    Get
      InsertionPoints = INSPS
    End Get
    Set(ByVal value As String)
      INSPS = value
      ' An empty value keeps the previous InsertionPs array.
      If value <> "" Then
        InsertionPs = Split(INSPS, vbCrLf)
      End If

    End Set
  End Property

  Public Property EndOfDataRegex() As Boolean
    Get
      EndOfDataRegex = EODRegex
    End Get
    Set(ByVal value As Boolean)
      EODRegex = value
    End Set
  End Property
  Public Property WordDelimiterRegex() As Boolean
    Get
      WordDelimiterRegex = WDRegex
    End Get
    Set(ByVal value As Boolean)
      WDRegex = value
    End Set
  End Property
  Public Property TextFilterRegex() As Boolean
    Get
      TextFilterRegex = TFilterRegex
    End Get
    Set(ByVal value As Boolean)
      TFilterRegex = value
    End Set
  End Property
  Public Property RunBatch() As Boolean
    Get
      RunBatch = RBatch
    End Get
    Set(ByVal value As Boolean)
      RBatch = value
    End Set
  End Property


End Class
