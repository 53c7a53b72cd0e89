' Writes parsed values, given as a jagged array, into one SQL Server table, one row per inner
' array. ExportData works out from the array's nesting depth whether the data is a list of rows or
' a list of tables of rows. It then checks the server and opens the shared connection in _conn.
' TestTable makes sure the table exists with a Date column, a TableColumn column, an ID column and
' enough FieldN columns, creating or extending it if allowed. Only then does ExportText or
' ExportTable insert the rows. Failures return False and leave their message in LastError.
Imports System.Data.SqlClient

''' <summary>
''' AutoDual makes COM generate a dual class interface, so COM and scripting clients can call the
''' public members directly.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class MSSQLExporter
    ''' <summary>
    ''' Selected by nesting depth. Text is an array of rows, and Table is an array of tables, each
    ''' an array of rows.
    ''' </summary>
    Public Enum ParsedDataFormat
        Table
        Text
    End Enum
    Private Structure InsertQuery
        Public sqlQuery As String
        Public parameters As Collection
    End Structure
    ''' <summary>
    ''' Opened by ExportData and used by every helper that runs a command, so those helpers only
    ''' work while ExportData holds it open.
    ''' </summary>
    Dim _conn As SqlConnection
    Dim _server = ""
    Dim _dbName = ""
    Dim _schema = ""
    Dim _table = ""
    Dim _uid = ""
    Dim _pass = ""
    Dim _connectionString As String
    Dim _nTables As Integer
    Dim _tableColumnCount As Integer
    ''' <summary>
    ''' Widest row across all input, set before TestTable so the table ends up with Field1 through
    ''' this many FieldN columns.
    ''' </summary>
    Dim _maxColumns As Integer = 0
    Dim _useIntegratedAuthentication As Boolean = True
    Dim _createTable As Boolean = True
    Dim _alterTable As Boolean = True
    Dim _dataFormat As ParsedDataFormat
    ''' <summary>
    ''' Only written on failure and never cleared, so after a successful export it still holds the
    ''' message from an earlier failure.
    ''' </summary>
    Dim _lastError As String = ""
    ''' <summary>
    ''' Set once per ExportData call, before any insert builds its query from it.
    ''' </summary>
    Dim _dateStamp As String
    Dim _insertQuery As String = ""
    Dim _deletePreviousRecords As Boolean = False

