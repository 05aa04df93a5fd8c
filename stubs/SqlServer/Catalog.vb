' Stands in for Microsoft SQL Server: remembers the declared T-SQL type of every column the stand-in created,
' so result sets come back with tinyint, money, nchar, datetime ... as declared, not as PostgreSQL stores them.
Imports System.Collections.Concurrent
Imports Npgsql

Public Class ColumnInfo
    Public Type As SqlType
    Public Name As String
End Class

Public Class Catalog
    Private Shared ReadOnly all As New ConcurrentDictionary(Of String, Catalog)
    Private Shared ReadOnly compatDone As New ConcurrentDictionary(Of String, Boolean)
    Private Shared ReadOnly compatLock As New Object()

    Private generation As Integer = 1
    Private loadedGeneration As Integer
    Private columns As New Dictionary(Of (UInteger, Short), ColumnInfo)
    Private ReadOnly gate As New Object()

    Public Shared Function [For](database As String) As Catalog
        Return all.GetOrAdd(database, Function(k) New Catalog())
    End Function

    ''' <summary>Something changed the declared types: every session reloads before its next statement.</summary>
    Public Sub Invalidate()
        Threading.Interlocked.Increment(generation)
    End Sub

    Public Sub EnsureLoaded(conn As NpgsqlConnection, Optional force As Boolean = False)
        If Not force AndAlso loadedGeneration = generation Then Return
        Dim g = generation
        Dim map As New Dictionary(Of (UInteger, Short), ColumnInfo)
        Using cmd As New NpgsqlCommand("SELECT c.oid, a.attnum, m.sql_type, coalesce(m.column_original, m.column_name) FROM public.standin_columns m " &
                                       "JOIN pg_namespace n ON n.nspname = m.schema_name JOIN pg_class c ON c.relnamespace = n.oid AND c.relname = m.table_name " &
                                       "JOIN pg_attribute a ON a.attrelid = c.oid AND a.attname = m.column_name", conn)
            Using r = cmd.ExecuteReader()
                While r.Read()
                    Dim t = SqlType.Parse(r.GetString(2))
                    If t IsNot Nothing Then map((CUInt(r.GetFieldValue(Of UInteger)(0)), r.GetInt16(1))) = New ColumnInfo With {.Type = t, .Name = r.GetString(3)}
                End While
            End Using
        End Using
        Dim keys As New Dictionary(Of String, String)(StringComparer.Ordinal)
        Using cmd As New NpgsqlCommand("SELECT n.nspname || '.' || c.relname, string_agg(quote_ident(a.attname), ', ' ORDER BY array_position(i.indkey::int2[], a.attnum)) " &
                                       "FROM pg_index i JOIN pg_class c ON c.oid = i.indrelid JOIN pg_namespace n ON n.oid = c.relnamespace " &
                                       "JOIN pg_attribute a ON a.attrelid = c.oid AND a.attnum = ANY(i.indkey) WHERE i.indisprimary GROUP BY 1", conn)
            Using r = cmd.ExecuteReader()
                While r.Read()
                    keys(r.GetString(0)) = r.GetString(1)
                End While
            End Using
        End Using
        Dim tiny As New HashSet(Of String)
        Dim other As New HashSet(Of String)
        For Each c In map.Values
            If c.Type.Kind = SqlKind.TinyInt Then tiny.Add(c.Name.ToLowerInvariant()) Else other.Add(c.Name.ToLowerInvariant())
        Next
        tiny.ExceptWith(other)
        SyncLock gate
            primaryKeys = keys
            tinyNames = tiny
            columns = map
            loadedGeneration = g
        End SyncLock
    End Sub

    Private tinyNames As New HashSet(Of String)
    Private primaryKeys As New Dictionary(Of String, String)

    ''' <summary>The quoted primary-key columns of "schema.table" (lower case), or Nothing.</summary>
    Public Function PrimaryKey(table As String) As String
        Dim k As String = Nothing
        primaryKeys.TryGetValue(table, k)
        Return k
    End Function

    ''' <summary>A column of this name is declared tinyint (and no column of that name is anything else).</summary>
    Public Function IsTinyInt(name As String) As Boolean
        Return tinyNames.Contains(name)
    End Function

    Public Function Lookup(tableOid As UInteger, attnum As Short) As ColumnInfo
        Dim c As ColumnInfo = Nothing
        columns.TryGetValue((tableOid, attnum), c)
        Return c
    End Function

    ''' <summary>Creates the compatibility objects (compat.sql) in a database once per process when they are missing or old.</summary>
    Public Shared Sub EnsureCompat(conn As NpgsqlConnection)
        Dim db = conn.Database
        If compatDone.ContainsKey(db) Then Return
        SyncLock compatLock
            If compatDone.ContainsKey(db) Then Return
            Dim version As Object = 0
            Using cmd As New NpgsqlCommand("SELECT to_regproc('public.standin_compat_version') IS NOT NULL", conn)
                If CBool(cmd.ExecuteScalar()) Then
                    Using v As New NpgsqlCommand("SELECT public.standin_compat_version()", conn)
                        version = v.ExecuteScalar()
                    End Using
                End If
            End Using
            If CInt(version) < CompatVersion Then
                Dim sql = File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "compat.sql"))
                Try
                    Using t = conn.BeginTransaction()
                        Using cmd As New NpgsqlCommand("SELECT pg_advisory_xact_lock(1433)", conn, t)
                            cmd.ExecuteNonQuery()
                        End Using
                        Using cmd As New NpgsqlCommand(sql, conn, t)
                            cmd.ExecuteNonQuery()
                        End Using
                        t.Commit()
                    End Using
                Catch ex As PostgresException When CInt(version) > 0
                    Console.WriteLine($"{DateTime.Now:s} compat.sql failed in {db}, keeping version {version}: {ex.Message}")
                End Try
                conn.ReloadTypes()
            End If
            compatDone(db) = True
        End SyncLock
    End Sub

    Private Shared ReadOnly pruned As New ConcurrentDictionary(Of String, DateTime)

    ''' <summary>Keeps only the latest change row per table (at most every ten minutes per database).</summary>
    Public Shared Sub PruneChanges(conn As NpgsqlConnection)
        Dim last As DateTime
        If pruned.TryGetValue(conn.Database, last) AndAlso (DateTime.UtcNow - last).TotalMinutes < 10 Then Return
        pruned(conn.Database) = DateTime.UtcNow
        Using cmd As New NpgsqlCommand("DELETE FROM public.standin_table_changes c WHERE c.last_user_update < " &
                                       "(SELECT max(x.last_user_update) FROM public.standin_table_changes x WHERE x.table_oid = c.table_oid)", conn)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Const CompatVersion As Integer = 5
End Class
