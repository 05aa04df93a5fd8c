' Stands in for Microsoft SQL Server: entry point of the TDS -> PostgreSQL stand-in.
' `SqlServerStandIn` listens; `SqlServerStandIn --load file.sql --database "TorriTix Clinic"` runs a script
' (batches split on GO lines) through the same translation, creating the database when it is absent;
' `SqlServerStandIn --create --database "TorriTix Binaries"` only creates the database.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Npgsql

Public Class Settings
    Public Port As Integer = 14330
    Public PostgresHost As String = "127.0.0.1"
    Public PostgresPort As Integer = 55432

    Public Shared Function Load() As Settings
        Dim s As New Settings()
        Dim file = Path.Combine(AppContext.BaseDirectory, "SqlServerStandIn.settings")
        If IO.File.Exists(file) Then
            For Each line In IO.File.ReadAllLines(file)
                Dim p = line.IndexOf("="c)
                If line.StartsWith("#") OrElse p < 0 Then Continue For
                Dim k = line.Substring(0, p).Trim(), v = line.Substring(p + 1).Trim()
                Select Case k
                    Case "Port" : s.Port = CInt(v)
                    Case "PostgresHost" : s.PostgresHost = v
                    Case "PostgresPort" : s.PostgresPort = CInt(v)
                End Select
            Next
        End If
        Dim env = Environment.GetEnvironmentVariable("TORRITIX_TDS_PORT")
        If Not String.IsNullOrEmpty(env) Then s.Port = CInt(env)
        env = Environment.GetEnvironmentVariable("TORRITIX_PG_PORT")
        If Not String.IsNullOrEmpty(env) Then s.PostgresPort = CInt(env)
        Return s
    End Function
End Class

Module Program
    Function Main(args As String()) As Integer
        Dim settings = SqlServerStandIn.Settings.Load()
        If args.Contains("--create") Then
            Dim s As New Session(Nothing, settings)
            s.CreateDatabase(If(ArgValue(args, "--database"), "TorriTix Clinic"), If(ArgValue(args, "--user"), "torritix"), If(ArgValue(args, "--password"), "torritix"))
            Return 0
        End If
        Dim load = ArgValue(args, "--load")
        If load IsNot Nothing Then
            Return LoadScript(settings, load, If(ArgValue(args, "--database"), "TorriTix Clinic"),
                              If(ArgValue(args, "--user"), "torritix"), If(ArgValue(args, "--password"), "torritix"))
        End If
        ' Binds only the loopback address, on port 14330 unless the settings file or
        ' TORRITIX_TDS_PORT says otherwise, where SQL Server listens by default on 1433, so
        ' clients on other machines cannot connect.
        Dim listener As New TcpListener(IPAddress.Loopback, settings.Port)
        listener.Start()
        Console.WriteLine($"{DateTime.Now:s} SQL Server stand-in listening on 127.0.0.1:{settings.Port}, PostgreSQL at {settings.PostgresHost}:{settings.PostgresPort}")
        Do
            Dim client = listener.AcceptTcpClient()
            client.NoDelay = True
            Dim session As New Session(client, settings)
            Dim t As New Thread(AddressOf session.Run) With {.IsBackground = True}
            t.Start()
        Loop
    End Function

    Private Function ArgValue(args As String(), name As String) As String
        Dim i = Array.IndexOf(args, name)
        If i >= 0 AndAlso i + 1 < args.Length Then Return args(i + 1)
        Return Nothing
    End Function

    Private Function LoadScript(settings As Settings, file As String, database As String, user As String, password As String) As Integer
        Dim s As New Session(Nothing, settings)
        Dim failures = 0
        s.OnError = Sub(m)
                        failures += 1
                        Console.Error.WriteLine(m)
                    End Sub
        s.CreateDatabase(database, user, password)
        s.LoginDirect(user, password, database)
        Dim text = IO.File.ReadAllText(file)
        ' A GO line with a repeat count, such as GO 5, which SQL Server's script tools accept,
        ' does not match this pattern and stays inside the batch text.
        Dim batches = Regex.Split(text, "^[ \t]*GO[ \t]*(?:--.*)?\r?$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
        Dim n = 0
        For Each b In batches
            If b.Trim() = "" Then Continue For
            n += 1
            Dim before = failures
            s.RunScriptBatch(b)
            If failures > before Then Console.Error.WriteLine($"  in batch {n}: {b.Trim().Split(ChrW(10))(0)}")
        Next
        s.FinishLoad()
        Console.WriteLine($"{file}: {n} batches, {failures} errors")
        Return If(failures = 0, 0, 1)
    End Function
End Module
