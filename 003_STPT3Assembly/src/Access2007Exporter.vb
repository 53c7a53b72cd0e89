' Writes jagged arrays of values into a Microsoft Access table through the ACE OLE DB provider.
' ADOX creates the database file, table and columns on demand, and ADODB recordsets add the rows.
' Export is the entry point: it measures how deeply the input is nested, makes sure the file and
' table exist, builds labels Field1..FieldN plus Table, adds any missing columns and a Date
' column, optionally empties the table, then inserts each inner array as one row. Every helper
' opens and closes its own connection, so each inserted row costs a separate connect. Caught
' failures leave a message in LastError and make Export return False.
Imports System.Data.OleDb
Imports ADODB
Imports ADOX
Imports System.IO
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class Access2007Exporter
    Private _Columns As String = ""
    ''' <summary>
    ''' With _InitialValue, sets the numbering of the generated FieldN labels; InsertRow always
    ''' writes Field1 upward, so labels and inserts line up only while both stay 1.
    ''' </summary>
    Private _Increment As Integer = 1
    Private _InitialValue As Integer = 1
    Private _UseIncrement As Boolean = False
    ''' <summary>
    ''' Labels are appended by CreateLabels and never cleared, so later Export calls on the same
    ''' instance check earlier labels again.
    ''' </summary>
    Private _ColumnLabels As New List(Of String)
    ''' <summary>
    ''' Widest row found in the input; decides how many FieldN labels are made.
    ''' </summary>
    Private _MaxColumns As Integer = 0
    Private _AlterTable As Boolean = True
    Private _CreateTable As Boolean = True
    Private _DeletePreviousRecords As Boolean = False

    Private _adoConnection As New ADODB.Connection
    Private _xTable As New ADOX.Table
    Private _xCat As New ADOX.Catalog

    Private _FileName As String
    Private _TableName As String
    Public Property FileName() As String
        Get
            Return _FileName
        End Get
        Set(ByVal value As String)
            _FileName = value
        End Set
    End Property

    Public Property TableName() As String
        Get
            Return _TableName
        End Get
        Set(ByVal value As String)
            _TableName = value
        End Set
    End Property
    ''' <summary>
    ''' When True, every existing row is deleted after columns are prepared and before new rows go
    ''' in.
    ''' </summary>
    Public Property DeletePreviousRecords() As Boolean
        Get
            Return _DeletePreviousRecords
        End Get
        Set(ByVal value As Boolean)
            _DeletePreviousRecords = value
        End Set
    End Property
    Private _LastError As String = ""
    ''' <summary>
    ''' Holds the message from the most recent caught failure; a later successful Export does not
    ''' reset it.
    ''' </summary>
    Public ReadOnly Property LastError() As String
        Get
            Return _LastError
        End Get
    End Property
    ''' <summary>
    ''' When True, Export creates the table if TableExists reports it missing; the new table has no
    ''' columns until CreateColumns runs.
    ''' </summary>
    Public Property CreateTable() As Boolean
        Get
            Return _CreateTable
        End Get
        Set(ByVal value As Boolean)
            _CreateTable = value
        End Set
    End Property
    ''' <summary>
    ''' When False, Export returns False at once without touching the database.
    ''' </summary>
    Public Property AlterTable() As Boolean
        Get
            Return _AlterTable
        End Get
        Set(ByVal value As Boolean)
            _AlterTable = value
        End Set
    End Property

    Public Function Export(ByRef data As Array()) As Boolean ' array could be 2 or 3 deeper
        If Not AlterTable Then Return False
        ' Depth 2 means an array of rows (text); depth 3 means an array of tables, each an array
        ' of rows. Anything else, including an empty input (depth 1), makes Export fail.
        Dim depth As Object = GetArrayDepth(data)
        If Not CreateDB(_FileName) Then Return False
        If CreateTable Then
            ' Exceptions from the table and column helpers are not caught here, so they reach
            ' Export's caller rather than LastError.
            If Not TableExists(_FileName, _TableName) Then CreateAccessTable(_FileName, _TableName)
        End If
        If (depth = 3) Then
            ' Widest row across all subtables, e.g. subtables with rows of lengths 3 and 5, and 2,
            ' give 5 columns.
            _MaxColumns = GetMaxColumnsTable(data)
            CreateLabels()
            CreateColumns(_FileName, _TableName)
            If _DeletePreviousRecords Then If Not DeleteAllRecords(_FileName, _TableName) Then Return False
            If Not ExportData(data) Then Return False
        ElseIf (depth = 2) Then
            _MaxColumns = GetMaxColumnsText(data)
            CreateLabels()
            CreateColumns(_FileName, _TableName)
            If _DeletePreviousRecords Then If Not DeleteAllRecords(_FileName, _TableName) Then Return False
            If Not ExportText(data) Then Return False
        Else
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Each element of data is one row; Table is passed as -1 so the Table column stays empty. An
    ''' exception stops the loop, and rows already inserted remain.
    ''' </summary>
    Private Function ExportText(ByRef data As Array) As Boolean
        Try
            For i As Integer = 0 To data.Length - 1
                InsertRow(_FileName, _TableName, data(i), -1)
            Next
        Catch ex As Exception
            _LastError = "Unable to export Text"
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' The outer index i is stored in each row's Table column, so data(1)(0) is written with Table
    ''' = 1.
    ''' </summary>
    Private Function ExportData(ByRef data As Array) As Boolean
        Try
            For i As Integer = 0 To data.Length - 1
                Dim currentTable As Array = data(i)
                For u As Integer = 0 To currentTable.Length - 1
                    InsertRow(_FileName, _TableName, currentTable(u), i)
                Next
            Next
        Catch ex As Exception
            _LastError = "Unable to export Data"
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' The first Update saves an empty new record; the values and timestamp are then set and saved
    ''' by the second Update. Value i goes into column "Field" &amp; (i + 1), so a row of length 2
    ''' fills Field1 and Field2 and leaves wider columns null.
    ''' </summary>
    Private Sub InsertRow(ByVal DB As String, ByVal TableName As String, ByVal data As Array, ByVal Table As Integer)
        Dim adoConnection As New Connection
        Dim adoRS As New Recordset
        adoConnection.Open("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & DB)
        adoRS.ActiveConnection = adoConnection
        adoRS.Open(TableName, adoConnection, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        adoRS.AddNew()
        adoRS.Update()
        For i As Integer = 0 To data.Length - 1
            adoRS.Fields("Field" & (i + 1).ToString).Value = data(i)
        Next
        If Table >= 0 Then adoRS.Fields("Table").Value = Table
        adoRS.Fields("Date").Value = Date.Now
        adoRS.Update()
        adoRS.Close()
        adoConnection.Close()
    End Sub
    Private Function DeleteAllRecords(ByVal DB As String, ByVal Table As String) As Boolean
        Dim adoConnection As New Connection
        Try
            adoConnection.Open("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & DB)
            ' Uses the _TableName field, not the Table parameter. Closing brackets are stripped so
            ' the name stays one bracketed identifier.
            adoConnection.Execute("DELETE FROM [" & _TableName.Replace("]", "") & "]")
            adoConnection.Close()
        Catch ex As Exception
            _LastError = "Unable to delete previous records"
            Return False
        End Try
        Return True
    End Function
    Private Function CreateDB(ByVal db As String) As Boolean
        Dim cat As New Catalog
        ' Only the file's presence is checked; its contents are assumed to be an Access database.
        If File.Exists(db) Then Return True
        Try
            ' Catalog.Create makes a new empty database file at the given path.
            cat.Create("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & db)
        Catch ex As Exception
            _LastError = "Unable to create database"
            Return False
        Finally
            cat = Nothing
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Appends a column-less table and always returns True; provider errors propagate to the
    ''' caller.
    ''' </summary>
    Private Function CreateAccessTable(ByVal db As String, ByVal TableName As String) As Object
        Dim cn As New ADODB.Connection
        Dim xTable As New ADOX.Table
        Dim cat As New Catalog
        cn.Open("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & db)
        cat.ActiveConnection = cn
        xTable.Name = TableName
        cat.Tables.Append(xTable)
        cat.ActiveConnection = Nothing
        cn.Close()
        xTable = Nothing : cat = Nothing : cn = Nothing
        Return True
    End Function
    ''' <summary>
    ''' The Table label is created as a text column like the FieldN labels; Date is added last with
    ''' a date type.
    ''' </summary>
    Private Function CreateColumns(ByVal db As String, ByVal TableName As String) As Boolean
        For Each name As String In _ColumnLabels
            If Not ColumnExists(db, TableName, name) Then CreateColumn(db, TableName, name)
        Next
        If Not ColumnExists(db, TableName, "Date") Then CreateColumn(db, TableName, "Date", True)
    End Function
    Private Function CreateColumn(ByVal db As String, ByVal TableName As String, ByVal ColumnName As String, Optional ByVal DateColumn As Boolean = False) As Boolean
        Dim cn As New ADODB.Connection
        Dim cat As New Catalog
        Dim col As New Column
        cn.Open("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & db)
        cat.ActiveConnection = cn
        col.Name = ColumnName
        If DateColumn Then
            col.Type = ADOX.DataTypeEnum.adDate
        Else
            ' Non-date columns are nullable text of up to 255 characters, so shorter rows leave
            ' trailing fields null.
            col.Type = ADOX.DataTypeEnum.adVarWChar
            col.DefinedSize = 255
        End If
        col.Attributes = ColumnAttributesEnum.adColNullable
        col.ParentCatalog = cat
        cat.Tables(TableName).Columns.Append(col, ADOX.DataTypeEnum.adVarWChar, 0)
        cn.Close()
        Dim xtable As Table = Nothing : cat = Nothing : cn = Nothing
    End Function

    Private Function CreateIDColumn(ByVal db As String, ByVal TableName As String) As Boolean
        Dim cn As New ADODB.Connection
        Dim cat As New Catalog
        Dim col As New Column
        cn.Open("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & db)
        cat.ActiveConnection = cn
        ' Adds an integer ID column and then turns on the provider's AutoIncrement property for
        ' it.
        cat.Tables(TableName).Columns.Append("ID", ADOX.DataTypeEnum.adInteger, 0)
        cat.Tables(TableName).Columns.Item("ID").Properties("AutoIncrement").Value = True
        cn.Close()
        Dim xtable As Table = Nothing : cat = Nothing : cn = Nothing
    End Function
    Private Function ColumnExists(ByVal db As String, ByVal TableName As String, ByVal ColumnName As String) As Boolean
        Dim cn As New ADODB.Connection
        Dim cat As New Catalog
        cn.Open("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & db)
        cat.ActiveConnection = cn
        Dim xTable As Table = cat.Tables(TableName)
        For Each col As Column In xTable.Columns
            ' The comparison is case-insensitive, so "field1" matches an existing "Field1".
            If col.Name.ToLower = ColumnName.ToLower Then Return True
        Next
        cn.Close()
        xTable = Nothing : cat = Nothing : cn = Nothing
        Return False
    End Function
    Private Function TableExists(ByVal db As String, ByVal TableName As String) As Boolean
        Dim cn As New ADODB.Connection
        Dim cat As New Catalog
        cn.Open("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & db)
        cat.ActiveConnection = cn
        For Each t As Table In cat.Tables
            ' Unlike ColumnExists, table names are compared case-sensitively.
            If t.Name = TableName Then Return True
        Next
        cn.Close()
        cat.ActiveConnection = Nothing
        cat = Nothing : cn = Nothing
        Return False
    End Function
    ''' <summary>
    ''' Reports whether a connection to the file can be opened; any open failure counts as absent.
    ''' </summary>
    Private Function DBExists(ByVal db As String) As Boolean
        Dim cn As New ADODB.Connection
        Try
            cn.Open("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & db)
        Catch ex As Exception
            Return False
        End Try
        cn.Close()
        Return True
    End Function
    ''' <summary>
    ''' Counts nesting levels by recursing into elements whose base type is System.Array. For
    ''' example, an array of String() rows returns 2: each row scores 1 because its strings are not
    ''' arrays, plus 1 for the outer level. Nothing elements are skipped, and the deepest element
    ''' wins.
    ''' </summary>
    Private Function GetArrayDepth(ByRef data As Array) As Integer
        Dim basetype As Object = Type.GetType("System.Array")
        Dim max As Integer = 0
        Dim depth As Integer = 0
        For Each vItem As Object In data
            If Not (vItem Is Nothing) Then
                If vItem.GetType.BaseType Is basetype Then
                    depth = GetArrayDepth(vItem)
                    max = Math.Max(max, depth)
                End If
            End If
        Next
        Return max + 1
    End Function
    Private Function GetMaxColumnsTable(ByRef Data As Array) As Integer
        Dim maxValue As Integer = 0
        For Each subtable As Array In Data
            If subtable IsNot Nothing Then maxValue = Math.Max(maxValue, GetMaxColumnsText(subtable))
        Next
        Return maxValue
    End Function
    ''' <summary>
    ''' Length of the longest non-null row, e.g. rows of lengths 2 and 4 give 4.
    ''' </summary>
    Private Function GetMaxColumnsText(ByRef Data As Array) As Integer
        Dim maxValue As Integer = 0
        For Each item As Array In Data
            If item IsNot Nothing Then maxValue = Math.Max(maxValue, item.Length)
        Next
        Return maxValue
    End Function
    Private Sub CreateLabels()
        ' With the defaults (start 1, step 1) and _MaxColumns = 3, the loop produces Field1,
        ' Field2, Field3, then Table is appended.
        Dim currentval As Object = _InitialValue
        For i As Integer = 1 To _MaxColumns
            _ColumnLabels.Add("Field" & currentval.ToString)
            currentval += _Increment
        Next
        _ColumnLabels.Add("Table")
    End Sub
End Class
