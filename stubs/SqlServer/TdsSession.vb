' Part of the SQL Server stand-in (see Program.vb): one client connection, spoken in TDS 7.4.
' PRELOGIN is answered with encryption not supported, so the login arrives in the clear; the
' user name and password of LOGIN7 must match those the stand-in was started with. SQL batches and
' remote procedure calls (sp_executesql with its parameters) are run by the Database.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Serves one client connection on its own thread. Run reads each client message, which ReadMessage
''' may join from several packets, and dispatches it by packet type; every reply goes out through
''' Send, which cuts it into numbered response packets. Login is the only place that changes
''' CurrentDatabase, and each later statement is run against that database by the Database object
''' that Program gives every session. TokenWriter assembles the reply tokens that Login and Execute
''' send.
''' </summary>
Public Class TdsSession
    Private Const PacketSize As Integer = 4096
    Private Const SqlBatch As Byte = &H1, RemoteProcedureCall As Byte = &H3, Attention As Byte = &H6, Login7 As Byte = &H10, Prelogin As Byte = &H12
    Private Const DoneMore As UShort = &H1, DoneError As UShort = &H2, DoneCount As UShort = &H10, DoneAttention As UShort = &H20

    Private ReadOnly Client As TcpClient
    Private ReadOnly Stream As NetworkStream
    Private ReadOnly User As String
    Private ReadOnly Password As String
    Private ReadOnly Data As Database
    Private CurrentDatabase As String = "master"

    Public Sub New(ByVal Client As TcpClient, ByVal User As String, ByVal Password As String, ByVal Data As Database)
        Me.Client = Client
        Me.Stream = Client.GetStream()
        Me.User = User
        Me.Password = Password
        Me.Data = Data
    End Sub

    Public Sub Run()
        Try
            Do
                Dim Type As Byte
                Dim Message As Byte() = ReadMessage(Type)
                If Message Is Nothing Then Exit Do
                Select Case Type
                    Case Prelogin
                        Send(PreloginResponse())
                    Case Login7
                        If Not Login(Message) Then Exit Do
                    Case SqlBatch
                        Send(Execute(Encoding.Unicode.GetString(Message, HeadersLength(Message), Message.Length - HeadersLength(Message)), New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase), False))
                    Case RemoteProcedureCall
                        Dim Parameters As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                        Send(Execute(ReadProcedureCall(Message, Parameters), Parameters, True))
                    Case Attention
                        Send(Done(&HFD, DoneAttention, 0))
                    Case Else
                        Exit Do
                End Select
            Loop
        Catch ex As IOException
        Finally
            Client.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The payload of the next message, which may span several packets; Nothing when the client
    ''' has closed the connection.
    ''' </summary>
    Private Function ReadMessage(ByRef Type As Byte) As Byte()
        Dim Message As New MemoryStream
        Do
            Dim Header As Byte() = ReadExactly(8)
            If Header Is Nothing Then Return Nothing
            Type = Header(0)
            Dim Length As Integer = Header(2) * 256 + Header(3)
            Message.Write(ReadExactly(Length - 8), 0, Length - 8)
            If (Header(1) And 1) = 1 Then Return Message.ToArray()
        Loop
    End Function

    Private Function ReadExactly(ByVal Count As Integer) As Byte()
        Dim Buffer(Count - 1) As Byte
        Dim Done_ As Integer = 0
        While Done_ < Count
            Dim Read As Integer = Stream.Read(Buffer, Done_, Count - Done_)
            If Read = 0 Then Return Nothing
            Done_ += Read
        End While
        Return Buffer
    End Function

    ''' <summary>
    ''' Sends a response as tabular result packets of at most PacketSize bytes.
    ''' </summary>
    Private Sub Send(ByVal Payload As Byte())
        Dim Offset As Integer = 0
        Dim PacketNumber As Byte = 1
        Do
            Dim Chunk As Integer = Math.Min(PacketSize - 8, Payload.Length - Offset)
            Dim Last As Boolean = Offset + Chunk = Payload.Length
            Dim Packet(Chunk + 7) As Byte
            ' Bytes 4 and 5, the server process id, stay zero here, where SQL Server fills them
            ' in.
            Packet(0) = &H4
            Packet(1) = If(Last, CByte(1), CByte(0))
            Packet(2) = CByte((Chunk + 8) >> 8)
            Packet(3) = CByte((Chunk + 8) And &HFF)
            Packet(6) = PacketNumber
            Array.Copy(Payload, Offset, Packet, 8, Chunk)
            Stream.Write(Packet, 0, Packet.Length)
            Offset += Chunk
            PacketNumber = CByte((PacketNumber + 1) And &HFF)
            If Last Then Exit Do
        Loop
    End Sub

    Private Shared Function PreloginResponse() As Byte()
        ' Options: version, encryption (not supported), instance, thread id, MARS (off).
        Dim Values As Byte()() = {New Byte() {11, 0, 8, 52, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0, 0, 0, 0}, New Byte() {0}}
        Dim Response As New MemoryStream
        Dim Offset As Integer = Values.Length * 5 + 1
        For Token As Integer = 0 To Values.Length - 1
            Response.Write({CByte(Token), CByte(Offset >> 8), CByte(Offset And &HFF), 0, CByte(Values(Token).Length)}, 0, 5)
            Offset += Values(Token).Length
        Next
        Response.WriteByte(&HFF)
        For Each Value As Byte() In Values
            Response.Write(Value, 0, Value.Length)
        Next
        Return Response.ToArray()
    End Function

    ''' <summary>
    ''' Checks the user name and password of a LOGIN7 message and answers it; False when refused.
    ''' </summary>
    Private Function Login(ByVal Message As Byte()) As Boolean
        Dim LoginUser As String = LoginText(Message, 40, False)
        Dim LoginPassword As String = LoginText(Message, 44, True)
        Dim LoginDatabase As String = LoginText(Message, 68, False)
        Dim Tokens As New TokenWriter
        If LoginUser <> User OrElse LoginPassword <> Password Then
            Tokens.ErrorToken(18456, 14, "Login failed for user '" & LoginUser & "'.")
            Tokens.Write(Done(&HFD, DoneError, 0))
            Send(Tokens.ToArray())
            Return False
        End If
        ' Any database name from the login is taken without checking that it exists, whereas SQL
        ' Server refuses a login to a database it does not have.
        If LoginDatabase <> "" Then CurrentDatabase = LoginDatabase
        Tokens.EnvironmentChange(1, CurrentDatabase, "master")
        Tokens.CollationChange()
        Tokens.EnvironmentChange(4, CStr(PacketSize), CStr(PacketSize))
        Tokens.LoginAcknowledgement()
        Tokens.Write(Done(&HFD, 0, 0))
        Send(Tokens.ToArray())
        Return True
    End Function

    ''' <summary>
    ''' A text field of LOGIN7 from its offset and length at Position; a password is unscrambled.
    ''' </summary>
    Private Shared Function LoginText(ByVal Message As Byte(), ByVal Position As Integer, ByVal Scrambled As Boolean) As String
        Dim Offset As Integer = BitConverter.ToUInt16(Message, Position)
        Dim Length As Integer = BitConverter.ToUInt16(Message, Position + 2) * 2
        Dim Bytes(Length - 1) As Byte
        Array.Copy(Message, Offset, Bytes, 0, Length)
        If Scrambled Then
            For Index As Integer = 0 To Length - 1
                Dim Value As Integer = Bytes(Index) Xor &HA5
                Bytes(Index) = CByte(((Value And &HF) << 4) Or (Value >> 4))
            Next
        End If
        Return Encoding.Unicode.GetString(Bytes)
    End Function

    Private Shared Function HeadersLength(ByVal Message As Byte()) As Integer
        Return BitConverter.ToInt32(Message, 0)
    End Function

    ''' <summary>
    ''' Reads an sp_executesql call: returns its statement and fills Parameters with the values of
    ''' the named parameters.
    ''' </summary>
    Private Shared Function ReadProcedureCall(ByVal Message As Byte(), ByVal Parameters As Dictionary(Of String, String)) As String
        Dim Reader As New BinaryReader(New MemoryStream(Message))
        Reader.ReadBytes(HeadersLength(Message))
        Dim NameLength As UShort = Reader.ReadUInt16()
        ' The procedure's name or id is skipped, so every remote procedure call is run as
        ' sp_executesql, whatever procedure SQL Server would have run.
        If NameLength = &HFFFF Then Reader.ReadUInt16() Else Reader.ReadBytes(NameLength * 2)
        Reader.ReadUInt16()
        Dim Statement As String = Nothing
        While Reader.BaseStream.Position < Message.Length
            Dim Name As String = Encoding.Unicode.GetString(Reader.ReadBytes(Reader.ReadByte() * 2))
            ' The parameter's status flags are skipped, so output parameters get no value back,
            ' unlike SQL Server.
            Reader.ReadByte()
            Dim Value As String = ReadValue(Reader)
            If Statement Is Nothing Then
                Statement = Value
            ElseIf Name <> "" Then
                Parameters(Name) = Value
            End If
        End While
        Return Statement
    End Function

    ''' <summary>
    ''' A parameter's type information and value, as text; Nothing for NULL.
    ''' </summary>
    Private Shared Function ReadValue(ByVal Reader As BinaryReader) As String
        Dim Type As Byte = Reader.ReadByte()
        Select Case Type
            Case &HE7, &HEF, &HA7, &HAF
                Dim Unicode As Boolean = Type = &HE7 Or Type = &HEF
                Dim MaxLength As UShort = Reader.ReadUInt16()
                ' The collation of a character parameter is skipped, and non-Unicode text is then
                ' decoded with the process's default encoding, not by that collation as SQL Server
                ' would.
                Reader.ReadBytes(5)
                Dim Bytes As Byte()
                If MaxLength = &HFFFF Then
                    If Reader.ReadUInt64() = ULong.MaxValue Then Return Nothing
                    Dim Chunks As New MemoryStream
                    Do
                        Dim ChunkLength As Integer = Reader.ReadInt32()
                        If ChunkLength = 0 Then Exit Do
                        Chunks.Write(Reader.ReadBytes(ChunkLength), 0, ChunkLength)
                    Loop
                    Bytes = Chunks.ToArray()
                Else
                    Dim Length As UShort = Reader.ReadUInt16()
                    If Length = &HFFFF Then Return Nothing
                    Bytes = Reader.ReadBytes(Length)
                End If
                Return If(Unicode, Encoding.Unicode.GetString(Bytes), Encoding.Default.GetString(Bytes))
            Case &H26
                Reader.ReadByte()
                Select Case Reader.ReadByte()
                    Case 0 : Return Nothing
                    Case 1 : Return CStr(Reader.ReadByte())
                    Case 2 : Return CStr(Reader.ReadInt16())
                    Case 4 : Return CStr(Reader.ReadInt32())
                    Case Else : Return CStr(Reader.ReadInt64())
                End Select
            ' Types other than character strings and integers stop with NotSupportedException,
            ' where SQL Server accepts them.
            Case Else
                Throw New NotSupportedException("Parameter type " & Type & " is not supported by the stand-in")
        End Select
    End Function

    ''' <summary>
    ''' Runs a statement and returns its result, or the error it raised, as TDS tokens.
    ''' </summary>
    Private Function Execute(ByVal Statement As String, ByVal Parameters As Dictionary(Of String, String), ByVal InProcedure As Boolean) As Byte()
        Dim Tokens As New TokenWriter
        Dim Count As Integer = 0
        Dim Status As UShort = DoneCount
        Try
            Dim Outcome As QueryResult = Data.Run(Statement, Parameters, CurrentDatabase)
            If Outcome.Columns IsNot Nothing Then Tokens.Rows(Outcome.Columns, Outcome.Rows)
            Count = Outcome.Count
        Catch ex As StandInSqlException
            Tokens.ErrorToken(ex.Number, 16, ex.Message)
            Status = DoneError
        End Try
        If InProcedure Then
            Tokens.Write(Done(&HFF, Status Or DoneMore, Count))
            Tokens.ReturnStatus(If(Status = DoneError, -6, 0))
            Tokens.Write(Done(&HFE, 0, 0))
        Else
            Tokens.Write(Done(&HFD, Status, Count))
        End If
        Return Tokens.ToArray()
    End Function

    ''' <summary>
    ''' A DONE, DONEPROC or DONEINPROC token.
    ''' </summary>
    Private Shared Function Done(ByVal Token As Byte, ByVal Status As UShort, ByVal Count As Long) As Byte()
        Dim Tokens As New TokenWriter
        Tokens.Token(Token, Sub(W)
                                W.Write(Status)
                                W.Write(CUShort(0))
                                W.Write(Count)
                            End Sub, False)
        Return Tokens.ToArray()
    End Function

