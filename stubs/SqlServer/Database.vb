' Part of the SQL Server stand-in (see Program.vb): the tables, kept in memory, and the few kinds
' of statement that STPT 3's MSSQLExporter sends, plus reading a table back:
'   SELECT [TOP n] * FROM INFORMATION_SCHEMA.TABLES | INFORMATION_SCHEMA.COLUMNS | [schema].[table]
'          [WHERE column = value AND ...]
'   CREATE TABLE [schema].[table] (column type, ...)
'   ALTER TABLE [schema].[table] ADD column type
'   INSERT INTO [schema].[table] (columns) VALUES (values)
'   DELETE [FROM] [schema].[table]
' Values are @parameters, 'text', numbers or NULL. Every value is kept, and returned, as text; an
' IDENTITY column numbers the rows it is given.
Imports System.Text.RegularExpressions

Public Class StandInSqlException
    Inherits Exception

    Public ReadOnly Number As Integer

    Public Sub New(ByVal Number As Integer, ByVal Message As String)
        MyBase.New(Message)
        Me.Number = Number
    End Sub
End Class

Public Class QueryResult
    ''' <summary>
    ''' The column names of a query's rows; Nothing for a statement that returns none.
    ''' </summary>
    Public Columns As List(Of String)
    Public Rows As New List(Of String())
    ''' <summary>
    ''' Rows returned or affected.
    ''' </summary>
    Public Count As Integer
End Class

