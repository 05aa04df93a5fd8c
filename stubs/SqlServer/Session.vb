' Stands in for Microsoft SQL Server: one client connection. Speaks TDS to the client and hands every request
' on to PostgreSQL (one Npgsql connection per client connection, logged in with the client's own credentials).
Imports System.Collections.Concurrent
Imports System.Net.Sockets
Imports System.Threading
Imports Microsoft.SqlServer.TransactSql.ScriptDom
Imports Npgsql

Public Class SqlError
    Inherits Exception
    Public ReadOnly Number As Integer
    Public ReadOnly Severity As Integer
    Public Sub New(number As Integer, message As String, Optional severity As Integer = 16)
        MyBase.New(message)
        Me.Number = number : Me.Severity = severity
    End Sub
End Class

Public Class Variable
    Public Type As SqlType
    Public Value As Object = DBNull.Value
End Class

Public Class ExecContext
    Public Scope As New Dictionary(Of String, Variable)(StringComparer.OrdinalIgnoreCase)
    Public InProc As Boolean
    Public ReturnValue As Integer
    Public Returned As Boolean
    Public ProcName As String = ""
End Class

Partial Public Class Session
    Private Const DoneMore = &H1, DoneError = &H2, DoneCount = &H10, DoneAttn = &H20

    Private ReadOnly client As TcpClient
    Private ReadOnly net As Stream
    Private ReadOnly settings As Settings
    Private packetSize As Integer = 4096
    Private out As New TdsBuffer()
    Private pendingDone As (Token As Integer, Status As Integer, Cmd As Integer, Count As Long)?
    Private statementFailed As Boolean

    Public Pg As NpgsqlConnection
    Private tx As NpgsqlTransaction
    Private tranCount As Integer
    Private txDescriptor As Long
    Private Shared descriptorSeq As Long
    Private Shared spidSeq As Integer = 50
    Private ReadOnly spid As Integer

    Private user As String, password As String
    Private loginDatabase As String
    Private database As String
    Private catalog As Catalog
    Private noCount As Boolean
    Private lastRowCount As Long
    Private currentCmd As NpgsqlCommand
    Private attention As Boolean
    Private ReadOnly cmdGate As New Object()
    Private ReadOnly inbox As New BlockingCollection(Of (Type As Integer, Status As Integer, Data As Byte()))

    ''' <summary>Load mode: errors go here instead of to a client.</summary>
    Public OnError As Action(Of String)

    Public Sub New(client As TcpClient, settings As Settings)
        Me.client = client
        Me.settings = settings
        If client IsNot Nothing Then net = client.GetStream() Else net = Stream.Null
        spid = Interlocked.Increment(spidSeq)
    End Sub

    ' ============================================================== connection loop

    Public Sub Run()
        Dim reader As New Thread(AddressOf ReadLoop) With {.IsBackground = True}
        reader.Start()
        Try
            For Each msg In inbox.GetConsumingEnumerable()
                Select Case msg.Type
                    Case &H12 : Prelogin()
                    Case &H10 : If Not Login(msg.Data) Then Exit For
                    Case &H1 : Request(msg.Status, Sub() Batch(msg.Data))
                    Case &H3 : Request(msg.Status, Sub() Rpc(msg.Data))
                    Case &HE : Request(msg.Status, Sub() TransactionManager(msg.Data))
                    Case &H6
                        attention = False
                        out = New TdsBuffer() : pendingDone = Nothing
                        WriteDone(&HFD, DoneAttn, 0, 0) : Flush()
                End Select
            Next
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException
        Catch ex As Exception
            Console.Error.WriteLine($"[{spid}] {ex}")
        Finally
            Try
                If tx IsNot Nothing Then tx.Rollback()
            Catch
            End Try
            Pg?.Dispose()
            client?.Close()
        End Try
    End Sub

    Private Sub ReadLoop()
        Try
            Dim header(7) As Byte
            Dim data As New MemoryStream()
            Dim firstStatus = -1, type = 0
            Do
                If Not ReadExact(header, 8) Then Exit Do
                Dim len = (CInt(header(2)) << 8) Or header(3)
                Dim body(len - 9) As Byte
                If len > 8 AndAlso Not ReadExact(body, len - 8) Then Exit Do
                If header(0) = &H6 Then
                    attention = True
                    If trace Then Console.WriteLine($"[{spid}] attention (running: {currentCmd IsNot Nothing})")
                    SyncLock cmdGate
                        Try
                            currentCmd?.Cancel()
                        Catch
                        End Try
                    End SyncLock
                    inbox.Add((6, header(1), Array.Empty(Of Byte)()))
                    Continue Do
                End If
                If firstStatus < 0 Then firstStatus = header(1) : type = header(0)
                data.Write(body, 0, body.Length)
                If (header(1) And 1) = 1 Then
                    inbox.Add((type, firstStatus, data.ToArray()))
                    data = New MemoryStream() : firstStatus = -1
                End If
            Loop
        Catch
        End Try
        SyncLock cmdGate
            Try
                currentCmd?.Cancel()
            Catch
            End Try
        End SyncLock
        inbox.CompleteAdding()
    End Sub

    Private Function ReadExact(buf As Byte(), n As Integer) As Boolean
        Dim got = 0
        While got < n
            Dim k = net.Read(buf, got, n - got)
            If k <= 0 Then Return False
            got += k
        End While
        Return True
    End Function

    ' ============================================================== response writing

    Private Sub Flush(Optional final As Boolean = True)
        FlushPendingDone(Not final)
        Dim data = out.Data.ToArray()
        out = New TdsBuffer()
        Dim max = packetSize - 8
        Dim pos = 0
        Do
            Dim n = Math.Min(max, data.Length - pos)
            Dim last = final AndAlso pos + n >= data.Length
            If Not final AndAlso pos + n >= data.Length AndAlso n < max Then
                out.Bytes(data.Skip(pos).ToArray()) : Exit Do
            End If
            Dim pkt(n + 7) As Byte
            pkt(0) = 4 : pkt(1) = If(last, 1, 0)
            pkt(2) = CByte((n + 8) >> 8) : pkt(3) = CByte((n + 8) And &HFF)
            pkt(4) = CByte(spid >> 8) : pkt(5) = CByte(spid And &HFF) : pkt(6) = 1
            Array.Copy(data, pos, pkt, 8, n)
            net.Write(pkt, 0, pkt.Length)
            pos += n
            If last OrElse pos >= data.Length Then Exit Do
        Loop
    End Sub

    Private Sub MaybeFlush()
        If out.Length > 4 * packetSize Then Flush(False)
    End Sub

    Private Sub FlushPendingDone(more As Boolean)
        If pendingDone Is Nothing Then Return
        Dim d = pendingDone.Value
        pendingDone = Nothing
        out.Byte(d.Token) : out.U16(d.Status Or If(more, DoneMore, 0)) : out.U16(d.Cmd) : out.I64(d.Count)
    End Sub

    Private Sub BeforeToken()
        FlushPendingDone(True)
    End Sub

    Private Sub WriteDone(token As Integer, status As Integer, curCmd As Integer, count As Long)
        BeforeToken()
        If statementFailed Then status = status Or DoneError : statementFailed = False
        pendingDone = (token, status, curCmd, count)
    End Sub

    Private Sub StatementDone(ctx As ExecContext, curCmd As Integer, count As Long, hasCount As Boolean)
        WriteDone(If(ctx.InProc, &HFF, &HFD), If(hasCount AndAlso Not noCount, DoneCount, 0), curCmd, If(hasCount, count, 0))
    End Sub

    Private Sub EnvChange(type As Integer, newValue As String, oldValue As String)
        BeforeToken()
        Dim b As New TdsBuffer()
        b.Byte(type) : b.BVarChar(newValue) : b.BVarChar(oldValue)
        out.Byte(&HE3) : out.U16(CInt(b.Length)) : out.Bytes(b.Data.ToArray())
    End Sub

    Private Sub EnvChangeBinary(type As Integer, newValue As Byte(), oldValue As Byte())
        BeforeToken()
        Dim b As New TdsBuffer()
        b.Byte(type)
        b.Byte(newValue.Length) : b.Bytes(newValue)
        b.Byte(oldValue.Length) : b.Bytes(oldValue)
        out.Byte(&HE3) : out.U16(CInt(b.Length)) : out.Bytes(b.Data.ToArray())
    End Sub

    Private Sub Message(isError As Boolean, number As Integer, severity As Integer, text As String, Optional proc As String = "")
        If OnError IsNot Nothing AndAlso isError Then OnError($"Msg {number}, Level {severity}: {text}")
        If OnError Is Nothing AndAlso isError Then Console.WriteLine($"{DateTime.Now:s} [{spid}] Msg {number}, Level {severity}: {text}{vbLf}    while running: {lastSql}")
        BeforeToken()
        Dim b As New TdsBuffer()
        ' Every message token carries state 1, server name TORRITIX-STANDIN and line number 1,
        ' where SQL Server reports the real state, its own server name and the line within the
        ' batch.
        b.I32(number) : b.Byte(1) : b.Byte(severity)
        b.UsVarChar(If(text.Length > 4000, text.Substring(0, 4000), text)) : b.BVarChar("TORRITIX-STANDIN") : b.BVarChar(proc) : b.I32(1)
        out.Byte(If(isError, &HAA, &HAB)) : out.U16(CInt(b.Length)) : out.Bytes(b.Data.ToArray())
        If isError Then statementFailed = True
    End Sub

    ' ============================================================== PRELOGIN / LOGIN7

    Private Sub Prelogin()
        Dim opts = {(0, New Byte() {10, 50, 6, &H40, 0, 0}), (1, New Byte() {2}), (2, New Byte() {0}), (3, Array.Empty(Of Byte)()), (4, New Byte() {0})}
        Dim offset = opts.Length * 5 + 1
        For Each o In opts
            out.Byte(o.Item1) : out.Byte(offset >> 8) : out.Byte(offset) : out.Byte(o.Item2.Length >> 8) : out.Byte(o.Item2.Length)
            offset += o.Item2.Length
        Next
        out.Byte(&HFF)
        For Each o In opts
            out.Bytes(o.Item2)
        Next
        Flush()
    End Sub

    Private Shared Function Field(d As Byte(), at As Integer, Optional password As Boolean = False) As String
        Dim off = BitConverter.ToUInt16(d, at), n = BitConverter.ToUInt16(d, at + 2)
        If n = 0 Then Return ""
        Dim b(n * 2 - 1) As Byte
        Array.Copy(d, off, b, 0, n * 2)
        If password Then
            For i = 0 To b.Length - 1
                Dim x = b(i) Xor &HA5
                b(i) = CByte(((x And &HF) << 4) Or (x >> 4))
            Next
        End If
        Return Encoding.Unicode.GetString(b)
    End Function

    Public Shared Function PgDatabaseName(name As String) As String
        If String.IsNullOrEmpty(name) OrElse name.Equals("master", StringComparison.OrdinalIgnoreCase) Then Return "postgres"
        Dim sb As New StringBuilder()
        For Each c In name.ToLowerInvariant()
            sb.Append(If(Char.IsAsciiLetterOrDigit(c), c, "_"c))
        Next
        Return sb.ToString()
    End Function

    Private Function ConnString(db As String) As String
        Dim b As New NpgsqlConnectionStringBuilder With {
            .Host = settings.PostgresHost, .Port = settings.PostgresPort, .Username = user, .Password = password,
            .Database = PgDatabaseName(db), .SearchPath = "public,pg_catalog", .Pooling = True, .MaxPoolSize = 200,
            .ApplicationName = "torritix-sqlserver-standin", .Timeout = 15, .CommandTimeout = 0, .IncludeErrorDetail = True}
        Return b.ConnectionString
    End Function

    Private Function Login(d As Byte()) As Boolean
        packetSize = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(d, 8)))
        ' A requested packet size below 4096 is raised to 4096, while SQL Server accepts any size
        ' from 512 to 32767.
        If packetSize < 4096 Then packetSize = 4096
        user = Field(d, 40)
        password = Field(d, 44, True)
        loginDatabase = Field(d, 68)
        ' An empty database in LOGIN7 always opens master here, while SQL Server opens the login's
        ' default database.
        If loginDatabase = "" Then loginDatabase = "master"
        Try
            OpenDatabase(loginDatabase)
        Catch ex As PostgresException When ex.SqlState = "28P01" OrElse ex.SqlState = "28000"
            Message(True, 18456, 14, $"Login failed for user '{user}'.")
            Flush() : Return False
        Catch ex As PostgresException When ex.SqlState = "3D000"
            Message(True, 4060, 11, $"Cannot open database ""{loginDatabase}"" requested by the login. The login failed.")
            Message(True, 18456, 14, $"Login failed for user '{user}'.")
            Flush() : Return False
        Catch ex As Exception
            Message(True, 18456, 14, $"Login failed for user '{user}'. {ex.Message}")
            Flush() : Return False
        End Try
        EnvChange(1, loginDatabase, "master")
        EnvChangeBinary(7, SqlType.Collation, Array.Empty(Of Byte)())
        EnvChange(2, "us_english", "")
        Dim b As New TdsBuffer()
        b.Byte(1) : b.Bytes({&H74, 0, 0, 4}) : b.BVarChar("Microsoft SQL Server") : b.Bytes({10, 50, 6, &H40})
        out.Byte(&HAD) : out.U16(CInt(b.Length)) : out.Bytes(b.Data.ToArray())
        EnvChange(4, packetSize.ToString(), "4096")
        WriteDone(&HFD, 0, 0, 0)
        Flush()
        Return True
    End Function

    ''' <summary>Opens (or switches to) the PostgreSQL database that stands for a SQL Server database.</summary>
    Public Sub OpenDatabase(db As String)
        Dim conn As New NpgsqlConnection(ConnString(db))
        conn.Open()
        Catalog.EnsureCompat(conn)
        Catalog.PruneChanges(conn)
        Pg?.Dispose()
        Pg = conn
        database = db
        catalog = Catalog.For(conn.Database)
    End Sub

    ''' <summary>Load mode: a session without a client.</summary>
    Public Sub LoginDirect(u As String, p As String, db As String)
        user = u : password = p
        loginDatabase = db
        OpenDatabase(db)
    End Sub

    ' ============================================================== requests

    Private Sub Request(status As Integer, work As Action)
        If (status And &H8) <> 0 Then ResetConnection()
        statementFailed = False
        Try
            work()
        Catch ex As SqlError
            Message(True, ex.Number, ex.Severity, ex.Message)
            WriteDone(&HFD, DoneError, 0, 0)
        Catch ex As Exception When TypeOf ex Is PostgresException OrElse TypeOf ex Is NpgsqlException OrElse TypeOf ex Is NotSupportedException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException
            If trace AndAlso Not TypeOf ex Is PostgresException Then Console.WriteLine(ex)
            Dim e = MapError(ex)
            Message(True, e.Number, e.Severity, e.Message)
            WriteDone(&HFD, DoneError, 0, 0)
        End Try
        If pendingDone Is Nothing Then WriteDone(&HFD, 0, 0, 0)
        Flush()
    End Sub

    Private usedTemp As Boolean

    Private Sub ResetConnection()
        If tx IsNot Nothing Then
            Try
                tx.Rollback()
            Catch
            End Try
            tx = Nothing : tranCount = 0
        End If
        noCount = False
        lastRowCount = 0
        If usedTemp Then
            Using cmd As New NpgsqlCommand("DISCARD TEMP", Pg)
                cmd.ExecuteNonQuery()
            End Using
            usedTemp = False
        End If
        If Not String.Equals(database, loginDatabase, StringComparison.OrdinalIgnoreCase) Then
            OpenDatabase(loginDatabase)
            EnvChange(1, loginDatabase, database)
        End If
        EnvChangeBinary(18, Array.Empty(Of Byte)(), Array.Empty(Of Byte)())
    End Sub

    Private Shared Function SkipAllHeaders(d As Byte()) As Integer
        If d.Length >= 4 Then
            Dim total = BitConverter.ToInt32(d, 0)
            If total >= 4 AndAlso total <= d.Length Then Return total
        End If
        Return 0
    End Function

    Private Sub Batch(d As Byte())
        Dim start = SkipAllHeaders(d)
        Dim sql = Encoding.Unicode.GetString(d, start, d.Length - start)
        RunBatch(sql, New ExecContext())
    End Sub

    Public Sub RunBatch(sql As String, ctx As ExecContext)
        Dim savedText = batchText
        batchText = sql
        Try
            RunBatchText(sql, ctx)
        Finally
            batchText = savedText
        End Try
    End Sub

    Private Sub RunBatchText(sql As String, ctx As ExecContext)
        lastSql = sql
        Dim errors As IList(Of ParseError) = Nothing
        Dim script = Translator.Parse(sql, errors)
        If errors IsNot Nothing AndAlso errors.Count > 0 Then
            Dim e = errors(0)
            ' Only the first parse error is reported, and always as number 102 with severity 15
            ' and the parser's own message, whereas SQL Server uses other numbers as well, such as
            ' 156 for incorrect syntax near a keyword.
            Throw New SqlError(102, $"Incorrect syntax near line {e.Line}: {e.Message}", 15)
        End If
        For Each b In script.Batches
            RunStatements(b.Statements, ctx)
            If statementFailed Then Exit For
        Next
    End Sub

    ' ---- transaction manager request
    Private Sub TransactionManager(d As Byte())
        Dim r As New TdsReader(d, SkipAllHeaders(d))
        Dim kind = r.U16()
        Select Case kind
            Case 5
                Dim iso = r.Byte()
                BeginTx(iso)
            Case 7, 8
                Dim name = If(r.Remaining > 0, r.BVarChar(), "")
                Dim flags = If(r.Remaining > 0, r.Byte(), 0)
                If kind = 8 AndAlso name <> "" Then
                    tx?.Rollback(name)
                ElseIf kind = 7 Then
                    CommitTx()
                Else
                    RollbackTx()
                End If
                If (flags And 1) <> 0 Then
                    Dim iso = If(r.Remaining > 0, r.Byte(), 2)
                    BeginTx(iso)
                End If
            Case 9
                Dim name = r.BVarChar()
                If tx IsNot Nothing Then tx.Save(name)
            ' Only begin, commit, rollback and save requests are handled; any other request,
            ' distributed transaction enlistment included, fails with 8509, where SQL Server can
            ' take part in distributed transactions.
            Case Else
                Throw New SqlError(8509, "Distributed transactions are not supported by this server.")
        End Select
        WriteDone(&HFD, 0, 0, 0)
    End Sub

    Private Sub BeginTx(Optional iso As Integer = 2)
        If tx IsNot Nothing Then tranCount += 1 : Return
        ' Levels below 3, read uncommitted included, all run as READ COMMITTED, so this session
        ' never reads another session's uncommitted rows, which SQL Server allows under READ
        ' UNCOMMITTED.
        Dim level = Data.IsolationLevel.ReadCommitted
        ' Serializable (TransactionScope's default) runs as PostgreSQL REPEATABLE READ: SQL Server serializes through key-range
        ' locks, PostgreSQL's SSI would fail unrelated writers to small (sequentially scanned) tables.
        If iso >= 3 Then level = Data.IsolationLevel.RepeatableRead
        tx = Pg.BeginTransaction(level)
        tranCount = 1
        txDescriptor = Interlocked.Increment(descriptorSeq)
        EnvChangeBinary(8, BitConverter.GetBytes(txDescriptor), Array.Empty(Of Byte)())
    End Sub

    Private Sub CommitTx()
        If tx Is Nothing Then Throw New SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        tranCount -= 1
        If tranCount > 0 Then Return
        Try
            tx.Commit()
        Finally
            tx = Nothing : tranCount = 0
            EnvChangeBinary(9, Array.Empty(Of Byte)(), BitConverter.GetBytes(txDescriptor))
        End Try
    End Sub

    Private Sub RollbackTx()
        If tx Is Nothing Then Throw New SqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        Try
            tx.Rollback()
        Catch
        Finally
            tx = Nothing : tranCount = 0
            EnvChangeBinary(10, Array.Empty(Of Byte)(), BitConverter.GetBytes(txDescriptor))
        End Try
    End Sub

    ' ---- RPC
    Private Shared ReadOnly ProcIds As New Dictionary(Of Integer, String) From {{10, "sp_executesql"}, {12, "sp_execute"}, {13, "sp_prepexec"}, {11, "sp_prepare"}}

    Private Class RpcParam
        Public Name As String
        Public Status As Integer
        Public Type As SqlType
        Public Value As Object
    End Class

    Private Sub Rpc(d As Byte())
        Dim r As New TdsReader(d, SkipAllHeaders(d))
        Do
            Dim nameLen = r.U16()
            Dim proc As String
            If nameLen = &HFFFF Then
                Dim id = r.U16()
                If Not ProcIds.TryGetValue(id, proc) Then proc = "#" & id
            Else
                proc = r.Unicode(nameLen)
            End If
            r.U16()
            Dim ps As New List(Of RpcParam)
            While r.Remaining > 0
                Dim peek = r.Byte()
                If peek = &HFF OrElse peek = &H80 Then Exit While
                r.Pos -= 1
                Dim p As New RpcParam With {.Name = r.BVarChar(), .Status = r.Byte()}
                Dim tt, ml As Integer
                p.Type = SqlType.ReadTypeInfo(r, tt, ml)
                p.Value = p.Type.ReadValue(r, tt, ml)
                ps.Add(p)
            End While
            RunRpc(proc, ps)
            If statementFailed Then Exit Do
        Loop While r.Remaining > 0
    End Sub

    Private Sub RunRpc(proc As String, ps As List(Of RpcParam))
        Dim ctx As New ExecContext With {.InProc = True}
        Dim plain = Translator.Unquote(proc.Split("."c).Last()).ToLowerInvariant()
        Dim outputs As New List(Of (Ordinal As Integer, P As RpcParam, Var As Variable))
        ' Only sp_executesql runs in place. Every other name, sp_prepare, sp_execute and
        ' sp_prepexec included, is looked up as a stored procedure in standin_routines and fails
        ' with 2812 when no row is found, which SQL Server does not do for its system procedures.
        If plain = "sp_executesql" Then
            Dim sql = CStr(If(TypeOf ps(0).Value Is DBNull, "", ps(0).Value))
            If ps.Count > 1 AndAlso TypeOf ps(1).Value Is String AndAlso CStr(ps(1).Value).Trim() <> "" Then
                Dim decl = DeclaredVariables(CStr(ps(1).Value))
                For i = 2 To ps.Count - 1
                    Dim p = ps(i)
                    Dim name = If(p.Name <> "", p.Name, If(i - 2 < decl.Count, decl(i - 2).Item1, "@p" & (i - 2)))
                    Dim t = decl.FirstOrDefault(Function(x) x.Item1.Equals(name, StringComparison.OrdinalIgnoreCase)).Item2
                    Dim v As New Variable With {.Type = If(t, p.Type), .Value = p.Value}
                    ctx.Scope(name) = v
                    If (p.Status And 1) <> 0 Then outputs.Add((i, p, v))
                Next
            End If
            Try
                RunBatch(sql, ctx)
            Catch ex As SqlError
                Message(True, ex.Number, ex.Severity, ex.Message)
                WriteDone(&HFF, DoneError, 0, 0)
            End Try
        Else
            Dim def = LoadProcedure(plain)
            If def Is Nothing Then Throw New SqlError(2812, $"Could not find stored procedure '{proc}'.")
            ctx.ProcName = plain
            Dim i = 0
            For Each pp As ProcedureParameter In def.Parameters
                Dim name = pp.VariableName.Value
                Dim tr As New Translator(pp.DataType)
                Dim v As New Variable With {.Type = If(SqlType.Parse(tr.TokensText(pp.DataType)), New SqlType(SqlKind.NVarChar))}
                Dim given = ps.FirstOrDefault(Function(x) x.Name.Equals(name, StringComparison.OrdinalIgnoreCase))
                ' Parameters are matched by position only when no parameter is named. SQL Server
                ' also accepts positional parameters followed by named ones; here, once any
                ' parameter has a name, the unnamed ones are never used.
                If given Is Nothing AndAlso ps.All(Function(x) x.Name = "") AndAlso i < ps.Count Then given = ps(i)
                If given IsNot Nothing Then
                    v.Value = given.Value
                    If (given.Status And 1) <> 0 Then outputs.Add((ps.IndexOf(given), given, v))
                ElseIf pp.Value IsNot Nothing Then
                    v.Value = Evaluate(pp.Value, ctx).Value
                ElseIf pp.Modifier <> ParameterModifier.Output Then
                    Throw New SqlError(201, $"Procedure or function '{plain}' expects parameter '{name}', which was not supplied.")
                End If
                ctx.Scope(name) = v
                i += 1
            Next
            Dim saved = noCount
            Try
                RunStatements(def.StatementList.Statements, ctx)
            Finally
                noCount = saved
            End Try
        End If
        BeforeToken()
        out.Byte(&H79) : out.I32(ctx.ReturnValue)
        For Each o In outputs
            BeforeToken()
            Dim b = out
            b.Byte(&HAC) : b.U16(o.Ordinal) : b.BVarChar(If(o.P.Name <> "", o.P.Name, "@p" & o.Ordinal)) : b.Byte(1)
            Dim t = o.P.Type
            b.I32(t.UserType) : b.U16(1)
            t.WriteTypeInfo(b)
            Dim value = o.Var.Value
            Try
                value = t.ToPg(value)
            Catch
            End Try
            t.WriteCell(b, value)
        Next
        WriteDone(&HFE, If(statementFailed, DoneError, 0), 0, 0)
    End Sub

    Private Shared Function DeclaredVariables(decl As String) As List(Of (String, SqlType))
        Dim res As New List(Of (String, SqlType))
        Dim errors As IList(Of ParseError) = Nothing
        Dim script = Translator.Parse("DECLARE " & decl.Replace(" OUTPUT", "").Replace(" output", "").Replace(" OUT", ""), errors)
        If script Is Nothing OrElse script.Batches.Count = 0 Then Return res
        Dim s = TryCast(script.Batches(0).Statements(0), DeclareVariableStatement)
        If s Is Nothing Then Return res
        Dim tr As New Translator(s)
        For Each e In s.Declarations
            res.Add((e.VariableName.Value, SqlType.Parse(tr.TokensText(e.DataType))))
        Next
        Return res
    End Function

    Private Shared ReadOnly procCache As New ConcurrentDictionary(Of String, ProcedureStatementBody)

    Private Function LoadProcedure(name As String) As ProcedureStatementBody
        Dim text As String
        Using cmd As New NpgsqlCommand("SELECT definition FROM public.standin_routines WHERE name = $1 AND kind = 'P' LIMIT 1", Pg)
            cmd.Parameters.AddWithValue(name)
            text = TryCast(cmd.ExecuteScalar(), String)
        End Using
        If text Is Nothing Then Return Nothing
        Return procCache.GetOrAdd(text, Function(t)
                                             Dim errors As IList(Of ParseError) = Nothing
                                             Dim sc = Translator.Parse(t, errors)
                                             Return CType(sc.Batches(0).Statements(0), ProcedureStatementBody)
                                         End Function)
    End Function

    ' ============================================================== errors

    Private Shared Function Quoted(msg As String) As String
        Dim m = System.Text.RegularExpressions.Regex.Match(msg, """([^""]+)""")
        If Not m.Success Then m = System.Text.RegularExpressions.Regex.Match(msg, "(?:column|relation) (\S+) does not exist")
        Return If(m.Success, m.Groups(1).Value.Split("."c).Last(), msg)
    End Function

    Private Function MapError(ex As Exception) As SqlError
        Dim pe = TryCast(ex, PostgresException)
        If pe Is Nothing Then
            If attention OrElse TypeOf ex Is OperationCanceledException Then Return New SqlError(0, "Operation cancelled by user.", 11)
            Return New SqlError(50000, ex.Message)
        End If
        Dim msg = pe.MessageText
        Select Case pe.SqlState
            Case "23505" : Return New SqlError(2627, $"Violation of PRIMARY KEY or UNIQUE KEY constraint '{pe.ConstraintName}'. Cannot insert duplicate key in object 'dbo.{pe.TableName}'. {pe.Detail}", 14)
            Case "23503" : Return New SqlError(547, $"The statement conflicted with the FOREIGN KEY constraint ""{pe.ConstraintName}"". The conflict occurred in table ""dbo.{pe.TableName}"". {pe.Detail}")
            Case "23502" : Return New SqlError(515, $"Cannot insert the value NULL into column '{pe.ColumnName}', table 'dbo.{pe.TableName}'; column does not allow nulls. INSERT fails.")
            ' A failed CHECK constraint becomes truncation error 8152, or 242 when its name starts
            ' with range_, whereas SQL Server reports a CHECK conflict as 547.
            Case "23514" : Return If(If(pe.ConstraintName, "").StartsWith("range_"), New SqlError(242, $"The conversion of a varchar data type to a datetime data type resulted in an out-of-range value ({pe.TableName}.{pe.ConstraintName.Substring(6)})."), New SqlError(8152, "String or binary data would be truncated."))
            Case "22001" : Return New SqlError(8152, "String or binary data would be truncated.")
            Case "22012" : Return New SqlError(8134, "Divide by zero error encountered.")
            Case "22003" : Return New SqlError(8115, "Arithmetic overflow error converting expression to data type. " & msg)
            Case "22P02", "22007", "22008" : Return New SqlError(245, "Conversion failed: " & msg)
            Case "42P01" : Return New SqlError(208, $"Invalid object name '{Quoted(msg)}'.")
            Case "42703" : Return New SqlError(207, $"Invalid column name '{Quoted(msg)}'.")
            Case "42883" : Return New SqlError(4121, "Cannot find the function: " & msg)
            Case "42803" : Return New SqlError(8120, msg)
            Case "42601" : Return New SqlError(102, "Incorrect syntax: " & msg, 15)
            Case "42P07", "42710" : Return New SqlError(2714, "There is already an object named so in the database: " & msg)
            Case "40001", "40P01" : Return New SqlError(1205, "Transaction was deadlocked on resources with another process and has been chosen as the deadlock victim. Rerun the transaction.", 13)
            Case "57014" : Return New SqlError(0, "Operation cancelled by user.", 11)
            Case "3D000" : Return New SqlError(911, $"Database does not exist. Make sure that the name is entered correctly. {msg}")
        End Select
        ' Any SQLSTATE without a case above becomes number 50000, which SQL Server reserves for
        ' user-raised errors, and its text is the PostgreSQL message followed by the SQLSTATE in
        ' brackets.
        Return New SqlError(50000, $"{msg} [{pe.SqlState}]")
    End Function
End Class
