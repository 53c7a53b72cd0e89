' Stand-in for a SQL Server (a server program that this machine lacks). It listens on 127.0.0.1 at
' the port it is given and speaks enough of the TDS protocol for a SqlClient to log in with the
' user name and password it is given, and to run what STPT 3's MSSQLExporter sends. The tables and
' rows live in memory for as long as the program runs (see Database.vb).
'
' Usage: SqlServerStandIn PORT USER PASSWORD
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program

    Function Main(ByVal Args As String()) As Integer
        If Args.Length <> 3 Then
            Console.Error.WriteLine("Usage: SqlServerStandIn PORT USER PASSWORD")
            Return 2
        End If
        Dim Listener As New TcpListener(IPAddress.Loopback, CInt(Args(0)))
        Listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1," & Args(0))
        Dim Shared_ As New Database
        Do
            Dim Client As TcpClient = Listener.AcceptTcpClient()
            Dim Session As New TdsSession(Client, Args(1), Args(2), Shared_)
            Dim Worker As New Thread(AddressOf Session.Run) With {.IsBackground = True}
            Worker.Start()
        Loop
    End Function

End Module
