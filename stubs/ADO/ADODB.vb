' Stand-in for ADODB (Microsoft ActiveX Data Objects) as STPT 3 uses it against Access
' databases. Neither COM nor the Access database engine exists here, so a connection opens the
' file named by "Data Source=" in its connection string as a SQLite database through
' Mono.Data.Sqlite. Only the members that STPT 3 calls are present.
Imports Mono.Data.Sqlite

Namespace ADODB

    Public Enum CursorTypeEnum
        adOpenForwardOnly = 0
        adOpenKeyset = 1
    End Enum

    Public Enum LockTypeEnum
        adLockReadOnly = 1
        adLockOptimistic = 3
    End Enum

    Public Class Connection
        Private Db As SqliteConnection

        ''' <summary>
        ''' The SQLite connection under this one; Nothing until Open.
        ''' </summary>
        Friend ReadOnly Property Sqlite As SqliteConnection
            Get
                Return Db
            End Get
        End Property

        Public Sub Open(ByVal ConnectionString As String)
            Db = New SqliteConnection("Data Source=" & DataSource(ConnectionString) & ";Version=3")
            Db.Open()
        End Sub

        Public Sub Execute(ByVal CommandText As String)
            Using Command As New SqliteCommand(CommandText, Db)
                Command.ExecuteNonQuery()
            End Using
        End Sub

        Public Sub Close()
            Db.Close()
        End Sub

        ''' <summary>
        ''' The value of the "Data Source" key of an OLE DB connection string.
        ''' </summary>
        Friend Shared Function DataSource(ByVal ConnectionString As String) As String
            For Each Part As String In ConnectionString.Split(";"c)
                Dim KeyValue() As String = Part.Split(New Char() {"="c}, 2)
                If KeyValue.Length = 2 AndAlso String.Equals(KeyValue(0).Trim(), "Data Source", StringComparison.OrdinalIgnoreCase) Then
                    Return KeyValue(1).Trim()
                End If
            Next
            Throw New ArgumentException("No Data Source in the connection string")
        End Function

        ''' <summary>
        ''' A name in brackets, for use in SQLite statements.
        ''' </summary>
        Friend Shared Function Quote(ByVal Name As String) As String
            Return "[" & Name.Replace("]", "]]") & "]"
        End Function
    End Class

    ''' <summary>
    ''' An updatable view of one table. AddNew starts a new row; each Update writes the values set
    ''' through Fields since the last Update, inserting the row the first time.
    ''' </summary>
    Public Class Recordset
        Private TableName As String
        Private RowId As Long = -1
        Private ReadOnly Pending As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Property ActiveConnection As Connection

        Public Sub Open(ByVal Source As String, ByVal ActiveConnection As Connection, ByVal CursorType As CursorTypeEnum, ByVal LockType As LockTypeEnum)
            Me.ActiveConnection = ActiveConnection
            TableName = Source
        End Sub

        Public Sub AddNew()
            RowId = -1
            Pending.Clear()
        End Sub

        Public ReadOnly Property Fields(ByVal Name As String) As Field
            Get
                Return New Field(Pending, Name)
            End Get
        End Property

        Public Sub Update()
            Using Command As SqliteCommand = ActiveConnection.Sqlite.CreateCommand()
                Dim Names As New List(Of String)
                Dim Index As Integer = 0
                For Each Entry As KeyValuePair(Of String, Object) In Pending
                    Command.Parameters.AddWithValue("@p" & Index, Entry.Value)
                    Names.Add(Connection.Quote(Entry.Key))
                    Index += 1
                Next
                If RowId = -1 Then
                    If Names.Count = 0 Then
                        Command.CommandText = "INSERT INTO " & Connection.Quote(TableName) & " DEFAULT VALUES"
                    Else
                        Command.CommandText = "INSERT INTO " & Connection.Quote(TableName) & " (" & String.Join(",", Names) & ") VALUES (" &
                            String.Join(",", Enumerable.Range(0, Names.Count).Select(Function(i) "@p" & i)) & ")"
                    End If
                    Command.ExecuteNonQuery()
                    Command.CommandText = "SELECT last_insert_rowid()"
                    RowId = CLng(Command.ExecuteScalar())
                ElseIf Names.Count > 0 Then
                    Command.CommandText = "UPDATE " & Connection.Quote(TableName) & " SET " &
                        String.Join(",", Names.Select(Function(n, i) n & "=@p" & i)) & " WHERE rowid=@row"
                    Command.Parameters.AddWithValue("@row", RowId)
                    Command.ExecuteNonQuery()
                End If
            End Using
            Pending.Clear()
        End Sub

        Public Sub Close()
            Pending.Clear()
        End Sub
    End Class

    Public Class Field
        Private ReadOnly Values As Dictionary(Of String, Object)
        Private ReadOnly Name As String

        Friend Sub New(ByVal Values As Dictionary(Of String, Object), ByVal Name As String)
            Me.Values = Values
            Me.Name = Name
        End Sub

        Public Property Value As Object
            Get
                Return Values(Name)
            End Get
            Set(ByVal NewValue As Object)
                Values(Name) = NewValue
            End Set
        End Property
    End Class

End Namespace