Public Class Database
    Private Const Options As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
    ''' <summary>
    ''' Names have one or two parts, so a three-part database.schema.table name, which SQL Server
    ''' accepts, matches no statement and is reported as a syntax error.
    ''' </summary>
    Private Const Name As String = "(?<name>(?:\[(?:[^\]]|\]\])*\]|[^\s\[\](),.]+)(?:\.(?:\[(?:[^\]]|\]\])*\]|[^\s\[\](),.]+))?)"
    Private Shared ReadOnly SelectStatement As New Regex("^\s*SELECT\s+(?:TOP\s+(?<top>\d+)\s+)?\*\s+FROM\s+" & Name & "(?:\s+WHERE\s+(?<where>.+?))?\s*;?\s*$", Options)
    Private Shared ReadOnly CreateStatement As New Regex("^\s*CREATE\s+TABLE\s+" & Name & "\s*\((?<columns>.*)\)\s*;?\s*$", Options)
    Private Shared ReadOnly AlterStatement As New Regex("^\s*ALTER\s+TABLE\s+" & Name & "\s+ADD\s+(?<column>.+?)\s*;?\s*$", Options)
    Private Shared ReadOnly InsertStatement As New Regex("^\s*INSERT\s+INTO\s+" & Name & "\s*\((?<columns>[^)]*)\)\s*VALUES\s*\((?<values>.*)\)\s*;?\s*$", Options)
    ''' <summary>
    ''' DELETE takes no WHERE clause here, so a filtered delete is rejected as a syntax error
    ''' instead of removing only the matching rows.
    ''' </summary>
    Private Shared ReadOnly DeleteStatement As New Regex("^\s*DELETE\s+(?:FROM\s+)?" & Name & "\s*;?\s*$", Options)
    Private Shared ReadOnly Condition As New Regex("^\s*\[?(?<column>\w+)\]?\s*=\s*(?<value>.+?)\s*$", Options)

    Private Class Table
        Public Schema As String
        Public TableName As String
        Public ReadOnly Columns As New List(Of String)
        Public IdentityColumn As String
        Public NextIdentity As Integer = 1
        Public ReadOnly Rows As New List(Of Dictionary(Of String, String))
    End Class

    ''' <summary>
    ''' The tables, by "database.schema.table" in lower case.
    ''' </summary>
    Private ReadOnly Tables As New Dictionary(Of String, Table)

    Public Function Run(ByVal Statement As String, ByVal Parameters As Dictionary(Of String, String), ByVal DatabaseName As String) As QueryResult
        SyncLock Tables
            Dim Found As Match = SelectStatement.Match(Statement)
            If Found.Success Then Return Query(Found, Parameters, DatabaseName)
            Found = CreateStatement.Match(Statement)
            If Found.Success Then Return Create(Found, DatabaseName)
            Found = AlterStatement.Match(Statement)
            If Found.Success Then Return Alter(Found, DatabaseName)
            Found = InsertStatement.Match(Statement)
            If Found.Success Then Return Insert(Found, Parameters, DatabaseName)
            Found = DeleteStatement.Match(Statement)
            If Found.Success Then Return Delete(Found, DatabaseName)
            Throw New StandInSqlException(102, "Incorrect syntax: the stand-in does not run '" & Statement & "'.")
        End SyncLock
    End Function

    ''' <summary>
    ''' Schema and table of a one- or two-part name; the schema defaults to dbo.
    ''' </summary>
    Private Shared Function SplitName(ByVal Text As String) As String()
        Dim Parts As New List(Of String)
        For Each Part As Match In Regex.Matches(Text, "\[(?:[^\]]|\]\])*\]|[^.\[\]]+")
            Parts.Add(If(Part.Value.StartsWith("["), Part.Value.Substring(1, Part.Value.Length - 2).Replace("]]", "]"), Part.Value))
        Next
        If Parts.Count = 1 Then Parts.Insert(0, "dbo")
        Return Parts.ToArray()
    End Function

    Private Shared Function Key(ByVal DatabaseName As String, ByVal Parts As String()) As String
        Return (DatabaseName & "." & Parts(0) & "." & Parts(1)).ToLowerInvariant()
    End Function

    Private Function Existing(ByVal Found As Match, ByVal DatabaseName As String) As Table
        Dim Parts As String() = SplitName(Found.Groups("name").Value)
        Dim Result As Table = Nothing
        If Not Tables.TryGetValue(Key(DatabaseName, Parts), Result) Then
            Throw New StandInSqlException(208, "Invalid object name '" & Parts(0) & "." & Parts(1) & "'.")
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Splits a list at the commas that are outside parentheses and quotes.
    ''' </summary>
    Private Shared Function SplitList(ByVal Text As String) As List(Of String)
        Dim Items As New List(Of String)
        Dim Depth As Integer = 0
        Dim Quoted As Boolean = False
        Dim Start As Integer = 0
        For Index As Integer = 0 To Text.Length - 1
            Select Case Text(Index)
                Case "'"c : Quoted = Not Quoted
                Case "("c : If Not Quoted Then Depth += 1
                Case ")"c : If Not Quoted Then Depth -= 1
                Case ","c
                    If Not Quoted And Depth = 0 Then
                        Items.Add(Text.Substring(Start, Index - Start).Trim())
                        Start = Index + 1
                    End If
            End Select
        Next
        Items.Add(Text.Substring(Start).Trim())
        Return Items
    End Function

    Private Shared Function ColumnName(ByVal Definition As String) As String
        Dim First As String = Regex.Match(Definition.Trim(), "^(\[(?:[^\]]|\]\])*\]|\S+)").Value
        Return If(First.StartsWith("["), First.Substring(1, First.Length - 2).Replace("]]", "]"), First)
    End Function

    Private Shared Function Value(ByVal Text As String, ByVal Parameters As Dictionary(Of String, String)) As String
        Text = Text.Trim()
        If Text.StartsWith("@") Then
            If Not Parameters.ContainsKey(Text) Then Throw New StandInSqlException(137, "Must declare the scalar variable """ & Text & """.")
            Return Parameters(Text)
        End If
        ' An N'...' literal is not recognised and is kept with its prefix and quotes, where SQL
        ' Server would store only the text.
        If Text.StartsWith("'") Then Return Text.Substring(1, Text.Length - 2).Replace("''", "'")
        If String.Equals(Text, "NULL", StringComparison.OrdinalIgnoreCase) Then Return Nothing
        Return Text
    End Function

    Private Function Query(ByVal Found As Match, ByVal Parameters As Dictionary(Of String, String), ByVal DatabaseName As String) As QueryResult
        Dim Result As New QueryResult
        Dim Source As String = Found.Groups("name").Value.ToUpperInvariant()
        Dim Rows As New List(Of Dictionary(Of String, String))
        Dim InDatabase As IEnumerable(Of Table) = Tables.Where(Function(T) T.Key.StartsWith(DatabaseName.ToLowerInvariant() & ".")).Select(Function(T) T.Value)
        If Source = "INFORMATION_SCHEMA.TABLES" Then
            Result.Columns = New List(Of String) From {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
            For Each Listed As Table In InDatabase
                Rows.Add(New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
                    {"TABLE_CATALOG", DatabaseName}, {"TABLE_SCHEMA", Listed.Schema}, {"TABLE_NAME", Listed.TableName}, {"TABLE_TYPE", "BASE TABLE"}})
            Next
        ElseIf Source = "INFORMATION_SCHEMA.COLUMNS" Then
            ' SQL Server's INFORMATION_SCHEMA.COLUMNS also has type, nullability and size columns;
            ' only these five are given here, and a WHERE on any other one is rejected with error
            ' 207.
            Result.Columns = New List(Of String) From {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "COLUMN_NAME", "ORDINAL_POSITION"}
            For Each Listed As Table In InDatabase
                For Position As Integer = 1 To Listed.Columns.Count
                    Rows.Add(New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
                        {"TABLE_CATALOG", DatabaseName}, {"TABLE_SCHEMA", Listed.Schema}, {"TABLE_NAME", Listed.TableName},
                        {"COLUMN_NAME", Listed.Columns(Position - 1)}, {"ORDINAL_POSITION", CStr(Position)}})
                Next
            Next
        Else
            Dim Read As Table = Existing(Found, DatabaseName)
            Result.Columns = Read.Columns
            Rows.AddRange(Read.Rows)
        End If
        If Found.Groups("where").Success Then
            For Each Part As String In Regex.Split(Found.Groups("where").Value, "\s+AND\s+", Options)
                Dim Test As Match = Condition.Match(Part)
                If Not Test.Success Then Throw New StandInSqlException(102, "Incorrect syntax near '" & Part & "'.")
                Dim Column As String = Test.Groups("column").Value
                If Not Result.Columns.Contains(Column, StringComparer.OrdinalIgnoreCase) Then Throw New StandInSqlException(207, "Invalid column name '" & Column & "'.")
                Dim Wanted As String = Value(Test.Groups("value").Value, Parameters)
                ' Values compare as text ignoring case, so 5 and 05 differ, unlike an integer
                ' column in SQL Server; and = NULL matches rows that were given NULL, where SQL
                ' Server with its default ANSI_NULLS setting matches none.
                Rows = Rows.Where(Function(R) R.ContainsKey(Column) AndAlso String.Equals(R(Column), Wanted, StringComparison.OrdinalIgnoreCase)).ToList()
            Next
        End If
        If Found.Groups("top").Success Then Rows = Rows.Take(CInt(Found.Groups("top").Value)).ToList()
        For Each Row As Dictionary(Of String, String) In Rows
            Result.Rows.Add(Result.Columns.Select(Function(C) If(Row.ContainsKey(C), Row(C), Nothing)).ToArray())
        Next
        Result.Count = Result.Rows.Count
        Return Result
    End Function

    Private Function Create(ByVal Found As Match, ByVal DatabaseName As String) As QueryResult
        Dim Parts As String() = SplitName(Found.Groups("name").Value)
        If Tables.ContainsKey(Key(DatabaseName, Parts)) Then
            Throw New StandInSqlException(2714, "There is already an object named '" & Parts(1) & "' in the database.")
        End If
        Dim Made As New Table With {.Schema = Parts(0), .TableName = Parts(1)}
        For Each Definition As String In SplitList(Found.Groups("columns").Value)
            AddColumn(Made, Definition)
        Next
        Tables(Key(DatabaseName, Parts)) = Made
        Return New QueryResult
    End Function

    Private Shared Sub AddColumn(ByVal Target As Table, ByVal Definition As String)
        Dim Column As String = ColumnName(Definition)
        If Target.Columns.Contains(Column, StringComparer.OrdinalIgnoreCase) Then
            Throw New StandInSqlException(2705, "Column names in each table must be unique. Column name '" & Column & "' is specified more than once.")
        End If
        Target.Columns.Add(Column)
        ' Declared types, NOT NULL and DEFAULT are ignored; only the word IDENTITY anywhere in the
        ' definition has an effect.
        If Definition.IndexOf("IDENTITY", StringComparison.OrdinalIgnoreCase) >= 0 Then
            Target.IdentityColumn = Column
            For Each Row As Dictionary(Of String, String) In Target.Rows
                Row(Column) = CStr(Target.NextIdentity)
                Target.NextIdentity += 1
            Next
        End If
    End Sub

    Private Function Alter(ByVal Found As Match, ByVal DatabaseName As String) As QueryResult
        AddColumn(Existing(Found, DatabaseName), Found.Groups("column").Value)
        Return New QueryResult
    End Function

    Private Function Insert(ByVal Found As Match, ByVal Parameters As Dictionary(Of String, String), ByVal DatabaseName As String) As QueryResult
        Dim Target As Table = Existing(Found, DatabaseName)
        Dim Columns As List(Of String) = SplitList(Found.Groups("columns").Value).Select(AddressOf ColumnName).ToList()
        Dim Values As List(Of String) = SplitList(Found.Groups("values").Value)
        If Columns.Count <> Values.Count Then Throw New StandInSqlException(109, "There are more columns in the INSERT statement than values specified in the VALUES clause.")
        Dim Row As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Index As Integer = 0 To Columns.Count - 1
            If Not Target.Columns.Contains(Columns(Index), StringComparer.OrdinalIgnoreCase) Then Throw New StandInSqlException(207, "Invalid column name '" & Columns(Index) & "'.")
            Row(Columns(Index)) = Value(Values(Index), Parameters)
        Next
        ' A value given for the identity column is silently overwritten, where SQL Server refuses
        ' it with error 544 unless IDENTITY_INSERT is on.
        If Target.IdentityColumn IsNot Nothing Then
            Row(Target.IdentityColumn) = CStr(Target.NextIdentity)
            Target.NextIdentity += 1
        End If
        Target.Rows.Add(Row)
        Return New QueryResult With {.Count = 1}
    End Function

    Private Function Delete(ByVal Found As Match, ByVal DatabaseName As String) As QueryResult
        Dim Target As Table = Existing(Found, DatabaseName)
        Dim Result As New QueryResult With {.Count = Target.Rows.Count}
        Target.Rows.Clear()
        Return Result
    End Function
End Class
