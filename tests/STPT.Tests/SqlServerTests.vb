Imports System.Data.SqlClient
Imports STPT_3_Assembly
Imports Xunit

''' <summary>
''' The SQL Server stand-in of stubs/SqlServer that the tests export to: the one named by
''' STPT_SQL_SERVER ("127.0.0.1,PORT", started by .ci/run with user stpt and password
''' stpt-secret), or else one started here for these tests.
''' </summary>
Public Class SqlServerStandIn
    Implements IDisposable

    Public Const User As String = "stpt"
    Public Const Password As String = "stpt-secret"
    ''' <summary>
    ''' The server name comes from the environment, as "host,port".
    ''' </summary>
    Public ReadOnly Server As String = Environment.GetEnvironmentVariable("STPT_SQL_SERVER")
    Private ReadOnly Started As Process

    Public Sub New()
        ' In VB, a Nothing string equals "", so an unset variable also starts a local server.
        If Server <> "" Then Return
        ' Binding to port 0 lets the OS pick a free port. The listener is stopped so the child
        ' process can take that port.
        Dim Probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Probe.Start()
        Dim Port As Integer = CType(Probe.LocalEndpoint, Net.IPEndPoint).Port
        Probe.Stop()
        Dim Program As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/SqlServer/bin/Debug/net48/SqlServerStandIn.exe"))
        Started = Process.Start(New ProcessStartInfo("mono", """" & Program & """ " & Port & " " & User & " " & Password) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' This blocks until the child writes its first line, so no test connects before then.
        Started.StandardOutput.ReadLine()
        Server = "127.0.0.1," & Port
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only a process started here is killed; a server named by the environment is left
        ' running.
        If Started IsNot Nothing Then Started.Kill()
    End Sub
End Class

''' <summary>
''' xUnit creates one SqlServerStandIn for all tests in this class and disposes it after they
''' finish.
''' </summary>
Public Class SqlServerTests
    Implements IClassFixture(Of SqlServerStandIn)

    Private ReadOnly StandIn As SqlServerStandIn

    Public Sub New(ByVal StandIn As SqlServerStandIn)
        Me.StandIn = StandIn
    End Sub

    Private Function Reader(ByVal Table As String) As clsFileReader
        Return New clsFileReader With {.DBType = clsFileReader.DatabaseType.SQL, .ServerName = StandIn.Server, .SchemaName = "dbo",
                                       .UserName = SqlServerStandIn.User, .Password = SqlServerStandIn.Password, .TableName = Table}
    End Function

    ''' <summary>
    ''' The table read back with SELECT *, one "name=value" list per row, with ID and Date left out;
    ''' each Date must be the unseparated date and time that SQL Server reads alike in every language.
    ''' </summary>
    Private Function TableRows(ByVal Table As String) As String()
        ' The connection uses the results database that the tests write to.
        Using Connection As New SqlConnection("Server=" & StandIn.Server & ";Database=results;User Id=" & SqlServerStandIn.User & ";Password=" & SqlServerStandIn.Password)
            Connection.Open()
            Using Rows As SqlDataReader = New SqlCommand("SELECT * FROM [dbo].[" & Table & "]", Connection).ExecuteReader()
                Dim Found As New List(Of String)
                While Rows.Read()
                    Dim Stamp As Date
                    ' The assertion message is the raw Date text, so a failure shows which format
                    ' was stored.
                    Assert.True(Date.TryParseExact(Rows.GetString(Rows.GetOrdinal("Date")), "yyyyMMdd HH:mm:ss", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, Stamp), Rows.GetString(Rows.GetOrdinal("Date")))
                    ' A DBNull field becomes empty, giving lines such as
                    ' "TableColumn=,Field1=a,Field2=b,Field3=".
                    Found.Add(String.Join(",", Enumerable.Range(0, Rows.FieldCount).Where(Function(I) Rows.GetName(I) <> "Date" And Rows.GetName(I) <> "ID").
                        Select(Function(I) Rows.GetName(I) & "=" & If(Rows.IsDBNull(I), "", Rows.GetString(I)))))
                End While
                Return Found.ToArray()
            End Using
        End Using
    End Function

    <Fact>
    Public Sub ResultsGoToANewTableThenAreAppendedAndReplaced()
        ' The GUID in "N" form makes a new table name on each run, so a shared server never holds
        ' rows from an earlier run.
        Dim Table As String = "Parsed" & Guid.NewGuid().ToString("N")
        Dim Export As clsFileReader = Reader(Table)
        Export.Result = New String()() {New String() {"a", "b"}, New String() {"c", "d", "e"}}
        Export.TableRank = 2
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' The first write runs under fi-FI, so a date written in that culture's format would fail
        ' the TryParseExact check.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("fi-FI")
        Try
            Assert.True(Export.WriteToDatabase("results", Table, Export.AlterTable, Nothing))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
        ' The second write appends the same two rows to the table that the first write created.
        Assert.True(Export.WriteToDatabase("results", Table, Export.AlterTable, Nothing))
        ' At rank 2, TableColumn stays empty and every row is padded to the widest row: here three
        ' fields, so "a,b" gets an empty Field3.
        Assert.Equal({"TableColumn=,Field1=a,Field2=b,Field3=", "TableColumn=,Field1=c,Field2=d,Field3=e", "TableColumn=,Field1=a,Field2=b,Field3=", "TableColumn=,Field1=c,Field2=d,Field3=e"}, TableRows(Table))
        Export.DatabaseAppend = False
        ' At rank 3, each outer index, 0 or 1, goes into TableColumn. The four-field row gives the
        ' table a Field4 column.
        Export.Result = New String()()() {New String()() {New String() {"t1", "u1", "v1", "w1"}}, New String()() {New String() {"t2"}}}
        Export.TableRank = 3
        Assert.True(Export.WriteToDatabase("results", Table, Export.AlterTable, Nothing))
        Assert.Equal({"TableColumn=0,Field1=t1,Field2=u1,Field3=v1,Field4=w1", "TableColumn=1,Field1=t2,Field2=,Field3=,Field4="}, TableRows(Table))
    End Sub

    <Fact>
    Public Sub ARefusedLoginAndAMissingTableComeBackAsTheLastError()
        Dim Export As New DataExportUI With {.ExportAs = DataExportUI.ExportDestination.MSSQLServer, .ServerName = StandIn.Server, .SchemaName = "dbo",
                                              .DatabaseName = "results", .TableName = "Missing", .Username = SqlServerStandIn.User, .Password = "wrong"}
        Dim Rows As String()() = {New String() {"a"}}
        ' A wrong password makes Export return False, with the server's login message in
        ' LastError.
        Assert.False(Export.Export(Rows))
        Assert.StartsWith("Login failed for user 'stpt'.", Export.LastError)
        Export.Password = SqlServerStandIn.Password
        Export.CreateTable = False
        Assert.False(Export.Export(Rows))
        ' With CreateTable False, a missing table is reported rather than created.
        Assert.Equal("Table Missing not found. Not creating new one. <In TestTable>", Export.LastError)
        ' An empty table name with AlterTable False makes WriteToDatabase return False.
        Assert.False(Reader("Missing").WriteToDatabase("results", "", False, Nothing))
    End Sub
End Class
