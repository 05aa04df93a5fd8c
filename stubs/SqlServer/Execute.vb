' Stands in for Microsoft SQL Server: runs T-SQL statements (batches, sp_executesql, stored procedure bodies)
' against PostgreSQL, one statement at a time, keeping variables, control flow and transactions on this side.
Imports Microsoft.SqlServer.TransactSql.ScriptDom
Imports Npgsql
Imports NpgsqlTypes

Partial Public Class Session

    Private Sub RunStatements(list As IList(Of TSqlStatement), ctx As ExecContext)
        For Each s In list
            If attention OrElse ctx.Returned OrElse statementFailed Then Exit For
            RunStatement(s, ctx)
        Next
    End Sub

    Private Sub RunStatement(s As TSqlStatement, ctx As ExecContext)
        catalog.EnsureLoaded(Pg)
        Select Case True
            Case TypeOf s Is SelectStatement
                RunSelect(CType(s, SelectStatement), ctx)
            Case TypeOf s Is InsertStatement : RunDml(s, ctx, &HC3)
            Case TypeOf s Is UpdateStatement : RunDml(s, ctx, &HC5)
            Case TypeOf s Is DeleteStatement : RunDml(s, ctx, &HC4)
            Case TypeOf s Is BeginEndBlockStatement
                RunStatements(CType(s, BeginEndBlockStatement).StatementList.Statements, ctx)
            Case TypeOf s Is DeclareVariableStatement
                For Each e In CType(s, DeclareVariableStatement).Declarations
                    Dim tr As New Translator(e.DataType)
                    Dim v As New Variable With {.Type = If(SqlType.Parse(tr.TokensText(e.DataType)), New SqlType(SqlKind.NVarChar))}
                    ctx.Scope(e.VariableName.Value) = v
                    If e.Value IsNot Nothing Then v.Value = Evaluate(e.Value, ctx).Value
                Next
            Case TypeOf s Is SetVariableStatement
                Dim sv = CType(s, SetVariableStatement)
                Dim v = GetVariable(ctx, sv.Variable.Name)
                Dim value = Evaluate(sv.Expression, ctx).Value
                ' Only += and -= combine with the old value; any other compound assignment, such
                ' as *=, stores the right side unchanged. A NULL variable also takes the right
                ' side unchanged, so with @x NULL, SET @x += 5 leaves 5, where SQL Server gives
                ' NULL.
                If sv.AssignmentKind = AssignmentKind.AddEquals AndAlso Not TypeOf v.Value Is DBNull Then
                    value = If(TypeOf v.Value Is String, CStr(v.Value) & CStr(value), CDec(v.Value) + CDec(value))
                ElseIf sv.AssignmentKind = AssignmentKind.SubtractEquals AndAlso Not TypeOf v.Value Is DBNull Then
                    value = CDec(v.Value) - CDec(value)
                End If
                v.Value = value
            Case TypeOf s Is IfStatement
                Dim st = CType(s, IfStatement)
                If Truth(st.Predicate, ctx) Then
                    RunStatement(st.ThenStatement, ctx)
                ElseIf st.ElseStatement IsNot Nothing Then
                    RunStatement(st.ElseStatement, ctx)
                End If
            Case TypeOf s Is WhileStatement
                Dim st = CType(s, WhileStatement)
                While Not attention AndAlso Not ctx.Returned AndAlso Not statementFailed AndAlso Truth(st.Predicate, ctx)
                    RunStatement(st.Statement, ctx)
                End While
            Case TypeOf s Is ReturnStatement
                Dim e = CType(s, ReturnStatement).Expression
                If e IsNot Nothing Then
                    Dim v = Evaluate(e, ctx).Value
                    ctx.ReturnValue = If(TypeOf v Is DBNull, 0, Convert.ToInt32(v))
                End If
                ctx.Returned = True
            Case TypeOf s Is PrintStatement
                Dim v = Evaluate(CType(s, PrintStatement).Expression, ctx).Value
                Message(False, 0, 0, Convert.ToString(v))
            Case TypeOf s Is RaiseErrorStatement
                Dim st = CType(s, RaiseErrorStatement)
                Dim msg = Convert.ToString(Evaluate(st.FirstParameter, ctx).Value)
                Dim sev = Convert.ToInt32(Evaluate(st.SecondParameter, ctx).Value)
                ' The first argument is always read as message text, no format arguments are
                ' substituted and the error number is always 50000. SQL Server instead looks up a
                ' numeric first argument as a message id and fills placeholders such as %s and %d
                ' from the extra arguments.
                Message(sev > 10, 50000, sev, msg, ctx.ProcName)
                If sev > 10 Then StatementDone(ctx, 0, 0, False)
            Case TypeOf s Is ThrowStatement
                Dim st = CType(s, ThrowStatement)
                ' In SQL Server a THROW with no arguments inside a CATCH block rethrows the caught
                ' error; here it always raises error 50000.
                If st.Message Is Nothing Then Throw New SqlError(50000, "THROW without arguments is not supported here.")
                Throw New SqlError(Convert.ToInt32(Evaluate(st.ErrorNumber, ctx).Value), Convert.ToString(Evaluate(st.Message, ctx).Value))
            Case TypeOf s Is ExecuteStatement
                RunExecute(CType(s, ExecuteStatement), ctx)
            Case TypeOf s Is UseStatement
                Dim db = CType(s, UseStatement).DatabaseName.Value
                If tx IsNot Nothing Then Throw New SqlError(226, "USE statement not allowed within multi-statement transaction.")
                Try
                    Dim old = database
                    If PgDatabaseName(db) <> PgDatabaseName(old) Then OpenDatabase(db) Else database = db
                    EnvChange(1, db, old)
                Catch ex As PostgresException When ex.SqlState = "3D000"
                    Throw New SqlError(911, $"Database '{db}' does not exist. Make sure that the name is entered correctly.")
                End Try
                StatementDone(ctx, 0, 0, False)
            Case TypeOf s Is BeginTransactionStatement
                BeginTx() : StatementDone(ctx, 0, 0, False)
            Case TypeOf s Is CommitTransactionStatement
                CommitTx() : StatementDone(ctx, 0, 0, False)
            Case TypeOf s Is RollbackTransactionStatement
                Dim name = CType(s, RollbackTransactionStatement).Name
                ' A name that is not a known savepoint rolls back the whole transaction here. SQL
                ' Server accepts only a savepoint or the outermost transaction's name and raises
                ' an error for any other name.
                If name IsNot Nothing AndAlso tx IsNot Nothing AndAlso savepoints.Contains(name.Identifier?.Value) Then
                    tx.Rollback(name.Identifier.Value)
                Else
                    RollbackTx()
                End If
                StatementDone(ctx, 0, 0, False)
            Case TypeOf s Is SaveTransactionStatement
                Dim name = CType(s, SaveTransactionStatement).Name.Identifier.Value
                ' Outside a transaction this does nothing, where SQL Server fails because no
                ' transaction is active.
                If tx IsNot Nothing Then tx.Save(name) : savepoints.Add(name)
                StatementDone(ctx, 0, 0, False)
            Case TypeOf s Is PredicateSetStatement
                Dim st = CType(s, PredicateSetStatement)
                If (st.Options And SetOptions.NoCount) <> 0 Then noCount = st.IsOn
            Case TypeOf s Is SetIdentityInsertStatement
                Dim st = CType(s, SetIdentityInsertStatement)
                If Not st.IsOn Then FixIdentity(ObjectName(st.Table))
            ' SET ROWCOUNT and SET TEXTSIZE are accepted here but limit nothing. SQL Server stops
            ' returning rows after the ROWCOUNT limit and cuts long text to the TEXTSIZE.
            Case TypeOf s Is SetTransactionIsolationLevelStatement, TypeOf s Is SetOnOffStatement, TypeOf s Is SetCommandStatement,
                 TypeOf s Is SetRowCountStatement, TypeOf s Is SetErrorLevelStatement, TypeOf s Is SetTextSizeStatement
                ' session options PostgreSQL has no use for
            Case TypeOf s Is CreateDatabaseStatement
                CreateDatabase(CType(s, CreateDatabaseStatement).DatabaseName.Value)
                StatementDone(ctx, 0, 0, False)
            Case Else
                If Not RunDdl(s, ctx) Then RunDml(s, ctx, 0)
        End Select
    End Sub

    Private lastSql As String = ""
    Private ReadOnly savepoints As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

    Private Function GetVariable(ctx As ExecContext, name As String) As Variable
        Dim v As Variable = Nothing
        If Not ctx.Scope.TryGetValue(name, v) Then Throw New SqlError(137, $"Must declare the scalar variable ""{name}"".", 15)
        Return v
    End Function

    ''' <summary>A translator for one fragment whose variables become positional parameters of the command.</summary>
    Private Function Prepare(f As TSqlFragment, ctx As ExecContext, cmd As NpgsqlCommand, Optional tune As Action(Of Translator) = Nothing) As Translator
        Dim tr As New Translator(f)
        Dim index As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        tr.Variable = Function(name)
                          If name.StartsWith("@@") Then Return GlobalVariable(name)
                          Dim v = GetVariable(ctx, name)
                          Dim n As Integer
                          If Not index.TryGetValue(name, n) Then
                              Dim p As New NpgsqlParameter()
                              Dim pt = v.Type.NpgsqlType()
                              p.NpgsqlDbType = If(pt = NpgsqlDbType.Text AndAlso v.Type.Kind <> SqlKind.Xml, NpgsqlDbType.Citext, pt)
                              p.Value = v.Type.ToPg(v.Value)
                              cmd.Parameters.Add(p)
                              n = cmd.Parameters.Count
                              index(name) = n
                          End If
                          Return "$" & n
                      End Function
        tune?.Invoke(tr)
        Return tr
    End Function

    Private Function GlobalVariable(name As String) As String
        Select Case name.ToUpperInvariant()
            Case "@@ROWCOUNT" : Return lastRowCount.ToString()
            Case "@@IDENTITY" : Return "scope_identity()"
            Case "@@TRANCOUNT" : Return tranCount.ToString()
            ' These are always 0 here. SQL Server reports the number of the last error, and -1 or
            ' -2 after a failed fetch.
            Case "@@ERROR", "@@FETCH_STATUS" : Return "0"
            Case "@@SPID" : Return spid.ToString()
            Case "@@VERSION" : Return "'Microsoft SQL Server 2008 R2 (stand-in on PostgreSQL) 10.50.1600'"
            Case "@@SERVERNAME", "@@SERVICENAME" : Return "'TORRITIX-STANDIN'"
            ' These are fixed values, so they never change after SET DATEFIRST or SET LANGUAGE as
            ' they do in SQL Server.
            Case "@@DATEFIRST" : Return "7"
            Case "@@LANGUAGE" : Return "'us_english'"
        End Select
        ' Any other @@ name becomes NULL here, where SQL Server rejects it as an undeclared
        ' variable.
        Return "NULL"
    End Function

    Private Function NewCommand() As NpgsqlCommand
        Dim cmd As New NpgsqlCommand() With {.Connection = Pg}
        Return cmd
    End Function

    ''' <summary>Runs work against PostgreSQL; inside a transaction a savepoint keeps it usable after an error.</summary>
    Private Shared ReadOnly trace As Boolean = Environment.GetEnvironmentVariable("TORRITIX_STANDIN_TRACE") = "1"

    Private Function Guarded(Of T)(cmd As NpgsqlCommand, work As Func(Of T)) As T
        lastSql = cmd.CommandText
        If trace Then Console.WriteLine($"[{spid}] {cmd.CommandText}")
        Dim sp = tx IsNot Nothing
        If sp Then tx.Save("standin_stmt")
        SyncLock cmdGate
            currentCmd = cmd
        End SyncLock
        Try
            Dim r = work()
            If sp Then tx.Release("standin_stmt")
            Return r
        Catch ex As PostgresException
            If sp Then
                Try
                    tx.Rollback("standin_stmt")
                Catch
                End Try
            End If
            Throw
        Finally
            SyncLock cmdGate
                currentCmd = Nothing
            End SyncLock
        End Try
    End Function

    Private Function Evaluate(e As ScalarExpression, ctx As ExecContext) As (Value As Object, Type As SqlType)
        If TypeOf e Is IntegerLiteral Then Return (Convert.ToInt32(CType(e, IntegerLiteral).Value), New SqlType(SqlKind.Int))
        If TypeOf e Is StringLiteral Then Return (CType(e, StringLiteral).Value, New SqlType(SqlKind.NVarChar, -1))
        If TypeOf e Is NullLiteral Then Return (DBNull.Value, New SqlType(SqlKind.Int))
        If TypeOf e Is VariableReference Then
            Dim v = GetVariable(ctx, CType(e, VariableReference).Name)
            Return (v.Value, v.Type)
        End If
        Using cmd = NewCommand()
            Dim tr = Prepare(e, ctx, cmd)
            cmd.CommandText = "SELECT " & tr.Translate(e)
            Return Guarded(cmd, Function()
                                    Using r = cmd.ExecuteReader()
                                        Dim cols = Describe(r, Nothing)
                                        Dim v As Object = DBNull.Value
                                        If r.Read() Then v = SafeValue(r, 0)
                                        Return (v, cols(0).Type)
                                    End Using
                                End Function)
        End Using
    End Function

    Private Function Truth(p As BooleanExpression, ctx As ExecContext) As Boolean
        Using cmd = NewCommand()
            Dim tr = Prepare(p, ctx, cmd)
            cmd.CommandText = "SELECT CASE WHEN " & tr.Translate(p) & " THEN 1 ELSE 0 END"
            Return Guarded(cmd, Function() CInt(cmd.ExecuteScalar()) = 1)
        End Using
    End Function

    Private Shared Function SafeValue(r As NpgsqlDataReader, i As Integer) As Object
        Try
            Return r.GetValue(i)
        Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException OrElse TypeOf ex Is NotSupportedException
            Try
                Return r.GetProviderSpecificValue(i)
            Catch ex2 As Exception When TypeOf ex2 Is InvalidCastException OrElse TypeOf ex2 Is OverflowException OrElse TypeOf ex2 Is NotSupportedException
                Console.Error.WriteLine($"column {r.GetName(i)}: {ex.Message}; sent as NULL")
                Return DBNull.Value
            End Try
        End Try
    End Function

    ' ---- SELECT
    Private Sub RunSelect(s As SelectStatement, ctx As ExecContext)
        Dim assigns As New List(Of SelectSetVariable)
        Dim spec = TryCast(s.QueryExpression, QuerySpecification)
        If spec IsNot Nothing Then assigns.AddRange(spec.SelectElements.OfType(Of SelectSetVariable)())
        ' SQL Server would create a new table and fill it from the query; here SELECT ... INTO is
        ' refused outright.
        If s.Into IsNot Nothing Then Throw New SqlError(156, "SELECT ... INTO is not supported by this server.", 15)
        Using cmd = NewCommand()
            Dim tr = Prepare(s, ctx, cmd, Sub(t)
                                              ClusteredOrder(s, t)
                                              For Each a In assigns
                                                  Dim x = a
                                                  t.AddRule(x.FirstTokenIndex, x.LastTokenIndex, Function() t.Text(x.Expression))
                                              Next
                                          End Sub)
            cmd.CommandText = tr.Translate(s)
            If assigns.Count > 0 Then
                Guarded(cmd, Function()
                                 Using r = cmd.ExecuteReader()
                                     Dim n = 0
                                     While r.Read()
                                         For i = 0 To assigns.Count - 1
                                             GetVariable(ctx, assigns(i).Variable.Name).Value = SafeValue(r, i)
                                         Next
                                         n += 1
                                     End While
                                     lastRowCount = n
                                 End Using
                                 Return 0
                             End Function)
                Return
            End If
            Dim count = Guarded(cmd, Function() SendResult(cmd, s))
            lastRowCount = count
            StatementDone(ctx, &HC1, count, True)
        End Using
    End Sub

    Private Function SendResult(cmd As NpgsqlCommand, s As SelectStatement) As Long
        Using r = cmd.ExecuteReader()
            Dim cols = Describe(r, s)
            Dim buffered As List(Of Object()) = Nothing
            If cols.Any(Function(c) c.Type.ScaleUnknown) Then
                buffered = New List(Of Object())
                While r.Read()
                    Dim row(cols.Count - 1) As Object
                    For i = 0 To cols.Count - 1
                        row(i) = SafeValue(r, i)
                    Next
                    buffered.Add(row)
                End While
                For i = 0 To cols.Count - 1
                    If Not cols(i).Type.ScaleUnknown Then Continue For
                    Dim k = i
                    Dim scales = buffered.Select(Function(x) x(k)).OfType(Of Decimal)().Select(Function(d) CInt((Decimal.GetBits(d)(3) >> 16) And &HFF)).ToList()
                    ' SQL Server reports the scale fixed by the expression's type, but a numeric
                    ' with no declared scale has none. Here the scale is the largest one among the
                    ' returned decimals, capped at 10, or 2 when no row holds a decimal; values
                    ' 1.5 and 2.125 give scale 3. Bits 16 to 23 of the fourth GetBits element hold
                    ' a Decimal's scale. In this buffered path, attention is not checked while
                    ' rows are read.
                    cols(i).Type.Scale = Math.Min(If(scales.Count > 0, scales.Max(), 2), 10)
                Next
            End If
            BeforeToken()
            out.Byte(&H81) : out.U16(cols.Count)
            For Each c In cols
                out.I32(c.Type.UserType) : out.U16(&H9)
                c.Type.WriteTypeInfo(out)
                If c.Type.HasTableName Then out.Byte(1) : out.UsVarChar("t")
                out.BVarChar(c.Name)
            Next
            Dim n As Long = 0
            If buffered IsNot Nothing Then
                For Each row In buffered
                    out.Byte(&HD1)
                    For i = 0 To cols.Count - 1
                        cols(i).Type.WriteCell(out, row(i))
                    Next
                    n += 1
                    MaybeFlush()
                Next
                Return n
            End If
            While r.Read()
                If attention Then Exit While
                out.Byte(&HD1)
                For i = 0 To cols.Count - 1
                    cols(i).Type.WriteCell(out, SafeValue(r, i))
                Next
                n += 1
                MaybeFlush()
            End While
            Return n
        End Using
    End Function

    ''' <summary>The SQL Server name and type of each result column.</summary>
    Private Function Describe(r As NpgsqlDataReader, s As SelectStatement) As List(Of ColumnInfo)
        Dim res As New List(Of ColumnInfo)
        Dim schema = r.GetColumnSchema()
        Dim hints = NameHints(s, schema.Count)
        For i = 0 To schema.Count - 1
            Dim c = schema(i)
            Dim info As ColumnInfo = Nothing
            If c.TableOID <> 0 AndAlso c.ColumnAttributeNumber.HasValue Then
                info = catalog.Lookup(c.TableOID, c.ColumnAttributeNumber.Value)
            End If
            Dim t As SqlType
            Dim pgName = If(c.ColumnName = "?column?", "", c.ColumnName)
            Dim name = pgName
            If info IsNot Nothing Then
                t = info.Type
                If info.Name.ToLowerInvariant() = pgName Then name = info.Name
            Else
                t = ResultType(c)
            End If
            If hints IsNot Nothing AndAlso hints(i) IsNot Nothing AndAlso (hints(i) = "" OrElse hints(i).ToLowerInvariant() = pgName OrElse pgName = "") Then name = hints(i)
            If info Is Nothing AndAlso t.Kind = SqlKind.SmallInt AndAlso ReferencesTinyInt(s, i, schema.Count) Then t = New SqlType(SqlKind.TinyInt)
            res.Add(New ColumnInfo With {.Type = t, .Name = name})
        Next
        Return res
    End Function

    Private Shared Function ResultType(c As Schema.NpgsqlDbColumn) As SqlType
        Dim oid = c.TypeOID
        If c.DataTypeName IsNot Nothing AndAlso c.DataTypeName.StartsWith("citext") Then Return New SqlType(SqlKind.NVarChar, -1)
        Select Case oid
            Case 1700
                If c.NumericPrecision.HasValue AndAlso c.NumericPrecision.Value > 0 Then Return New SqlType(SqlKind.Decimal, -1, Math.Min(38, c.NumericPrecision.Value), If(c.NumericScale, 0))
                Return New SqlType(SqlKind.Decimal, -1, 38, 6) With {.ScaleUnknown = True}
            Case 1043, 1042
                Dim n = If(c.ColumnSize, -1)
                Return New SqlType(If(oid = 1042, SqlKind.NChar, SqlKind.NVarChar), If(n > 0 AndAlso n <= 4000, n, If(oid = 1042, 1, -1)))
        End Select
        Return SqlType.FromPg(oid, -1)
    End Function

    ''' <summary>SQL Server reads one table without ORDER BY along its clustered primary key; PostgreSQL in whatever
    ''' order the rows lie after updates. A plain one-table SELECT gets ORDER BY its primary key so results come as they would.</summary>
    Private Sub ClusteredOrder(s As SelectStatement, t As Translator)
        Dim spec = TryCast(s.QueryExpression, QuerySpecification)
        If spec Is Nothing OrElse spec.OrderByClause IsNot Nothing OrElse spec.GroupByClause IsNot Nothing OrElse spec.HavingClause IsNot Nothing Then Return
        If spec.UniqueRowFilter = UniqueRowFilter.Distinct OrElse spec.FromClause Is Nothing OrElse spec.FromClause.TableReferences.Count <> 1 Then Return
        Dim tref = TryCast(spec.FromClause.TableReferences(0), NamedTableReference)
        If tref Is Nothing OrElse spec.ForClause IsNot Nothing Then Return
        Dim aggs As New AggregateFinder()
        For Each e In spec.SelectElements
            e.Accept(aggs)
        Next
        If aggs.Found Then Return
        Dim n = tref.SchemaObject
        Dim schema = If(n.SchemaIdentifier Is Nothing OrElse n.SchemaIdentifier.Value.Equals("dbo", StringComparison.OrdinalIgnoreCase), "public", n.SchemaIdentifier.Value.ToLowerInvariant())
        Dim key = catalog.PrimaryKey(schema & "." & n.BaseIdentifier.Value.ToLowerInvariant())
        If key Is Nothing Then Return
        Dim prefix = If(tref.Alias IsNot Nothing, Translator.Ident(tref.Alias.Value), schema & "." & Translator.Ident(n.BaseIdentifier.Value)) & "."
        t.AddAppend(spec.LastTokenIndex, 3, " ORDER BY " & String.Join(", ", key.Split(", ").Select(Function(k) prefix & k)))
    End Sub

    Private Class AggregateFinder
        Inherits TSqlFragmentVisitor
        Public Found As Boolean
        Private Shared ReadOnly Names As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "count", "count_big", "sum", "avg", "min", "max", "string_agg", "stdev", "stdevp", "var", "varp", "checksum_agg", "grouping"}
        Public Overrides Sub Visit(node As FunctionCall)
            If node.OverClause Is Nothing AndAlso Names.Contains(node.FunctionName.Value) Then Found = True
        End Sub
    End Class

    ''' <summary>A smallint computed from tinyint columns only (MAX, COALESCE, CASE over them) is tinyint in SQL Server.</summary>
    Private Function ReferencesTinyInt(s As SelectStatement, i As Integer, count As Integer) As Boolean
        Dim spec = FirstSpec(s)
        If spec Is Nothing OrElse spec.SelectElements.Count <> count Then Return False
        Dim e = TryCast(spec.SelectElements(i), SelectScalarExpression)
        If e Is Nothing Then Return False
        Dim refs As New ColumnRefs()
        e.Expression.Accept(refs)
        Return refs.Names.Count > 0 AndAlso refs.Names.All(Function(n) catalog.IsTinyInt(n))
    End Function

    Private Class ColumnRefs
        Inherits TSqlFragmentVisitor
        Public ReadOnly Names As New List(Of String)
        Public Overrides Sub Visit(node As ColumnReferenceExpression)
            If node.MultiPartIdentifier IsNot Nothing AndAlso node.MultiPartIdentifier.Identifiers.Count > 0 Then Names.Add(node.MultiPartIdentifier.Identifiers.Last().Value.ToLowerInvariant())
        End Sub
    End Class

    Private Shared Function FirstSpec(s As SelectStatement) As QuerySpecification
        If s Is Nothing Then Return Nothing
        Dim q = s.QueryExpression
        While TypeOf q Is BinaryQueryExpression
            q = CType(q, BinaryQueryExpression).FirstQueryExpression
        End While
        While TypeOf q Is QueryParenthesisExpression
            q = CType(q, QueryParenthesisExpression).QueryExpression
        End While
        Return TryCast(q, QuerySpecification)
    End Function

    Private Shared Function NameHints(s As SelectStatement, count As Integer) As String()
        If s Is Nothing Then Return Nothing
        Dim q = s.QueryExpression
        While TypeOf q Is BinaryQueryExpression
            q = CType(q, BinaryQueryExpression).FirstQueryExpression
        End While
        While TypeOf q Is QueryParenthesisExpression
            q = CType(q, QueryParenthesisExpression).QueryExpression
        End While
        Dim spec = TryCast(q, QuerySpecification)
        If spec Is Nothing OrElse spec.SelectElements.Count <> count Then Return Nothing
        Dim res(count - 1) As String
        For i = 0 To count - 1
            Dim e = TryCast(spec.SelectElements(i), SelectScalarExpression)
            If e Is Nothing Then Return Nothing
            If e.ColumnName IsNot Nothing Then
                res(i) = e.ColumnName.Value
            ElseIf TypeOf e.Expression Is ColumnReferenceExpression Then
                Dim mi = CType(e.Expression, ColumnReferenceExpression).MultiPartIdentifier
                If mi IsNot Nothing AndAlso mi.Identifiers.Count > 0 Then res(i) = mi.Identifiers.Last().Value
            Else
                res(i) = ""
            End If
        Next
        Return res
    End Function

    ' ---- INSERT / UPDATE / DELETE / anything else passed through
    Private Sub RunDml(s As TSqlStatement, ctx As ExecContext, curCmd As Integer)
        Using cmd = NewCommand()
            Dim tr = Prepare(s, ctx, cmd)
            cmd.CommandText = tr.Translate(s)
            If cmd.CommandText.Trim() = "" Then Return
            Dim n = Guarded(cmd, Function() CLng(cmd.ExecuteNonQuery()))
            If n < 0 Then n = 0
            lastRowCount = n
            StatementDone(ctx, curCmd, n, curCmd <> 0)
        End Using
    End Sub

    ' ---- EXEC
    Private Sub RunExecute(s As ExecuteStatement, ctx As ExecContext)
        Dim spec = s.ExecuteSpecification
        Dim strs = TryCast(spec.ExecutableEntity, ExecutableStringList)
        If strs IsNot Nothing Then
            Dim sql = String.Concat(strs.Strings.Select(Function(x) Convert.ToString(Evaluate(x, ctx).Value)))
            RunBatch(sql, New ExecContext With {.InProc = ctx.InProc})
            Return
        End If
        Dim pr = CType(spec.ExecutableEntity, ExecutableProcedureReference)
        Dim name = pr.ProcedureReference.ProcedureReference.Name.BaseIdentifier.Value
        If name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            Dim sql = Convert.ToString(Evaluate(pr.Parameters(0).ParameterValue, ctx).Value)
            Dim inner As New ExecContext With {.InProc = ctx.InProc}
            If pr.Parameters.Count > 1 Then
                Dim decl = DeclaredVariables(Convert.ToString(Evaluate(pr.Parameters(1).ParameterValue, ctx).Value))
                For k = 2 To pr.Parameters.Count - 1
                    Dim p = pr.Parameters(k)
                    Dim pname = If(p.Variable IsNot Nothing, p.Variable.Name, decl(k - 2).Item1)
                    Dim t = decl.FirstOrDefault(Function(x) x.Item1.Equals(pname, StringComparison.OrdinalIgnoreCase)).Item2
                    Dim ev = Evaluate(p.ParameterValue, ctx)
                    ' Each parameter is evaluated as an input only, and none is copied back to the
                    ' caller's variables afterwards, even one declared OUTPUT, unlike
                    ' sp_executesql in SQL Server.
                    inner.Scope(pname) = New Variable With {.Type = If(t, ev.Type), .Value = ev.Value}
                Next
            End If
            RunBatch(sql, inner)
            Return
        End If
        If name.Equals("sp_updatestats", StringComparison.OrdinalIgnoreCase) Then
            Using cmd As New NpgsqlCommand("ANALYZE", Pg)
                Guarded(cmd, Function() cmd.ExecuteNonQuery())
            End Using
            Return
        End If
        Dim ps As New List(Of RpcParam)
        For Each p In pr.Parameters
            Dim ev = Evaluate(p.ParameterValue, ctx)
            ps.Add(New RpcParam With {.Name = If(p.Variable IsNot Nothing, p.Variable.Name, ""), .Value = ev.Value, .Type = ev.Type})
        Next
        Dim def = LoadProcedure(name.ToLowerInvariant())
        If def Is Nothing Then Throw New SqlError(2812, $"Could not find stored procedure '{name}'.")
        Dim pctx As New ExecContext With {.InProc = True, .ProcName = name}
        Dim i = 0
        Dim outs As New List(Of (String, String))
        For Each pp As ProcedureParameter In def.Parameters
            Dim pname = pp.VariableName.Value
            Dim tr As New Translator(pp.DataType)
            Dim v As New Variable With {.Type = If(SqlType.Parse(tr.TokensText(pp.DataType)), New SqlType(SqlKind.NVarChar))}
            Dim given = ps.FirstOrDefault(Function(x) x.Name.Equals(pname, StringComparison.OrdinalIgnoreCase))
            ' A positional value is matched by position even after named ones have been passed.
            ' SQL Server refuses a positional value that follows a named one.
            If given Is Nothing AndAlso i < ps.Count AndAlso ps(i).Name = "" Then given = ps(i)
            ' A parameter with no value passed and no default is left unset instead of failing.
            ' SQL Server raises an error that the expected parameter was not supplied.
            If given IsNot Nothing Then
                v.Value = given.Value
                Dim ep = pr.Parameters(ps.IndexOf(given))
                ' The value is copied back even when the procedure does not declare this parameter
                ' OUTPUT. SQL Server rejects OUTPUT on a parameter that is not declared as OUTPUT.
                If ep.IsOutput AndAlso TypeOf ep.ParameterValue Is VariableReference Then outs.Add((pname, CType(ep.ParameterValue, VariableReference).Name))
            ElseIf pp.Value IsNot Nothing Then
                v.Value = Evaluate(pp.Value, ctx).Value
            End If
            pctx.Scope(pname) = v
            i += 1
        Next
        Dim saved = noCount
        Try
            RunStatements(def.StatementList.Statements, pctx)
        Finally
            noCount = saved
        End Try
        For Each o In outs
            GetVariable(ctx, o.Item2).Value = pctx.Scope(o.Item1).Value
        Next
        If spec.Variable IsNot Nothing Then GetVariable(ctx, spec.Variable.Name).Value = pctx.ReturnValue
        StatementDone(ctx, 0, 0, False)
    End Sub

    Private Function ObjectName(n As SchemaObjectName) As String
        Dim schema = If(n.SchemaIdentifier Is Nothing OrElse n.SchemaIdentifier.Value.Equals("dbo", StringComparison.OrdinalIgnoreCase), "public", n.SchemaIdentifier.Value.ToLowerInvariant())
        Return schema & "." & Translator.Ident(n.BaseIdentifier.Value)
    End Function

    Private Sub FixIdentity(table As String)
        Using cmd As New NpgsqlCommand(
            "SELECT a.attname FROM pg_attribute a WHERE a.attrelid = $1::regclass AND a.attidentity <> '' AND a.attnum > 0", Pg)
            cmd.Parameters.AddWithValue(table)
            Dim cols As New List(Of String)
            Guarded(cmd, Function()
                             Using r = cmd.ExecuteReader()
                                 While r.Read() : cols.Add(r.GetString(0)) : End While
                             End Using
                             Return 0
                         End Function)
            For Each c In cols
                Using fix As New NpgsqlCommand($"SELECT setval(pg_get_serial_sequence('{table.Replace("'", "''")}', '{c}'), coalesce((SELECT max(""{c}"") FROM {table}), 0) + 1, false)", Pg)
                    Guarded(fix, Function() fix.ExecuteScalar())
                End Using
            Next
        End Using
    End Sub
End Class