#Region "Properties"
    Public Property UseIntegratedAuthentication() As Boolean
        Get
            Return _useIntegratedAuthentication
        End Get
        Set(ByVal value As Boolean)
            _useIntegratedAuthentication = value
        End Set
    End Property
    Public Property CreateTable() As Boolean
        Get
            Return _createTable
        End Get
        Set(ByVal value As Boolean)
            _createTable = value
        End Set
    End Property
    Public Property DeletePreviousRecords() As Boolean
        Get
            Return _deletePreviousRecords
        End Get
        Set(ByVal value As Boolean)
            _deletePreviousRecords = value
        End Set
    End Property
    Public Property AlterTable() As Boolean
        Get
            Return _alterTable
        End Get
        Set(ByVal value As Boolean)
            _alterTable = value
        End Set
    End Property
    Public Property ServerName() As String
        Get
            Return _server
        End Get
        Set(ByVal value As String)
            _server = value
        End Set
    End Property
    Public Property DatabaseName() As String
        Get
            Return _dbName
        End Get
        Set(ByVal value As String)
            _dbName = value
        End Set
    End Property
    Public Property SchemaName() As String
        Get
            Return _schema
        End Get
        Set(ByVal value As String)
            _schema = value
        End Set
    End Property
    Public Property TableName() As String
        Get
            Return _table
        End Get
        Set(ByVal value As String)
            _table = value
        End Set
    End Property
    ''' <summary>
    ''' Reports why the last False result happened.
    ''' </summary>
    Public ReadOnly Property LastError() As String
        Get
            Return _lastError
        End Get
    End Property

    Public Property UserName() As String
        Get
            Return _uid
        End Get
        Set(ByVal value As String)
            _uid = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return _pass
        End Get
        Set(ByVal value As String)
            _pass = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' GetArrayDepth returns 2 for an array of String() rows and 3 for an array of tables of rows.
    ''' Any other depth, including an empty outer array (depth 1), fails before any connection is
    ''' made. The throwaway connection test runs before _conn is opened, so bad server names or
    ''' credentials are reported early. TestTable, the optional delete and the inserts then all
    ''' share _conn.
    ''' </summary>
    Public Function ExportData(ByRef parsedData As Array()) As Boolean

        Dim dataDimensions As Object = 0
        ' Fills in the schema permanently for this instance, so later calls also use dbo unless
        ' SchemaName is set again.
        If _schema = "" Then _schema = "dbo"
        CreateConnectionString()
        dataDimensions = GetArrayDepth(parsedData)

        If dataDimensions = 2 Then
            _dataFormat = ParsedDataFormat.Text
            _maxColumns = GetMaxColumnsText(parsedData)
        ElseIf dataDimensions = 3 Then
            _dataFormat = ParsedDataFormat.Table
            _maxColumns = GetMaxColumnsTable(parsedData)
        Else
            _lastError = "Invalid data format. Neither 2 nor 3-dimentional array."
            Return False
        End If

        If Not TestServerConnection() Then Return False
        ' One stamp is taken per call, so every row of this export gets the same Date. The
        ' unseparated date, written without the culture's separators, reads the same under every
        ' date order and language of the server.
        _dateStamp = DateTime.Now.ToString("yyyyMMdd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        Try
            _conn = New SqlConnection(_connectionString)
            _conn.Open()
            If Not TestTable() Then Return False
            If DeletePreviousRecords = True Then
                If EmptyTable() = False Then Return False
            End If
            If _dataFormat = ParsedDataFormat.Table Then
                Return ExportTable(parsedData)
            Else
                Return ExportText(parsedData)
            End If
        Catch ex As Exception
            _lastError = ex.Message
            Return False
        Finally
            Try
                ' Closing is wrapped so that an error on close cannot replace the result already
                ' being returned.
                _conn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Runs one INSERT per row on the shared connection. One SqlCommand is reused, and its
    ''' parameters are cleared each time because rows can differ in length. No transaction wraps the
    ''' loop, so rows inserted before a failing row stay in the table.
    ''' </summary>
    Private Function ExportText(ByRef parsedData As Array()) As Boolean
        Dim cmd As New SqlCommand

        Try
            Dim p As SqlParameter
            cmd.Connection = _conn
            For i = 0 To parsedData.Length - 1
                Dim query As InsertQuery = CreateTextInsertQuery(parsedData(i))
                cmd.CommandText = query.sqlQuery
                cmd.Parameters.Clear()
                For Each p In query.parameters
                    cmd.Parameters.Add(p)
                Next
                cmd.ExecuteNonQuery()
            Next
        Catch ex As Exception
            _lastError = ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Walks every table and every row in it, passing the table's zero-based index so each row
    ''' records which table it came from. Like ExportText, it has no transaction, so a failure keeps
    ''' the rows already inserted.
    ''' </summary>
    Private Function ExportTable(ByRef parsedData As Array()) As Boolean
        Dim cmd As New SqlCommand
        Dim q As InsertQuery = Nothing

        Try
            Dim p As SqlParameter
            cmd.Connection = _conn
            For table = 0 To parsedData.Length - 1
                For rowN = 0 To parsedData(table).Length - 1
                    q = CreateTableInsertQuery(parsedData(table)(rowN), table)
                    cmd.CommandText = q.sqlQuery
                    cmd.Parameters.Clear()
                    For Each p In q.parameters
                        cmd.Parameters.Add(p)
                    Next
                    cmd.ExecuteNonQuery()
                Next
            Next
        Catch ex As Exception
            _lastError = ex.Message
            Return False
        End Try
        Return True
    End Function

    Private Function CreateTextInsertQuery(ByVal data As Array) As InsertQuery
        Dim p As SqlParameter
        Dim query As InsertQuery = Nothing
        Dim values As String = ""
        query.parameters = New Collection

        query.sqlQuery = "INSERT INTO [" + EscapeName(_schema) + "].[" + EscapeName(_table) + "] ([Date]"
        values = "VALUES ('" + _dateStamp + "'"
        ' Every value is sent as its ToString text, matching the nvarchar FieldN columns.
        For i = 1 To data.Length
            query.sqlQuery += ",[Field" + i.ToString + "]"
            values += ",@column" + i.ToString
            p = New SqlParameter("@column" + i.ToString, data(i - 1).ToString)
            query.parameters.Add(p)
        Next
        query.sqlQuery += ")" + values + ")"
        Return query

    End Function

    Private Function CreateTableInsertQuery(ByRef data As String(), ByVal table As Integer) As InsertQuery
        Dim p As SqlParameter
        Dim query As InsertQuery = Nothing
        Dim values As String = ""
        query.parameters = New Collection

        query.sqlQuery = "INSERT INTO [" + EscapeName(_schema) + "].[" + EscapeName(_table) + "] ([TableColumn], [Date]"
        values = "VALUES (" + table.ToString + ", '" + _dateStamp + "'"
        For i = 1 To data.Length
            query.sqlQuery += ",[Field" + i.ToString + "]"
            values += ",@column" + i.ToString
            p = New SqlParameter("@column" + i.ToString, data(i - 1).ToString)
            query.parameters.Add(p)
        Next
        query.sqlQuery += ")" + values + ")"
        Return query
    End Function

    ''' <summary>
    ''' Doubling each closing bracket keeps the name inside its [ ] quoting. For example, a]b
    ''' becomes [a]]b].
    ''' </summary>
    Private Function EscapeName(ByVal name As Object) As String
        Return Replace(CStr(name), "]", "]]")
    End Function

    ''' <summary>
    ''' Picks Windows authentication (SSPI) or a SQL login from the current properties. Values are
    ''' joined in as they are, without escaping.
    ''' </summary>
    Private Sub CreateConnectionString()
        If _useIntegratedAuthentication Then
            _connectionString = "Server=" + _server + ";Database=" + _dbName + ";Integrated Security=SSPI;"
        Else
            _connectionString = "Server=" + _server + ";Database=" + _dbName + ";User Id=" + _uid + ";Password=" + _pass + ";"
        End If
    End Sub

    ''' <summary>
    ''' Uses its own short-lived connection, separate from _conn, only to show the server can be
    ''' reached with these settings.
    ''' </summary>
    Private Function TestServerConnection() As Boolean
        CreateConnectionString()
        Dim sqlconn As New SqlConnection(_connectionString)

        Try
            sqlconn.Open()
            sqlconn.Close()
        Catch ex As Exception
            _lastError = ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Every check here uses _conn, so ExportData must have opened it first. For an existing table,
    ''' each missing column is added when AlterTable is True, and otherwise fails with a message
    ''' naming it. A missing table is created when CreateTable is True. Columns already present are
    ''' never retyped.
    ''' </summary>
    Private Function TestTable() As Boolean
        CreateConnectionString()
        Dim cmd As New SqlCommand
        Dim nTables As Integer = 0
        Dim hasRows As Boolean = False
        Try
            cmd.Connection = _conn
            cmd.CommandText = "SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE table_schema=@SchemaName and table_name=@TableName"
            cmd.Parameters.AddWithValue("@TableName", _table)
            cmd.Parameters.AddWithValue("@SchemaName", _schema)
            Dim dataReader As SqlDataReader = cmd.ExecuteReader()
            hasRows = dataReader.HasRows
            ' The reader must be closed before ColumnExists and the ALTER commands run on the same
            ' connection, because by default a connection allows only one open reader.
            dataReader.Close()
            If hasRows Then
                ' Only columns up to _maxColumns are checked. Wider existing tables are left as
                ' they are, and rows shorter than the table leave the extra FieldN columns NULL.
                For i = 1 To _maxColumns
                    If Not ColumnExists("Field" + i.ToString) Then
                        If _alterTable = False Then _lastError = "Column Field" + i.ToString + " not found. Not altering table. <In TestTable>" : Return False
                        If Not AddColumn("Field" + i.ToString) Then Return False
                    End If
                Next
                If Not ColumnExists("Date") Then
                    If _alterTable = False Then _lastError = "Column Date not found. Not altering table. <In TestTable>" : Return False
                    If AddDateColumn() = False Then Return False
                End If
                If Not ColumnExists("TableColumn") Then
                    If _alterTable = False Then _lastError = "Column TableColumn not found. Not altering table. <In TestTable>" : Return False
                    If AddTableColumn() = False Then Return False
                End If
                If Not ColumnExists("ID") Then
                    If _alterTable = False Then _lastError = "Column ID not found. Not altering table. <In TestTable>" : Return False
                    If AddIDColumn() = False Then Return False
                End If
            Else
                If _createTable Then
                    If Not CreateNewTable() Then Return False
                Else
                    _lastError = "Table " + _table + " not found. Not creating new one. <In TestTable>"
                    Return False
                End If
            End If
        Catch ex As Exception
            _lastError = ex.Message
            Return False
        End Try
        Return True
    End Function

    Private Function CreateNewTable() As Boolean
        Dim cmd As New SqlCommand
        ' Gives the layout that TestTable checks for. ID is an auto-numbered identity, TableColumn
        ' is int, Date is datetime, and every FieldN is nvarchar(255).
        Dim q As String = "CREATE TABLE [" + EscapeName(_schema) + "].[" + EscapeName(_table) + "] (ID INT IDENTITY(1,1), [TableColumn] [int] NULL, [Date] [datetime] NULL"
        For i = 1 To _maxColumns
            q += ", [Field" + i.ToString + "] [nvarchar](255) NULL"
        Next
        q += ")"

        Try
            cmd.Connection = _conn
            cmd.CommandText = q
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            _lastError = ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' A failed lookup also returns False without setting LastError, so TestTable goes on to try
    ''' adding the column.
    ''' </summary>
    Private Function ColumnExists(ByVal ColumnName As String) As Boolean
        Dim q As String = ""

        Dim cmd As New SqlCommand
        Dim dr As SqlDataReader
        cmd.Connection = _conn
        cmd.CommandText = "SELECT TOP 1 * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = @TableName AND COLUMN_NAME = @ColumnName AND TABLE_SCHEMA=@SchemaName"
        cmd.Parameters.AddWithValue("@TableName", _table)
        cmd.Parameters.AddWithValue("@SchemaName", _schema)
        cmd.Parameters.AddWithValue("@ColumnName", ColumnName)
        Try
            dr = cmd.ExecuteReader
            If dr.HasRows Then
                dr.Close()
                Return True
            End If
            dr.Close()
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' The column name is not escaped here. TestTable only passes names of the form FieldN.
    ''' </summary>
    Private Function AddColumn(ByVal ColumnName As String)
        Dim q As String = ""
        Dim cmd As New SqlCommand

        cmd.CommandText = "ALTER TABLE [" + EscapeName(_schema) + "].[" + EscapeName(_table) + "] ADD [" + ColumnName + "] NVARCHAR(255)"
        cmd.Connection = _conn
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            _lastError = ex.Message
            Return False
        End Try
        Return True
    End Function

    Private Function AddDateColumn()
        Dim q As String = ""
        Dim cmd As New SqlCommand

        cmd.CommandText = "ALTER TABLE [" + EscapeName(_schema) + "].[" + EscapeName(_table) + "] ADD Date Datetime"
        cmd.Connection = _conn
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            _lastError = ex.Message
            Return False
        End Try
        Return True
    End Function

    Private Function AddTableColumn()
        Dim q As String = ""
        Dim cmd As New SqlCommand

        cmd.CommandText = "ALTER TABLE [" + EscapeName(_schema) + "].[" + EscapeName(_table) + "] ADD TableColumn Int"
        cmd.Connection = _conn
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            _lastError = ex.Message
            Return False
        End Try
        Return True
    End Function

    Private Function AddIDColumn()
        Dim q As String = ""
        Dim cmd As New SqlCommand

        ' The identity column numbers rows from 1 upward with a step of 1.
        cmd.CommandText = "ALTER TABLE [" + EscapeName(_schema) + "].[" + EscapeName(_table) + "] ADD ID Int IDENTITY(1,1)"
        cmd.Connection = _conn
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            _lastError = ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Removes every row but keeps the table. ExportData calls it only after TestTable has made
    ''' sure the table exists.
    ''' </summary>
    Private Function EmptyTable()
        Dim cmd As New SqlCommand
        cmd.Connection = _conn
        cmd.CommandText = "DELETE [" + EscapeName(_schema) + "].[" + EscapeName(_table) + "]"
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            _lastError = "Cannot delete records. " + vbCrLf + ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Recursive. The depth is one plus the deepest array found among the elements, and Nothing or
    ''' non-array elements add nothing. For example, {String(){"a"}} gives an inner depth of 1, so
    ''' the result is 2. An empty or all-Nothing array gives 1.
    ''' </summary>
    Private Function GetArrayDepth(ByRef data As Array) As Integer
        Dim a As Object = Type.GetType("System.Array")
        Dim deepestattained As Integer = 0
        Dim ad As Integer = 0
        Dim el As Object
        For Each el In data
            ' An array type's BaseType is System.Array, which is how nested arrays are told apart
            ' from values such as strings.
            If el IsNot Nothing AndAlso el.GetType.BaseType Is a Then
                ad = GetArrayDepth(el)
                deepestattained = Math.Max(deepestattained, ad)
            End If
        Next
        Return deepestattained + 1
    End Function

    ''' <summary>
    ''' Widest row over all tables, skipping tables that are Nothing. For example, tables with row
    ''' lengths {2,4} and {3} give 4.
    ''' </summary>
    Private Function GetMaxColumnsTable(ByRef Data As Array) As Integer
        Dim maxColumns As Integer = 0, table As Array

        For Each table In Data
            If table IsNot Nothing Then
                maxColumns = Math.Max(maxColumns, GetMaxColumnsText(table))
            End If
        Next
        Return maxColumns
    End Function

    ''' <summary>
    ''' Length of the longest row, skipping Nothing rows. For example, rows of 3 and 5 values give
    ''' 5, and no rows give 0.
    ''' </summary>
    Private Function GetMaxColumnsText(ByRef Data As Array) As Integer
        Dim maxColumns As Integer = 0, item As Array

        For Each item In Data
            If item IsNot Nothing Then
                maxColumns = Math.Max(maxColumns, item.Length)
            End If
        Next
        Return maxColumns
    End Function

End Class
