' Stands in for Microsoft SQL Server: T-SQL DDL (CREATE TABLE / VIEW / FUNCTION / PROCEDURE / TRIGGER / INDEX, ALTER TABLE ADD,
' DROP, CREATE DATABASE) turned into PostgreSQL objects, with the declared T-SQL types kept in public.standin_columns.
Imports Microsoft.SqlServer.TransactSql.ScriptDom
Imports Npgsql

Partial Public Class Session

    Private Function RunDdl(s As TSqlStatement, ctx As ExecContext) As Boolean
        Select Case True
            Case TypeOf s Is CreateTableStatement : CreateTable(CType(s, CreateTableStatement))
            Case TypeOf s Is AlterTableAddTableElementStatement : AlterTableAdd(CType(s, AlterTableAddTableElementStatement))
            ' ALTER TABLE ... NOCHECK CONSTRAINT is ignored too, so a foreign key stays enforced
            ' here, unlike SQL Server, which stops checking it.
            Case TypeOf s Is AlterTableConstraintModificationStatement, TypeOf s Is AlterDatabaseStatement
                ' CHECK CONSTRAINT / database options: nothing to do in PostgreSQL
            Case TypeOf s Is CreateIndexStatement : CreateIndex(CType(s, CreateIndexStatement))
            Case TypeOf s Is ViewStatementBody : CreateView(CType(s, ViewStatementBody))
            Case TypeOf s Is FunctionStatementBody : CreateFunction(CType(s, FunctionStatementBody))
            Case TypeOf s Is ProcedureStatementBody : CreateProcedure(CType(s, ProcedureStatementBody))
            Case TypeOf s Is TriggerStatementBody : CreateTrigger(CType(s, TriggerStatementBody))
            Case TypeOf s Is CreateSchemaStatement
                Exec("CREATE SCHEMA IF NOT EXISTS " & Translator.Ident(CType(s, CreateSchemaStatement).Name.Value))
            Case TypeOf s Is DropProcedureStatement
                For Each o In CType(s, DropProcedureStatement).Objects
                    ' Deletes stored procedures of that name in every schema and is silent when
                    ' none exists, unlike SQL Server, which drops only the named schema's
                    ' procedure and raises an error for a missing one unless IF EXISTS is given.
                    Exec("DELETE FROM public.standin_routines WHERE name = '" & o.BaseIdentifier.Value.ToLowerInvariant().Replace("'", "''") & "'")
                Next
            Case TypeOf s Is DropFunctionStatement
                For Each o In CType(s, DropFunctionStatement).Objects
                    Exec("DROP FUNCTION IF EXISTS " & ObjectName(o) & " CASCADE")
                Next
            Case TypeOf s Is DropTableStatement, TypeOf s Is DropViewStatement
                RunDml(s, ctx, 0)
                Exec("DELETE FROM public.standin_columns m WHERE to_regclass(quote_ident(m.schema_name) || '.' || quote_ident(m.table_name)) IS NULL")
                catalog.Invalidate()
            Case Else
                Return False
        End Select
        StatementDone(ctx, 0, 0, False)
        Return True
    End Function

    Private Sub Exec(sql As String, ParamArray values As Object())
        Using cmd As New NpgsqlCommand(sql, Pg)
            For Each v In values
                cmd.Parameters.AddWithValue(If(v, DBNull.Value))
            Next
            Guarded(cmd, Function() cmd.ExecuteNonQuery())
        End Using
    End Sub

    Private Shared Function SchemaOf(n As SchemaObjectName) As String
        If n.SchemaIdentifier Is Nothing OrElse n.SchemaIdentifier.Value.Equals("dbo", StringComparison.OrdinalIgnoreCase) Then Return "public"
        Return n.SchemaIdentifier.Value.ToLowerInvariant()
    End Function

    Private Shared Function ColumnPgType(t As SqlType) As String
        Select Case t.Kind
            Case SqlKind.NVarChar, SqlKind.VarChar, SqlKind.NChar, SqlKind.Char, SqlKind.Text, SqlKind.NText : Return "citext"
        End Select
        Return t.PgType()
    End Function

    ''' <summary>Function parameters take what SQL Server would convert implicitly (tinyint <- int, date <- datetime).</summary>
    Private Shared Function FunctionParamType(t As SqlType) As String
        Select Case t.Kind
            Case SqlKind.TinyInt, SqlKind.SmallInt : Return "integer"
            Case SqlKind.Date, SqlKind.SmallDateTime, SqlKind.DateTime : Return "timestamp"
            Case SqlKind.Real : Return "double precision"
            Case SqlKind.Decimal, SqlKind.Money, SqlKind.SmallMoney : Return "numeric"
        End Select
        If ColumnPgType(t) = "citext" Then Return "citext"
        Return t.PgType()
    End Function

    Private Function ColumnList(tr As Translator, cols As IEnumerable(Of TSqlFragment)) As String
        Return "(" & String.Join(", ", cols.Select(Function(c)
                                                         If TypeOf c Is ColumnWithSortOrder Then Return tr.Text(CType(c, ColumnWithSortOrder).Column)
                                                         If TypeOf c Is Identifier Then Return Translator.Ident(CType(c, Identifier).Value)
                                                         Return tr.Text(c)
                                                     End Function)) & ")"
    End Function

    Private Function ConstraintSql(tr As Translator, k As ConstraintDefinition, Optional column As String = Nothing) As String
        Dim name = If(k.ConstraintIdentifier IsNot Nothing, "CONSTRAINT " & Translator.Ident(k.ConstraintIdentifier.Value) & " ", "")
        Select Case True
            Case TypeOf k Is UniqueConstraintDefinition
                Dim u = CType(k, UniqueConstraintDefinition)
                Return name & If(u.IsPrimaryKey, "PRIMARY KEY", "UNIQUE") & If(column Is Nothing, " " & ColumnList(tr, u.Columns), "")
            Case TypeOf k Is ForeignKeyConstraintDefinition
                Dim f = CType(k, ForeignKeyConstraintDefinition)
                Dim sql = name & If(column Is Nothing, "FOREIGN KEY " & ColumnList(tr, f.Columns) & " ", "") &
                          "REFERENCES " & ObjectName(f.ReferenceTableName) & If(f.ReferencedTableColumns.Count > 0, " " & ColumnList(tr, f.ReferencedTableColumns), "")
                ' ON DELETE SET DEFAULT and ON UPDATE SET NULL or SET DEFAULT are left out, so
                ' PostgreSQL applies NO ACTION for them, unlike SQL Server, which carries those
                ' actions out.
                If f.DeleteAction = DeleteUpdateAction.Cascade Then sql &= " ON DELETE CASCADE"
                If f.DeleteAction = DeleteUpdateAction.SetNull Then sql &= " ON DELETE SET NULL"
                If f.UpdateAction = DeleteUpdateAction.Cascade Then sql &= " ON UPDATE CASCADE"
                Return sql
            Case TypeOf k Is NullableConstraintDefinition
                Return If(CType(k, NullableConstraintDefinition).Nullable, "NULL", "NOT NULL")
            Case TypeOf k Is DefaultConstraintDefinition
                Dim d = CType(k, DefaultConstraintDefinition)
                If column Is Nothing Then Return Nothing
                Return "DEFAULT " & tr.Text(d.Expression)
            ' CHECK constraints are not created, so rows that break them are stored, unlike SQL
            ' Server, which rejects such rows.
            Case TypeOf k Is CheckConstraintDefinition
                Return Nothing
        End Select
        Return Nothing
    End Function

    Private Function ColumnSql(tr As Translator, c As ColumnDefinition, meta As List(Of (String, String, SqlType)), ByRef rowversion As String) As String
        ' Adding a computed column with ALTER TABLE ADD ends in this error, unlike SQL Server,
        ' which accepts it.
        If c.DataType Is Nothing Then Throw New SqlError(50000, $"Computed column '{c.ColumnIdentifier.Value}' is not supported by this server.")
        Dim t = SqlType.Parse(tr.TokensText(c.DataType))
        If t Is Nothing Then Throw New SqlError(2715, $"Column, parameter, or variable: Cannot find data type {tr.TokensText(c.DataType)}.")
        Dim col = Translator.Ident(c.ColumnIdentifier.Value)
        Dim sb As New StringBuilder(col & " " & ColumnPgType(t))
        If c.IdentityOptions IsNot Nothing Then
            Dim seed = If(c.IdentityOptions.IdentitySeed IsNot Nothing, tr.TokensText(c.IdentityOptions.IdentitySeed), "1")
            Dim inc = If(c.IdentityOptions.IdentityIncrement IsNot Nothing, tr.TokensText(c.IdentityOptions.IdentityIncrement), "1")
            sb.Append($" GENERATED BY DEFAULT AS IDENTITY (START WITH {seed} INCREMENT BY {inc})")
        End If
        If t.Kind = SqlKind.Timestamp Then sb.Append(" NOT NULL DEFAULT public.standin_rowversion()") : rowversion = c.ColumnIdentifier.Value.ToLowerInvariant()
        If c.DefaultConstraint IsNot Nothing Then sb.Append(" DEFAULT " & tr.Text(c.DefaultConstraint.Expression))
        For Each k In c.Constraints
            Dim x = ConstraintSql(tr, k, col)
            If x IsNot Nothing Then sb.Append(" " & x)
        Next
        ' char(n) and nchar(n) values are kept as given, without SQL Server's padding with spaces
        ' to n characters; only the length limit is checked.
        If ColumnPgType(t) = "citext" AndAlso t.Length > 0 Then sb.Append($" CONSTRAINT {Translator.Ident("len_" & c.ColumnIdentifier.Value)} CHECK (char_length({col}) <= {t.Length})")
        If t.Kind = SqlKind.SmallDateTime Then sb.Append($" CONSTRAINT {Translator.Ident("range_" & c.ColumnIdentifier.Value)} CHECK ({col} BETWEEN '1900-01-01' AND '2079-06-06 23:59')")
        If t.Kind = SqlKind.DateTime Then sb.Append($" CONSTRAINT {Translator.Ident("range_" & c.ColumnIdentifier.Value)} CHECK ({col} >= '1753-01-01')")
        meta.Add((c.ColumnIdentifier.Value.ToLowerInvariant(), c.ColumnIdentifier.Value, t))
        Return sb.ToString()
    End Function

    Private Sub CreateTable(s As CreateTableStatement)
        Dim tr As New Translator(s)
        Dim temp = s.SchemaObjectName.BaseIdentifier.Value.StartsWith("#")
        ' Names starting with ## also become PostgreSQL TEMP tables seen only by this session,
        ' unlike SQL Server's global temporary tables, which other sessions can use.
        Dim name = If(temp, Translator.Ident(s.SchemaObjectName.BaseIdentifier.Value), ObjectName(s.SchemaObjectName))
        Dim parts As New List(Of String)
        Dim meta As New List(Of (String, String, SqlType))
        Dim rowversion As String = Nothing
        Dim computed As New List(Of ColumnDefinition)
        For Each c In s.Definition.ColumnDefinitions
            If c.ComputedColumnExpression IsNot Nothing Then computed.Add(c) : Continue For
            parts.Add(ColumnSql(tr, c, meta, rowversion))
        Next
        For Each k In s.Definition.TableConstraints
            Dim x = ConstraintSql(tr, k)
            If x IsNot Nothing Then parts.Add(x)
        Next
        If temp Then usedTemp = True
        Exec($"CREATE {If(temp, "TEMP ", "")}TABLE {name} ({vbLf}  {String.Join("," & vbLf & "  ", parts)}{vbLf})")
        ' Computed columns are added after the table exists, so they come after every stored
        ' column in the table's column order, unlike SQL Server, which keeps the declared order.
        For Each c In computed
            Dim expr = tr.Text(c.ComputedColumnExpression)
            Dim pgType As String = Nothing
            Using cmd As New NpgsqlCommand($"SELECT ({expr}) FROM {name}", Pg)
                Guarded(cmd, Function()
                                 Using r = cmd.ExecuteReader(Data.CommandBehavior.SchemaOnly)
                                     Dim col = r.GetColumnSchema()(0)
                                     pgType = col.PostgresType.ToString()
                                     meta.Add((c.ColumnIdentifier.Value.ToLowerInvariant(), c.ColumnIdentifier.Value, ResultType(col)))
                                 End Using
                                 Return 0
                             End Function)
            End Using
            Exec($"ALTER TABLE {name} ADD COLUMN {Translator.Ident(c.ColumnIdentifier.Value)} {pgType} GENERATED ALWAYS AS ({expr}) STORED")
        Next
        ' Temporary tables get no standin_columns rows, so Catalog.Lookup finds no declared T-SQL
        ' type for their columns, unlike SQL Server, which keeps declared types for # tables.
        If Not temp Then AfterTable(name, s.SchemaObjectName, meta, rowversion, True)
    End Sub

    Private Sub AfterTable(name As String, n As SchemaObjectName, meta As List(Of (String, String, SqlType)), rowversion As String, isNew As Boolean)
        If rowversion IsNot Nothing Then
            Exec($"CREATE TRIGGER standin_rowversion BEFORE UPDATE ON {name} FOR EACH ROW EXECUTE FUNCTION public.standin_rowversion_trigger('{rowversion}')")
        End If
        If isNew Then Exec($"CREATE TRIGGER standin_changes AFTER INSERT OR UPDATE OR DELETE ON {name} FOR EACH STATEMENT EXECUTE FUNCTION public.standin_note_change()")
        RecordColumns(SchemaOf(n), n.BaseIdentifier.Value, meta, isNew)
    End Sub

    Private Sub RecordColumns(schema As String, table As String, meta As List(Of (String, String, SqlType)), replace As Boolean)
        If replace Then Exec("DELETE FROM public.standin_columns WHERE schema_name = $1 AND table_name = $2", schema, table.ToLowerInvariant())
        Dim i = 0
        For Each m In meta
            i += 1
            Exec("INSERT INTO public.standin_columns VALUES ($1, $2, $3, $4, $5, $6, $7) ON CONFLICT (schema_name, table_name, column_name) DO UPDATE SET sql_type = excluded.sql_type, column_original = excluded.column_original",
                 schema, table.ToLowerInvariant(), m.Item1, table, m.Item2, m.Item3.ToString(), i)
        Next
        catalog.Invalidate()
        catalog.EnsureLoaded(Pg, True)
    End Sub

    Private Sub AlterTableAdd(s As AlterTableAddTableElementStatement)
        Dim tr As New Translator(s)
        Dim name = ObjectName(s.SchemaObjectName)
        Dim meta As New List(Of (String, String, SqlType))
        Dim rowversion As String = Nothing
        For Each c In s.Definition.ColumnDefinitions
            Exec($"ALTER TABLE {name} ADD COLUMN {ColumnSql(tr, c, meta, rowversion)}")
        Next
        For Each k In s.Definition.TableConstraints
            Dim d = TryCast(k, DefaultConstraintDefinition)
            If d IsNot Nothing AndAlso d.Column IsNot Nothing Then
                Exec($"ALTER TABLE {name} ALTER COLUMN {Translator.Ident(d.Column.Value)} SET DEFAULT {tr.Text(d.Expression)}")
                Continue For
            End If
            Dim x = ConstraintSql(tr, k)
            If x IsNot Nothing Then Exec($"ALTER TABLE {name} ADD {x}")
        Next
        If meta.Count > 0 Then AfterTable(name, s.SchemaObjectName, meta, rowversion, False)
    End Sub

    Private Sub CreateIndex(s As CreateIndexStatement)
        Dim tr As New Translator(s)
        Dim table = ObjectName(s.OnName)
        Dim ix = Translator.Ident(s.OnName.BaseIdentifier.Value & "_" & s.Name.Value)
        ' IF NOT EXISTS lets a second index of the same name on the same table pass silently,
        ' unlike SQL Server, which raises an error.
        Dim sql = $"CREATE {If(s.Unique, "UNIQUE ", "")}INDEX IF NOT EXISTS {ix} ON {table} {ColumnList(tr, s.Columns)}"
        If s.IncludeColumns.Count > 0 Then sql &= " INCLUDE " & ColumnList(tr, s.IncludeColumns)
        If s.FilterPredicate IsNot Nothing Then sql &= " WHERE " & tr.Text(s.FilterPredicate)
        Exec(sql)
    End Sub

    Private Sub CreateView(s As ViewStatementBody)
        Dim tr As New Translator(s)
        Dim name = ObjectName(s.SchemaObjectName)
        Dim body = tr.Translate(s.SelectStatement)
        Dim cols = If(s.Columns.Count > 0, " " & ColumnList(tr, s.Columns.Cast(Of TSqlFragment)), "")
        ' An existing view is replaced even by plain CREATE VIEW, unlike SQL Server, which rejects
        ' CREATE VIEW for a name already in use.
        Exec($"DROP VIEW IF EXISTS {name}")
        Exec($"CREATE VIEW {name}{cols} AS {body}")
        Dim meta As New List(Of (String, String, SqlType))
        Using cmd As New NpgsqlCommand(body, Pg)
            Guarded(cmd, Function()
                             Using r = cmd.ExecuteReader(Data.CommandBehavior.SchemaOnly)
                                 Dim d = Describe(r, s.SelectStatement)
                                 For i = 0 To d.Count - 1
                                     Dim orig = If(s.Columns.Count > i, s.Columns(i).Value, d(i).Name)
                                     meta.Add((orig.ToLowerInvariant(), orig, d(i).Type))
                                 Next
                             End Using
                             Return 0
                         End Function)
        End Using
        RecordColumns(SchemaOf(s.SchemaObjectName), s.SchemaObjectName.BaseIdentifier.Value, meta, True)
    End Sub

    Private Shared Function FirstReturn(list As IList(Of TSqlStatement)) As ReturnStatement
        For Each st In list
            If TypeOf st Is ReturnStatement Then Return CType(st, ReturnStatement)
            If TypeOf st Is BeginEndBlockStatement Then
                Dim r = FirstReturn(CType(st, BeginEndBlockStatement).StatementList.Statements)
                If r IsNot Nothing Then Return r
            End If
        Next
        Return Nothing
    End Function

    Private Sub CreateFunction(s As FunctionStatementBody)
        Dim tr As New Translator(s)
        Dim name = ObjectName(s.Name)
        Dim pars As New List(Of String), nulls As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each p In s.Parameters
            Dim t = If(SqlType.Parse(tr.TokensText(p.DataType)), New SqlType(SqlKind.NVarChar))
            Dim pg = FunctionParamType(t)
            pars.Add("p_" & p.VariableName.Value.TrimStart("@"c).ToLowerInvariant() & " " & pg)
            nulls(p.VariableName.Value) = $"CAST(NULL AS {pg})"
        Next
        tr.Variable = Function(v) If(v.StartsWith("@@"), GlobalVariable(v), "p_" & v.TrimStart("@"c).ToLowerInvariant())
        Dim signature = $"{name}({String.Join(", ", pars)})"
        If TypeOf s.ReturnType Is ScalarFunctionReturnType Then
            Dim rt = If(SqlType.Parse(tr.TokensText(CType(s.ReturnType, ScalarFunctionReturnType).DataType)), New SqlType(SqlKind.NVarChar))
            ' Only the first RETURN expression becomes the function body, so DECLARE, SET and IF
            ' statements before it are not run, unlike SQL Server, which runs the whole body.
            Dim ret = FirstReturn(s.StatementList.Statements)
            If ret Is Nothing OrElse ret.Expression Is Nothing Then Throw New SqlError(455, "The last statement included within a function must be a return statement.")
            Dim pgt = If(ColumnPgType(rt) = "citext", "citext", rt.PgType())
            Exec($"CREATE OR REPLACE FUNCTION {signature} RETURNS {pgt} LANGUAGE sql AS $standin${vbLf}SELECT CAST(({tr.Translate(ret.Expression)}) AS {pgt}){vbLf}$standin$")
        ElseIf TypeOf s.ReturnType Is SelectFunctionReturnType Then
            Dim sel = CType(s.ReturnType, SelectFunctionReturnType).SelectStatement
            Dim body = tr.Translate(sel)
            tr.Variable = Function(v) If(v.StartsWith("@@"), GlobalVariable(v), nulls(v))
            Dim probe = tr.Translate(sel)
            Dim cols As New List(Of String)
            Using cmd As New NpgsqlCommand(probe, Pg)
                Guarded(cmd, Function()
                                 Using r = cmd.ExecuteReader(Data.CommandBehavior.SchemaOnly)
                                     For Each c In r.GetColumnSchema()
                                         cols.Add(Translator.Ident(c.ColumnName) & " " & c.PostgresType.ToString())
                                     Next
                                 End Using
                                 Return 0
                             End Function)
            End Using
            Exec($"DROP FUNCTION IF EXISTS {signature}")
            Exec($"CREATE FUNCTION {signature} RETURNS TABLE ({String.Join(", ", cols)}) LANGUAGE sql AS $standin${vbLf}{body}{vbLf}$standin$")
        Else
            Throw New SqlError(50000, "Multi-statement table-valued functions are not supported by this server.")
        End If
    End Sub

    Private batchText As String

    Private Sub CreateProcedure(s As ProcedureStatementBody)
        Dim text = batchText.Substring(s.StartOffset, s.FragmentLength)
        Dim n = s.ProcedureReference.Name
        ' ON CONFLICT replaces a procedure of the same name, so CREATE PROCEDURE on an existing
        ' name succeeds here, unlike SQL Server, which raises an error.
        Exec("INSERT INTO public.standin_routines VALUES ($1, $2, 'P', $3) ON CONFLICT (schema_name, name) DO UPDATE SET definition = excluded.definition",
             SchemaOf(n), n.BaseIdentifier.Value.ToLowerInvariant(), text)
    End Sub

    ''' <summary>AFTER trigger: its statements run in a PostgreSQL statement trigger, whose transition tables are inserted and deleted.</summary>
    Private Sub CreateTrigger(s As TriggerStatementBody)
        If s.TriggerType = TriggerType.InsteadOf Then Throw New SqlError(50000, "INSTEAD OF triggers are not supported by this server.")
        Dim tr As New Translator(s)
        Dim name = ObjectName(s.Name)
        Dim body = String.Join(vbLf, TriggerStatements(s.StatementList.Statements).Select(Function(x) tr.Translate(x) & ";"))
        Exec($"CREATE OR REPLACE FUNCTION {name}() RETURNS trigger LANGUAGE plpgsql AS $standin${vbLf}BEGIN{vbLf}{body}{vbLf}RETURN NULL;{vbLf}END{vbLf}$standin$")
        For Each a In s.TriggerActions
            Dim ev = a.TriggerActionType.ToString().ToUpperInvariant()
            Dim tables = If(a.TriggerActionType = TriggerActionType.Insert, "", "OLD TABLE AS deleted ") & If(a.TriggerActionType = TriggerActionType.Delete, "", "NEW TABLE AS inserted")
            Exec($"CREATE TRIGGER {Translator.Ident(s.Name.BaseIdentifier.Value & "_" & ev)} AFTER {ev} ON {ObjectName(s.TriggerObject.Name)} REFERENCING {tables} FOR EACH STATEMENT EXECUTE FUNCTION {name}()")
        Next
    End Sub

    ''' <summary>The statements a trigger body runs (SET options left out).</summary>
    Private Shared Iterator Function TriggerStatements(list As IList(Of TSqlStatement)) As IEnumerable(Of TSqlStatement)
        For Each st In list
            If TypeOf st Is BeginEndBlockStatement Then
                For Each x In TriggerStatements(CType(st, BeginEndBlockStatement).StatementList.Statements) : Yield x : Next
            ElseIf Not TypeOf st Is PredicateSetStatement Then
                Yield st
            End If
        Next
    End Function

    ''' <summary>CREATE DATABASE (T-SQL or load mode): a PostgreSQL database with the compatibility objects.</summary>
    Public Sub CreateDatabase(name As String, Optional u As String = Nothing, Optional p As String = Nothing)
        If u IsNot Nothing Then user = u : password = p
        Dim pgName = PgDatabaseName(name)
        Using conn As New NpgsqlConnection(ConnString("master"))
            conn.Open()
            Using cmd As New NpgsqlCommand("SELECT 1 FROM pg_database WHERE datname = $1", conn)
                cmd.Parameters.AddWithValue(pgName)
                If cmd.ExecuteScalar() IsNot Nothing Then
                    If u Is Nothing Then Throw New SqlError(1801, $"Database '{name}' already exists. Choose a different database name.")
                    Return
                End If
            End Using
            Using cmd As New NpgsqlCommand($"CREATE DATABASE ""{pgName}"" TEMPLATE template0 ENCODING 'UTF8'", conn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Using conn As New NpgsqlConnection(ConnString(name))
            conn.Open()
            Catalog.EnsureCompat(conn)
        End Using
    End Sub

    ''' <summary>Load mode: one GO-separated batch.</summary>
    Public Sub RunScriptBatch(sql As String)
        statementFailed = False
        Try
            batchText = sql
            RunBatch(sql, New ExecContext())
        Catch ex As SqlError
            Message(True, ex.Number, ex.Severity, ex.Message)
        Catch ex As Exception When TypeOf ex Is PostgresException OrElse TypeOf ex Is NpgsqlException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException
            Dim e = MapError(ex)
            Message(True, e.Number, e.Severity, e.Message)
        End Try
        out = New TdsBuffer() : pendingDone = Nothing
    End Sub

    ''' <summary>Load mode: identity sequences follow the rows the script inserted with explicit ids.</summary>
    Public Sub FinishLoad()
        Dim tables As New List(Of String)
        Using cmd As New NpgsqlCommand("SELECT DISTINCT quote_ident(n.nspname) || '.' || quote_ident(c.relname) FROM pg_attribute a JOIN pg_class c ON c.oid = a.attrelid " &
                                       "JOIN pg_namespace n ON n.oid = c.relnamespace WHERE a.attidentity <> '' AND c.relkind = 'r'", Pg)
            Using r = cmd.ExecuteReader()
                While r.Read() : tables.Add(r.GetString(0)) : End While
            End Using
        End Using
        For Each t In tables
            FixIdentity(t)
        Next
    End Sub
End Class
