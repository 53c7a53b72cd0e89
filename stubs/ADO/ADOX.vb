' Stand-in for ADOX (Microsoft ADO Extensions for DDL) as STPT 3 uses it against Access
' databases: it creates the database file and lists, creates and widens its tables. The file is a
' SQLite database reached through the ADODB stand-in's connection. SQLite cannot make a table
' without columns, so a new table starts with an "ID INTEGER PRIMARY KEY" column, which numbers the
' rows as an Access AutoNumber would. Only the members that STPT 3 calls are present.
Imports Mono.Data.Sqlite

Namespace ADOX

    Public Enum DataTypeEnum
        adInteger = 3
        adDate = 7
        adVarWChar = 202
    End Enum

    Public Enum ColumnAttributesEnum
        adColFixed = 1
        adColNullable = 2
    End Enum

    Public Class Catalog
        Public Property ActiveConnection As ADODB.Connection

        ''' <summary>
        ''' Makes an empty database file at the connection string's Data Source.
        ''' </summary>
        Public Sub Create(ByVal ConnectionString As String)
            Dim Conn As New ADODB.Connection
            Conn.Open(ConnectionString)
            Conn.Close()
        End Sub

        Public ReadOnly Property Tables As Tables
            Get
                Return New Tables(ActiveConnection)
            End Get
        End Property
    End Class

    Public Class Tables
        Implements IEnumerable

        Private ReadOnly Conn As ADODB.Connection

        Friend Sub New(ByVal Conn As ADODB.Connection)
            Me.Conn = Conn
        End Sub

        Default Public ReadOnly Property Item(ByVal Name As String) As Table
            Get
                For Each Existing As Table In Me
                    If String.Equals(Existing.Name, Name, StringComparison.OrdinalIgnoreCase) Then Return Existing
                Next
                Throw New ArgumentException("No table named " & Name)
            End Get
        End Property

        Public Sub Append(ByVal NewTable As Table)
            Conn.Execute("CREATE TABLE " & ADODB.Connection.Quote(NewTable.Name) & " (ID INTEGER PRIMARY KEY)")
            NewTable.Conn = Conn
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim Found As New List(Of Table)
            Using Command As New SqliteCommand("SELECT name FROM sqlite_master WHERE type='table' AND name NOT LIKE 'sqlite_%' ORDER BY name", Conn.Sqlite)
                Using Reader As SqliteDataReader = Command.ExecuteReader()
                    While Reader.Read()
                        Found.Add(New Table With {.Name = Reader.GetString(0), .Conn = Conn})
                    End While
                End Using
            End Using
            Return Found.GetEnumerator()
        End Function
    End Class

    Public Class Table
        Friend Conn As ADODB.Connection

        Public Property Name As String

        Public ReadOnly Property Columns As Columns
            Get
                Return New Columns(Me)
            End Get
        End Property
    End Class

    Public Class Columns
        Implements IEnumerable

        Private ReadOnly Owner As Table

        Friend Sub New(ByVal Owner As Table)
            Me.Owner = Owner
        End Sub

        ''' <summary>
        ''' Typed Object, so callers reach the column's members late-bound.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Name As String) As Object
            Get
                For Each Existing As Column In Me
                    If String.Equals(Existing.Name, Name, StringComparison.OrdinalIgnoreCase) Then Return Existing
                Next
                Throw New ArgumentException("No column named " & Name)
            End Get
        End Property

        ''' <summary>
        ''' Adds a column to the table: NewColumn is a Column, whose own type and size apply, or a
        ''' name, which takes Type and DefinedSize.
        ''' </summary>
        Public Sub Append(ByVal NewColumn As Object, Optional ByVal Type As DataTypeEnum = DataTypeEnum.adVarWChar, Optional ByVal DefinedSize As Integer = 0)
            Dim Added As Column = TryCast(NewColumn, Column)
            If Added Is Nothing Then Added = New Column With {.Name = CStr(NewColumn), .Type = Type, .DefinedSize = DefinedSize}
            Dim SqlType As String
            Select Case Added.Type
                Case DataTypeEnum.adDate
                    SqlType = "DATETIME"
                Case DataTypeEnum.adInteger
                    SqlType = "INTEGER"
                Case Else
                    SqlType = "NVARCHAR(" & If(Added.DefinedSize > 0, Added.DefinedSize, 255) & ")"
            End Select
            Owner.Conn.Execute("ALTER TABLE " & ADODB.Connection.Quote(Owner.Name) & " ADD COLUMN " & ADODB.Connection.Quote(Added.Name) & " " & SqlType)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim Found As New List(Of Column)
            Using Command As New SqliteCommand("PRAGMA table_info(" & ADODB.Connection.Quote(Owner.Name) & ")", Owner.Conn.Sqlite)
                Using Reader As SqliteDataReader = Command.ExecuteReader()
                    While Reader.Read()
                        Found.Add(New Column With {.Name = Reader.GetString(1)})
                    End While
                End Using
            End Using
            Return Found.GetEnumerator()
        End Function
    End Class

    Public Class Column
        Public Property Name As String
        Public Property Type As DataTypeEnum = DataTypeEnum.adVarWChar
        Public Property DefinedSize As Integer
        Public Property Attributes As ColumnAttributesEnum
        Public Property ParentCatalog As Catalog
    End Class

End Namespace
