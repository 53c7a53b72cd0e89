#Region "Transfer data to ms access database file."
''' <summary>
''' Contains functions that export data or text to an access database.
''' Usage:  AccessExporter.FileName : String 
'''         AccessExporter.TableName : String
'''         AccessExporter.AlterTable : (TRUE/FALSE)
'''         AccessExporter.Export(Data : Array) As Boolean
'''         AccessExporter.LastError : String
''' </summary>
<System.Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AccessExporter
    Private _Columns As String = ""
    Private _Increment As Integer = 1
    Private _InitialValue As Integer = 1
    Private _UseIncrement As Boolean = False
    Private _ColumnLabels As New List(Of String)
    Private _MaxColumns As Integer = 0
    Private _AlterTable As Boolean = True
    Private _CreateTable As Boolean = True
    Private _DeletePreviousRecords As Boolean = False

    Private _adoConnection As New ADODB.Connection
    Private _xTable As New ADOX.Table
    Private _xCat As New ADOX.Catalog

    Private _FileName As String
    Private _TableName As String
    Private _LastError As String = ""


    ''' <summary>
    ''' Filename: String, where to export the table
    ''' </summary>
    Property FileName() As String
        Get
            Return _FileName
        End Get
        Set(ByVal Value As String)
            _FileName = Value
        End Set
    End Property
    ''' <summary>
    ''' TableName: Name of the table to export to.
    ''' </summary>
    Property TableName() As String
        Get
            Return _TableName
        End Get
        Set(ByVal Value As String)
            _TableName = Value
        End Set
    End Property
    ''' <summary>
    ''' Determines whether or not the records are deleted before Exporting
    ''' </summary>
    Property DeletePreviousRecords() As Boolean
        Get
            Return _DeletePreviousRecords
        End Get
        Set(ByVal Value As Boolean)
            _DeletePreviousRecords = Value
        End Set
    End Property

    ReadOnly Property LastError() As String
        Get
            Return _LastError
        End Get
    End Property


    Property CreateTable() As Boolean
        Get
            Return _CreateTable
        End Get
        Set(ByVal Value As Boolean)
            _CreateTable = Value
        End Set
    End Property

    Property AlterTable() As Boolean
        Get
            Return _AlterTable
        End Get
        Set(ByVal Value As Boolean)
            _AlterTable = Value
        End Set
    End Property


    ''' <summary>
    ''' Data must be nested two deep (a list of rows) or three deep (groups of rows); any other
    ''' depth returns False before anything is written or deleted, but only after the database
    ''' file has been created.
    ''' </summary>
    Public Function Export(ByRef Data() As Array) As Boolean
        ' Holds the nesting depth as an untyped value; only the values 2 and 3 lead to an export,
        ' and every other depth falls through to the final Else.
        Dim DataType

        ' For an array of rows whose cells are strings, the strings are not arrays, so each row
        ' counts 1 and the outer array counts 2; wrapping those rows in groups gives 3.
        DataType = GetArrayDepth(Data)

        ' An existing file counts as success here, so the export writes into whatever database is
        ' already at that path.
        If Not CreateDB(_FileName) Then Return False


        ' Clearing happens before the columns are checked, so the old records go even if the
        ' export then fails; data of a depth that is not exported clears nothing.
        If _DeletePreviousRecords And (DataType = 2 Or DataType = 3) Then
            If TableExists(_FileName, _TableName) Then
                If Not DeleteAllRecords(_FileName, _TableName) Then Return False
            End If
        End If

        ' Depth 3 means groups of rows, and each group's position is stored in the Table column;
        ' depth 2 is a plain list of rows with no group number.
        If DataType = 3 Then
            ''' This is a dataset with a table name field.
            ''' Pass this off to ExportData
            _MaxColumns = GetMaxColumnsTable(Data)
            ' Labels must be built after _MaxColumns is set, because CreateColumns in the export
            ' step creates one text column per label.
            CreateLabels()
            If Not ExportData(Data) Then Return False
        ElseIf DataType = 2 Then
            ''' This is a simple table dataset
            _MaxColumns = GetMaxColumnsText(Data)
            CreateLabels()
            If Not ExportText(Data) Then Return False
        Else
            ' This path leaves _LastError unchanged, so a caller reading LastError after this
            ' False sees an older message or an empty string.
            Return False
        End If


        Return True
    End Function
    ''' <summary>
    ''' Any exception from the helpers below ends up in this Try, so a failure part way leaves the
    ''' rows already inserted in the table.
    ''' </summary>
    Private Function ExportText(ByRef Data As Array) As Boolean
        Try
            Dim i As Integer
            If Not TableExists(_FileName, _TableName) Then
                CreateAccessTable(_FileName, _TableName)
            End If
            ' The Table column is created here too, even though plain rows never fill it.
            CreateColumns(_FileName, _TableName)

            ' Each top-level element is one row; its cells go into Field1, Field2 and so on, in
            ' order.
            For i = 0 To Data.Length - 1
                ' We pass a -1 to default to just "nothing" for the table
                InsertRow(_FileName, _TableName, Data(i), -1)
            Next
        Catch ex As Exception
            _LastError = "Unable to export Text"
            Return False
        End Try
        Return True
    End Function
    Private Function ExportData(ByRef Data As Array) As Boolean
        Try
            Dim i As Integer, j As Integer, DataArray As Array
            If Not TableExists(_FileName, _TableName) Then
                CreateAccessTable(_FileName, _TableName)
            End If
            CreateColumns(_FileName, _TableName)

            ' Example: Data = {{r1, r2}, {r3}} stores r1 and r2 with Table 0 and r3 with Table 1.
            For i = 0 To Data.Length - 1
                DataArray = Data(i)
                For j = 0 To DataArray.Length - 1
                    InsertRow(_FileName, _TableName, DataArray(j), i)
                Next
            Next
        Catch ex As Exception
            _LastError = "Unable to export Data"
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Inserts a row of data into the specified table
    ''' </summary>
    ''' <param name="Table">If the table should have a table designated, pass an integer for the table, otherwise set table to -1 to not include a table in the data</param>
    Private Sub InsertRow(ByVal DB As String, ByVal TableName As String, ByVal data As Array, ByVal Table As Integer)
        Dim cnx As New ADODB.Connection
        Dim rs As New ADODB.Recordset
        cnx.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DB + ";Jet OLEDB:Engine Type=5")
        rs.ActiveConnection = cnx
        rs.Open(TableName, cnx, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        ' The new record is saved empty first; the second Update below then writes the cell
        ' values, the group number and the timestamp into it.
        rs.AddNew()
        rs.Update()

        Dim i As Integer
        For i = 0 To data.Length - 1
            ' Cell i is written to the column "Field(i+1)", which matches the labels only while
            ' _InitialValue and _Increment are both 1; a row shorter than the widest row leaves
            ' its remaining Field columns null.
            rs.Fields("Field" & (i + 1).ToString).Value = data(i)
        Next
        If Table >= 0 Then
            rs.Fields("Table").Value = Table
        End If
        ' Every row is stamped with the local time at which it is inserted, so rows from one
        ' export can carry different times.
        rs.Fields("Date").Value = Now
        rs.Update()

        rs.Close()
        cnx.Close()
    End Sub

    Private Function DeleteAllRecords(ByVal DB As String, ByVal Table As String) As Boolean
        Dim cnx As New ADODB.Connection
        Try
            cnx.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DB + ";Jet OLEDB:Engine Type=5")
            ' Uses the _TableName field, not the Table parameter, and strips square brackets so
            ' that the name fits inside the bracket quoting; for example "a]b" becomes [ab].
            cnx.Execute("DELETE FROM [" & Replace(Replace(_TableName, "[", ""), "]", "") & "]")
            cnx.Close()
        Catch ex As Exception
            _LastError = "Unable to delete previous records"
            Return False
        End Try
        Return True
    End Function

    Private Function CreateDB(ByVal db As String) As Boolean
        Dim xCat = New ADOX.Catalog
        ' Only the file's presence is checked; whether the file is a valid database shows up
        ' later, when a connection opens.
        If (IO.File.Exists(db)) Then Return True
        Try
            ' Engine Type=5 makes the Jet provider create the file in the Jet 4 format.
            xCat.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + db + ";Jet OLEDB:Engine Type=5")
        Catch ex As Exception
            _LastError = "Unable to create database"
            Return False

        Finally
            xCat = Nothing
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Appends a table with no columns; CreateColumns adds them afterwards. Errors are not caught
    ''' here, so they go to the exporting function's Try.
    ''' </summary>
    Private Function CreateAccessTable(ByVal db As String, ByVal TableName As String)
        Dim xTable As New ADOX.Table
        Dim xCat As New ADOX.Catalog
        Dim cnx As New ADODB.Connection
        cnx.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + db + ";Jet OLEDB:Engine Type=5")
        xCat.ActiveConnection = cnx
        xTable.Name = TableName
        xCat.Tables.Append(xTable)

        xCat.ActiveConnection = Nothing
        cnx.Close()
        xTable = Nothing
        xCat = Nothing
        cnx = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Opens a fresh connection for every existing-column check and for every column it adds, so a
    ''' table that already has its columns is left as it is.
    ''' </summary>
    Private Function CreateColumns(ByVal db As String, ByVal TableName As String) As Boolean
        Dim item As String
        For Each item In _ColumnLabels
            If Not ColumnExists(db, TableName, item) Then
                CreateColumn(db, TableName, item)
            End If
        Next
        ' Date is checked separately because it is not among the labels and needs a date type
        ' rather than text.
        If Not ColumnExists(db, TableName, "Date") Then
            CreateColumn(db, TableName, "Date", True)
        End If
    End Function

    Private Function CreateColumn(ByVal db As String, ByVal TableName As String, ByVal ColumnName As String, Optional ByVal DateColumn As Boolean = False) As Boolean
        Dim cnx As New ADODB.Connection
        Dim xCat As New ADOX.Catalog
        Dim xCol As New ADOX.Column

        cnx.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + db + "; Jet OLEDB:Engine Type=5; OLE DB Services=-4;")

        xCat.ActiveConnection = cnx
        xCol.Name = ColumnName
        ' Label columns are nullable text of up to 255 characters, so the data cells are stored as
        ' text whatever their original type.
        If DateColumn Then
            xCol.Type = ADOX.DataTypeEnum.adDate
        Else
            xCol.Type = ADOX.DataTypeEnum.adVarWChar
            xCol.DefinedSize = 255
        End If
        xCol.Attributes = ADOX.ColumnAttributesEnum.adColNullable
        xCol.ParentCatalog = xCat
        xCat.Tables(TableName).Columns.Append(xCol, ADOX.DataTypeEnum.adVarWChar)

        cnx.Close()

        Dim xTable As ADOX.Table = Nothing

        xCat = Nothing
        cnx = Nothing
    End Function
    Private Function CreateIDColumn(ByVal db As String, ByVal TableName As String) As Boolean
        Dim cnx As New ADODB.Connection
        Dim xCat As New ADOX.Catalog
        Dim xCol = New ADOX.Column

        cnx.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + db + "; Jet OLEDB:Engine Type=5; OLE DB Services=-4;")


        xCat.ActiveConnection = cnx
        xCat.Tables(TableName).Columns.Append("ID", ADOX.DataTypeEnum.adInteger)
        xCat.Tables(TableName).Columns("ID").Properties("AutoIncrement").Value = True

        cnx.Close()
        Dim xTable As ADOX.Table = Nothing

        xCat = Nothing
        cnx = Nothing
    End Function

    Private Function ColumnExists(ByVal db As String, ByVal TableName As String, ByVal ColumnName As String) As Boolean
        Dim cnx As New ADODB.Connection
        Dim xCat As New ADOX.Catalog

        cnx.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + db + ";Jet OLEDB:Engine Type=5")
        Dim xTable As ADOX.Table
        xCat.ActiveConnection = cnx

        ' Looking up a table that is not there raises an error; the callers create the table
        ' before they get here.
        xTable = xCat.Tables(TableName)

        For Each item As ADOX.Column In xTable.Columns
            ' The comparison ignores case, so "date" and "Date" count as the same column.
            If (item.Name.ToLower = ColumnName.ToLower) Then
                cnx.Close()
                Return True
            End If
        Next

        cnx.Close()
        xTable = Nothing
        xCat = Nothing
        cnx = Nothing

        Return False
    End Function

    Private Function TableExists(ByVal db As String, ByVal TableName As String) As Boolean
        Dim cnx As New ADODB.Connection
        Dim xCat As New ADOX.Catalog

        cnx.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + db + ";Jet OLEDB:Engine Type=5")

        xCat.ActiveConnection = cnx
        For Each item As ADOX.Table In xCat.Tables
            ' Unlike ColumnExists, this comparison is exact and case-sensitive.
            If item.Name = TableName Then
                cnx.Close()
                Return True
            End If
        Next

        cnx.Close()
        xCat.ActiveConnection = Nothing

        xCat = Nothing
        cnx = Nothing

        Return False
    End Function


    Private Function DBExists(ByVal db As String) As Boolean
        Dim cnx As New ADODB.Connection
        Try
            cnx.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + db + ";Jet OLEDB:Engine Type=5")
        Catch ex As Exception
            Return False
        End Try
        cnx.Close()
        Return True
    End Function

    ''' <summary>
    ''' Returns 1 plus the deepest nesting among the array's elements; Nothing elements and
    ''' non-array elements add nothing, so an empty array, or one holding only Nothing, gives 1.
    ''' </summary>
    Private Function GetArrayDepth(ByRef data As Array) As Integer
        Dim arrayType As Object = Type.GetType("System.Array")
        Dim returnValue As Integer = 0
        Dim subDepth As Integer = 0
        Dim i As Object
        For Each i In data
            If i IsNot Nothing Then
                ' A one-dimensional array's base type is System.Array, so only array elements are
                ' followed down; strings and numbers stop the recursion.
                If i.GetType.BaseType Is arrayType Then
                    subDepth = GetArrayDepth(i)
                    returnValue = Math.Max(returnValue, subDepth)
                End If
            End If
        Next
        Return returnValue + 1

    End Function
    ' Just gets the max # of columns from a table
    Private Function GetMaxColumnsTable(ByRef Data As Array) As Integer
        Dim max As Integer = 0
        Dim row As Array
        ' Each group's rows go through GetMaxColumnsText, so the result is the widest row in any
        ' group; for example, groups with widths {2, 4} and {3} give 4.
        For Each row In Data
            If row IsNot Nothing Then
                max = Math.Max(max, GetMaxColumnsText(row))
            End If
        Next
        Return max
    End Function
    ' Just gets the max # of columns from a list of rows
    Private Function GetMaxColumnsText(ByRef Data As Array) As Integer
        Dim max As Integer = 0

        Dim row As Array
        ' Nothing rows are skipped, so a list with only Nothing rows gives 0 and only the Table
        ' label gets made.
        For Each row In Data
            If row IsNot Nothing Then
                max = Math.Max(max, row.Length)
            End If
        Next
        Return max
    End Function
    ''' <summary>
    ''' With _InitialValue 1, _Increment 1 and _MaxColumns 3, this adds Field1, Field2, Field3 and
    ''' then Table. _ColumnLabels is never cleared, so a second Export on the same object repeats
    ''' names; CreateColumns skips any column that already exists.
    ''' </summary>
    Private Sub CreateLabels()
        Dim i As Integer
        Dim value
        value = _InitialValue
        For i = 1 To _MaxColumns
            _ColumnLabels.Add("Field" & value.ToString)
            value += _Increment
        Next
        ' Table is always added last, whatever the depth, so every exported table gets this
        ' column.
        _ColumnLabels.Add("Table")
    End Sub

End Class
#End Region
