' Stand-in for Microsoft SQL Server, which cannot run on this machine. It speaks SQL Server's
' protocol (TDS 7.4, without encryption) on 127.0.0.1:1433 and answers SQL Server Browser requests
' on UDP 1434, so that .\EvmeriaMed, .\SQLEXPRESS and . all reach it. It holds no data: each login
' becomes a session on a local MariaDB server, and every statement is handed to that session after
' the few translations that the viewer and its scripts need (see Translate); anything else runs in
' MariaDB's dialect as written.
Module Program
    Public ReadOnly MariaDbPort As UInteger = CUInt(If(Environment.GetEnvironmentVariable("MARIADB_PORT"), "3306"))
    ' The data folder where CREATE DATABASE … FOR ATTACH looks for its files.
    Public ReadOnly FilesFolder As String = Path.Combine(If(Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_DATA"), "/tmp/sqlserver-standin"), "files")
    Public Const TdsPort As Integer = 1433

    Sub Main()
        Dim browser As New Thread(AddressOf AnswerBrowser) With {.IsBackground = True}
        browser.Start()
        Dim listener As New TcpListener(IPAddress.Loopback, TdsPort)
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & TdsPort)
        Do
            Dim session As New Session(listener.AcceptTcpClient())
            Dim worker As New Thread(AddressOf session.Run) With {.IsBackground = True}
            worker.Start()
        Loop
    End Sub

    ' SQL Server Browser: a request (0x04 and an instance name) is answered with 0x05, the length,
    ' and the instance's description with its TCP port.
    Private Sub AnswerBrowser()
        Using udp As New UdpClient(New IPEndPoint(IPAddress.Loopback, 1434))
            Do
                Dim from As IPEndPoint = Nothing
                Dim request = udp.Receive(from)
                If request.Length = 0 OrElse request(0) <> 4 Then Continue Do
                Dim instance = Encoding.ASCII.GetString(request, 1, request.Length - 1).TrimEnd(ChrW(0))
                Dim text = Encoding.ASCII.GetBytes("ServerName;" & Dns.GetHostName() & ";InstanceName;" & instance &
                                                   ";IsClustered;No;Version;15.0.2000.5;tcp;" & TdsPort & ";;")
                Dim response(text.Length + 2) As Byte
                response(0) = 5
                BitConverter.GetBytes(CUShort(text.Length)).CopyTo(response, 1)
                text.CopyTo(response, 3)
                udp.Send(response, response.Length, from)
            Loop
        End Using
    End Sub
End Module

''' <summary>An error that SQL Server itself would give, with its number.</summary>
Class SqlServerError
    Inherits Exception
    Public ReadOnly Number As Integer

    Sub New(number As Integer, message As String)
        MyBase.New(message)
        Me.Number = number
    End Sub
End Class

''' <summary>One client connection: PRELOGIN, LOGIN7, then SQL batches and RPC calls.</summary>
Class Session
    Private ReadOnly Client As TcpClient
    Private ReadOnly Stream As NetworkStream
    Private PacketSize As Integer = 4096
    Private MariaDb As MySqlConnection
    Private LoginDatabase As String

    Private Shared ReadOnly AttachPattern As New Regex("^\s*CREATE\s+DATABASE\s+(\S+)\s+ON\s*\(\s*FILENAME\s*=\s*N?'([^']*)'\s*\)\s*FOR\s+ATTACH[\s;]*$",
                                                       RegexOptions.IgnoreCase Or RegexOptions.Singleline)

    Sub New(client As TcpClient)
        Me.Client = client
        Stream = client.GetStream()
    End Sub

    Sub Run()
        Try
            Do
                Dim type, status As Byte
                Dim message = ReadMessage(type, status)
                Dim out As New Tokens
                Select Case type
                    Case &H12 ' PRELOGIN: version 15.0.2000, encryption not supported, no MARS.
                        out.Write(New Byte() {0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, &HFF,
                                              15, 0, 7, &HD0, 0, 0, 2, 0, 0})
                    Case &H10 ' LOGIN7
                        If Not Login(message, out) Then
                            Send(out)
                            Exit Do
                        End If
                    Case &H1 ' SQL batch, after its headers
                        Dim headers = BitConverter.ToInt32(message, 0)
                        Run(out, Encoding.Unicode.GetString(message, headers, message.Length - headers), Nothing, status)
                    Case &H3 ' RPC
                        RunProcedureCall(message, status, out)
                    Case &H6 ' attention: the client cancelled
                        out.Done(&HFD, &H20, 0)
                    Case Else
                        Continue Do
                End Select
                Send(out)
            Loop
        Catch ex As IOException
        Catch ex As Exception
            Console.WriteLine(ex)
        Finally
            MariaDb?.Dispose()
            Client.Dispose()
        End Try
    End Sub

    ''' <summary>Reads the packets of one message up to the one marked end of message.</summary>
    Private Function ReadMessage(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim message As New MemoryStream
        Dim header(7) As Byte
        Do
            Stream.ReadExactly(header, 0, 8)
            type = header(0)
            status = header(1)
            Dim body(header(2) * 256 + header(3) - 9) As Byte
            Stream.ReadExactly(body, 0, body.Length)
            message.Write(body, 0, body.Length)
        Loop Until (status And 1) <> 0
        Return message.ToArray()
    End Function

    ''' <summary>Sends a reply in packets of the size the login agreed.</summary>
    Private Sub Send(out As Tokens)
        Dim data = out.ToArray()
        Dim offset = 0
        Dim id = 1
        Dim last As Boolean
        Do
            Dim size = Math.Min(PacketSize - 8, data.Length - offset)
            last = offset + size = data.Length
            Stream.Write(New Byte() {4, If(last, 1, 0), (size + 8) >> 8, (size + 8) And &HFF, 0, 0, id Mod 256, 0}, 0, 8)
            Stream.Write(data, offset, size)
            offset += size
            id += 1
        Loop Until last
    End Sub

    ''' <summary>LOGIN7: its user, password and database become the MariaDB login.</summary>
    Private Function Login(message As Byte(), out As Tokens) As Boolean
        PacketSize = Math.Max(512, BitConverter.ToInt32(message, 8))
        Dim user = LoginField(message, 40, False)
        LoginDatabase = LoginField(message, 68, False)
        If LoginDatabase = "" Then LoginDatabase = "master"
        Try
            MariaDb = New MySqlConnection(New MySqlConnectionStringBuilder With {
                .Server = "127.0.0.1", .Port = MariaDbPort, .UserID = user, .Password = LoginField(message, 44, True),
                .Database = LoginDatabase, .AllowUserVariables = True, .Pooling = False}.ConnectionString)
            MariaDb.Open()
        Catch ex As MySqlException
            If ex.ErrorCode = MySqlErrorCode.AccessDenied Then
                out.Error(18456, "Login failed for user '" & user & "'.", 14)
            ElseIf ex.ErrorCode = MySqlErrorCode.UnknownDatabase Then
                out.Error(4060, "Cannot open database """ & LoginDatabase & """ requested by the login. The login failed.", 11)
            Else
                out.Error(ex.Number, ex.Message, 14)
            End If
            out.Done(&HFD, 2, 0)
            Return False
        End Try
        out.EnvChange(1, LoginDatabase, "master")
        out.Write(New Byte() {&HE3, 8, 0, 7, 5}) ' collation SQL_Latin1_General_CP1_CI_AS
        out.Write(Tokens.Collation)
        out.Write(CByte(0))
        Dim name = "Microsoft SQL Server"
        out.Write(CByte(&HAD))
        out.Write(CUShort(10 + 2 * name.Length))
        out.Write(CByte(1))
        out.Write(New Byte() {&H74, 0, 0, 4}) ' TDS 7.4, high byte first
        out.BVarChar(name)
        out.Write(New Byte() {15, 0, 7, &HD0})
        out.EnvChange(4, PacketSize.ToString(), "4096")
        out.Done(&HFD, 0, 0)
        Return True
    End Function

    ''' <summary>A LOGIN7 string from its offset and length; the password is stored with its
    ''' nibbles swapped and XORed with 0xA5, as the protocol says.</summary>
    Private Shared Function LoginField(message As Byte(), at As Integer, password As Boolean) As String
        Dim bytes = message.Skip(BitConverter.ToUInt16(message, at)).Take(2 * BitConverter.ToUInt16(message, at + 2)).ToArray()
        If password Then
            For i = 0 To bytes.Length - 1
                Dim b = bytes(i) Xor &HA5
                bytes(i) = CByte(((b << 4) Or (b >> 4)) And &HFF)
            Next
        End If
        Return Encoding.Unicode.GetString(bytes)
    End Function

    ''' <summary>RPC: sp_executesql with the statement, the parameters' declarations, then the
    ''' parameters' values.</summary>
    Private Sub RunProcedureCall(message As Byte(), status As Byte, out As Tokens)
        Dim at = BitConverter.ToInt32(message, 0)
        Dim nameLength = BitConverter.ToUInt16(message, at)
        at += If(nameLength = &HFFFF, 4, 2 + 2 * nameLength) + 2
        Dim names As New List(Of String)
        Dim values As New List(Of Object)
        While at < message.Length
            names.Add(Encoding.Unicode.GetString(message, at + 1, 2 * message(at)))
            at += 2 + 2 * message(at)
            values.Add(ReadValue(message, at))
        End While
        Dim parameters As New List(Of MySqlParameter)
        For i = 2 To names.Count - 1
            parameters.Add(New MySqlParameter(names(i), values(i)))
        Next
        Run(out, CStr(values(0)), parameters, status)
    End Sub

    ''' <summary>One RPC parameter's value, which is text.</summary>
    Private Shared Function ReadValue(message As Byte(), ByRef at As Integer) As Object
        Dim kind = message(at)
        Select Case kind
            Case &HE7, &HEF, &HA7, &HAF ' NVARCHAR, NCHAR, VARCHAR, CHAR
                Dim maxLength = BitConverter.ToUInt16(message, at + 1)
                at += 8
                Dim bytes As New MemoryStream
                If maxLength = &HFFFF Then ' (MAX): a total length, then chunks up to an empty one
                    If BitConverter.ToUInt64(message, at) = ULong.MaxValue Then at += 8 : Return DBNull.Value
                    at += 8
                    Do
                        Dim chunk = BitConverter.ToInt32(message, at)
                        bytes.Write(message, at + 4, chunk)
                        at += 4 + chunk
                        If chunk = 0 Then Exit Do
                    Loop
                Else
                    Dim length = BitConverter.ToUInt16(message, at)
                    at += 2
                    If length = &HFFFF Then Return DBNull.Value
                    bytes.Write(message, at, length)
                    at += length
                End If
                Return If((kind And &H40) <> 0, Encoding.Unicode, Encoding.Latin1).GetString(bytes.ToArray())
            Case Else
                Throw New NotSupportedException("The stand-in takes text parameters only, not type 0x" & kind.ToString("X2"))
        End Select
    End Function

    ''' <summary>Runs a batch on MariaDB and writes its result sets, its rows-affected count, or
    ''' its error. Inside an RPC (parameters given) the counts come as DONEINPROC and the end as
    ''' DONEPROC. A pooled connection that is used again (status 0x08) goes back to its login's
    ''' database first.</summary>
    Private Sub Run(out As Tokens, sql As String, parameters As List(Of MySqlParameter), status As Byte)
        Dim inProcedure = parameters IsNot Nothing
        Dim done As Byte = If(inProcedure, &HFE, &HFD)
        Try
            Dim attach = AttachPattern.Match(sql)
            sql = If(attach.Success, AttachStatements(attach), Translate(sql))
            If (status And &H8) <> 0 Then sql = "USE `" & LoginDatabase & "`;" & sql
            Using command As New MySqlCommand(sql, MariaDb)
                If inProcedure Then command.Parameters.AddRange(parameters.ToArray())
                Using reader = command.ExecuteReader()
                    Do
                        If reader.FieldCount > 0 Then out.Done(If(inProcedure, &HFF, &HFD), &H11, out.Results(reader))
                    Loop While reader.NextResult()
                    If reader.RecordsAffected >= 0 Then out.Done(If(inProcedure, &HFF, &HFD), &H11, reader.RecordsAffected)
                End Using
            End Using
            out.Done(done, 0, 0)
        Catch ex As MySqlException
            out.Error(ex.Number, ex.Message, 16)
            out.Done(done, 2, 0)
        Catch ex As SqlServerError
            out.Error(ex.Number, ex.Message, 16)
            out.Done(done, 2, 0)
        End Try
    End Sub

    ''' <summary>CREATE DATABASE … ON (FILENAME = …) FOR ATTACH: the file's name is looked for in
    ''' the stand-in's data folder, where a data file holds a database as SQL statements (what
    ''' mariadb-dump writes). They are loaded into the new database.</summary>
    Private Function AttachStatements(attach As Match) As String
        Dim file = Path.Combine(FilesFolder, attach.Groups(2).Value.Split("\"c, "/"c).Last())
        If Not IO.File.Exists(file) Then
            Throw New SqlServerError(5120, "Unable to open the physical file """ & attach.Groups(2).Value &
                                     """. Operating system error 2: ""2(The system cannot find the file specified.)"".")
        End If
        Dim name = Translate(attach.Groups(1).Value)
        Return "CREATE DATABASE " & name & "; USE " & name & ";" & vbLf & IO.File.ReadAllText(file) & vbLf & "USE `" & MariaDb.Database & "`"
    End Function

    ''' <summary>The T-SQL that the viewer and its scripts send, in MariaDB's dialect.</summary>
    Public Shared Function Translate(sql As String) As String
        ' [name] quoting becomes `name`, outside string literals.
        sql = Regex.Replace(sql, "'(?:[^']|'')*'|\[([^\]]*)\]", Function(m) If(m.Groups(1).Success, "`" & m.Groups(1).Value & "`", m.Value))
        sql = Regex.Replace(sql, "\bmaster\.dbo\.sysdatabases\b", "(SELECT SCHEMA_NAME AS name FROM information_schema.schemata) AS sysdatabases", RegexOptions.IgnoreCase)
        ' SQL Server lists only the current database's tables, with its own column names.
        sql = Regex.Replace(sql, "\binformation_schema\.tables\b",
            "(SELECT TABLE_SCHEMA AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, TABLE_NAME, IF(TABLE_TYPE = 'VIEW', 'VIEW', 'BASE TABLE') AS TABLE_TYPE " &
            "FROM information_schema.tables WHERE TABLE_SCHEMA = DATABASE()) AS tables", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "\bsys\.triggers\b",
            "(SELECT TRIGGER_NAME AS name, EVENT_OBJECT_TABLE AS parent_table, CREATED AS create_date " &
            "FROM information_schema.triggers WHERE TRIGGER_SCHEMA = DATABASE()) AS triggers", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "\bdb_name\(\)", "DATABASE()", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "(`dbo`|\bdbo)\.", "", RegexOptions.IgnoreCase)
        ' A bare * after other select items needs its table's name: SELECT a, * FROM t becomes a, t.*.
        sql = Regex.Replace(sql, ",(\s*)\*(\s+FROM\s+(`[^`]*`|\w+)(?=\s*(;|$|\b(WHERE|GROUP|ORDER|LIMIT)\b)))", ",$1$3.*$2", RegexOptions.IgnoreCase)
        ' Use [db] <batch>: in MariaDB, USE is a statement of its own.
        Dim use = Regex.Match(sql, "^\s*use\s+(`[^`]*`|\w+)\s*;?(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If use.Success Then Return "USE " & use.Groups(1).Value & ";" & Translate(use.Groups(2).Value)
        ' SELECT TOP n … becomes SELECT … LIMIT n.
        sql = Regex.Replace(sql, "^(\s*SELECT\s+)TOP\s*\(?\s*(\d+)\s*\)?\s+(.*?)[\s;]*$", "$1$3 LIMIT $2", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        ' CREATE PROCEDURE name AS body: MariaDB takes a parameter list where T-SQL has AS.
        Return Regex.Replace(sql, "^(\s*CREATE\s+PROCEDURE\s+\S+?)\s+AS\s", "$1() ", RegexOptions.IgnoreCase)
    End Function
End Class

''' <summary>The tokens of one reply, written little-endian as TDS wants them.</summary>
Class Tokens
    Inherits BinaryWriter
    ' SQL_Latin1_General_CP1_CI_AS
    Public Shared ReadOnly Collation As Byte() = {9, 4, &HD0, 0, &H34}

    Sub New()
        MyBase.New(New MemoryStream())
    End Sub

    Function ToArray() As Byte()
        Return CType(BaseStream, MemoryStream).ToArray()
    End Function

    Sub BVarChar(text As String)
        Write(CByte(text.Length))
        Write(Encoding.Unicode.GetBytes(text))
    End Sub

    Sub EnvChange(type As Byte, newValue As String, oldValue As String)
        Write(CByte(&HE3))
        Write(CUShort(3 + 2 * (newValue.Length + oldValue.Length)))
        Write(type)
        BVarChar(newValue)
        BVarChar(oldValue)
    End Sub

    Sub Done(token As Byte, status As UShort, rowCount As Long)
        Write(token)
        Write(status)
        Write(CUShort(0))
        Write(rowCount)
    End Sub

    Sub [Error](number As Integer, message As String, severity As Byte)
        Dim server = Dns.GetHostName()
        Write(CByte(&HAA))
        Write(CUShort(15 + 2 * (message.Length + server.Length)))
        Write(number)
        Write(CByte(1))
        Write(severity)
        Write(CUShort(message.Length))
        Write(Encoding.Unicode.GetBytes(message))
        BVarChar(server)
        BVarChar("")
        Write(1)
    End Sub

    ''' <summary>Writes COLMETADATA and a ROW per row; returns the number of rows. Whole numbers
    ''' stay INT or BIGINT, true/false BIT, floating point FLOAT, dates DATETIME, and anything else
    ''' NVARCHAR(MAX), so that text of any length comes through whole.</summary>
    Function Results(reader As MySqlDataReader) As Long
        Dim types = New Byte(reader.FieldCount - 1)() {}
        Write(CByte(&H81))
        Write(CUShort(reader.FieldCount))
        For i = 0 To reader.FieldCount - 1
            Select Case Type.GetTypeCode(reader.GetFieldType(i))
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32 : types(i) = {&H26, 4}
                Case TypeCode.UInt32, TypeCode.Int64, TypeCode.UInt64 : types(i) = {&H26, 8}
                Case TypeCode.Boolean : types(i) = {&H68, 1}
                Case TypeCode.Single, TypeCode.Double : types(i) = {&H6D, 8}
                Case TypeCode.DateTime : types(i) = {&H6F, 8}
                Case Else : types(i) = New Byte() {&HE7, &HFF, &HFF}.Concat(Collation).ToArray()
            End Select
            Write(0) ' user type
            Write(CUShort(1)) ' nullable
            Write(types(i))
            BVarChar(Left(reader.GetName(i), 128))
        Next
        Dim rows As Long = 0
        While reader.Read()
            Write(CByte(&HD1))
            For i = 0 To reader.FieldCount - 1
                Dim value = reader.GetValue(i)
                If types(i)(0) = &HE7 Then
                    If IsDBNull(value) Then
                        Write(ULong.MaxValue)
                        Continue For
                    End If
                    Dim bytes = Encoding.Unicode.GetBytes(Convert.ToString(value, Globalization.CultureInfo.InvariantCulture))
                    Write(CLng(bytes.Length))
                    If bytes.Length > 0 Then
                        Write(bytes.Length)
                        Write(bytes)
                    End If
                    Write(0)
                ElseIf IsDBNull(value) Then
                    Write(CByte(0))
                Else
                    Write(types(i)(1))
                    Select Case types(i)(0) * 16 + types(i)(1)
                        Case &H264 : Write(Convert.ToInt32(value))
                        Case &H268 : Write(Convert.ToInt64(value))
                        Case &H681 : Write(CByte(If(CBool(value), 1, 0)))
                        Case &H6D8 : Write(Convert.ToDouble(value))
                        Case Else ' DATETIME: days since 1900, then 300ths of a second since midnight
                            Dim time = CDate(value)
                            Write(CInt((time.Date - #1/1/1900#).TotalDays))
                            Write(CUInt(Math.Min(25919999, Math.Floor(time.TimeOfDay.TotalMilliseconds * 0.3))))
                    End Select
                End If
            Next
            rows += 1
        End While
        Return rows
    End Function
End Class