End Class

''' <summary>
''' Builds a stream of TDS response tokens.
''' </summary>
Public Class TokenWriter
    Private ReadOnly Buffer As New MemoryStream
    Private ReadOnly Writer As New BinaryWriter(Buffer, Encoding.Unicode)
    ' SQL_Latin1_General_CP1_CI_AS
    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Public Sub Write(ByVal Bytes As Byte())
        Writer.Write(Bytes)
    End Sub

    Public Function ToArray() As Byte()
        Writer.Flush()
        Return Buffer.ToArray()
    End Function

    ''' <summary>
    ''' A token whose body Body writes, with its length in front when Sized.
    ''' </summary>
    Public Sub Token(ByVal Type As Byte, ByVal Body As Action(Of BinaryWriter), Optional ByVal Sized As Boolean = True)
        Dim Content As New MemoryStream
        Dim ContentWriter As New BinaryWriter(Content, Encoding.Unicode)
        Body(ContentWriter)
        ContentWriter.Flush()
        Writer.Write(Type)
        If Sized Then Writer.Write(CUShort(Content.Length))
        Writer.Write(Content.ToArray())
    End Sub

    Private Shared Sub ShortText(ByVal W As BinaryWriter, ByVal Text As String)
        W.Write(CByte(Text.Length))
        W.Write(Encoding.Unicode.GetBytes(Text))
    End Sub

    Public Sub EnvironmentChange(ByVal Type As Byte, ByVal NewValue As String, ByVal OldValue As String)
        Token(&HE3, Sub(W)
                        W.Write(Type)
                        ShortText(W, NewValue)
                        ShortText(W, OldValue)
                    End Sub)
    End Sub

    Public Sub CollationChange()
        Token(&HE3, Sub(W)
                        W.Write(CByte(7))
                        W.Write(CByte(Collation.Length))
                        W.Write(Collation)
                        W.Write(CByte(0))
                    End Sub)
    End Sub

    Public Sub LoginAcknowledgement()
        Token(&HAD, Sub(W)
                        W.Write(CByte(1))
                        W.Write(New Byte() {&H74, 0, 0, 4})
                        ShortText(W, "SQL Server stand-in")
                        W.Write(New Byte() {11, 0, 8, 52})
                    End Sub)
    End Sub

    Public Sub ErrorToken(ByVal Number As Integer, ByVal Severity As Byte, ByVal Message As String)
        Token(&HAA, Sub(W)
                        W.Write(Number)
                        W.Write(CByte(1))
                        W.Write(Severity)
                        W.Write(CUShort(Message.Length))
                        W.Write(Encoding.Unicode.GetBytes(Message))
                        ShortText(W, "stand-in")
                        ShortText(W, "")
                        W.Write(1)
                    End Sub)
    End Sub

    Public Sub ReturnStatus(ByVal Value As Integer)
        Writer.Write(CByte(&H79))
        Writer.Write(Value)
    End Sub

    ''' <summary>
    ''' COLMETADATA for nullable NVARCHAR columns, then one ROW token per row.
    ''' </summary>
    Public Sub Rows(ByVal Columns As List(Of String), ByVal Values As List(Of String()))
        ' Every column is reported as nullable NVARCHAR with one fixed collation, whatever its
        ' data, where SQL Server reports each column's own type.
        Token(&H81, Sub(W)
                        W.Write(CUShort(Columns.Count))
                        For Each Name As String In Columns
                            W.Write(0)
                            W.Write(CUShort(1))
                            W.Write(CByte(&HE7))
                            W.Write(CUShort(8000))
                            W.Write(Collation)
                            ShortText(W, Name)
                        Next
                    End Sub, False)
        For Each Row As String() In Values
            Writer.Write(CByte(&HD1))
            For Each Value As String In Row
                If Value Is Nothing Then
                    Writer.Write(UShort.MaxValue)
                Else
                    Writer.Write(CUShort(Value.Length * 2))
                    Writer.Write(Encoding.Unicode.GetBytes(Value))
                End If
            Next
        Next
    End Sub
End Class
