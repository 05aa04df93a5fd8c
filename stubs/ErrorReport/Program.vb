' Stands in for the error-report service (Torritix.Logging.Error.SendExceptionFeedback posts its form fields here):
' an HTTP listener on 127.0.0.1 that stores each report it receives as a text file (and the screenshot as a .png)
' in a folder, and answers with the report's number.
Imports System.Net

Module Program

    Function Main(args As String()) As Integer
        Dim settings = ReadSettings()
        Dim port = If(Environment.GetEnvironmentVariable("TORRITIX_ERRORREPORT_PORT"), settings("Port"))
        Dim folder = If(Environment.GetEnvironmentVariable("TORRITIX_ERRORREPORT_DIR"), settings("Folder"))
        Directory.CreateDirectory(folder)
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Console.WriteLine("Error-report stand-in on 127.0.0.1:" & port & settings("Path") & ", reports in " & folder)
        Do
            Dim context = listener.GetContext()
            Try
                Answer(context, settings("Path"), folder)
            Catch ex As Exception
                Console.WriteLine(ex.ToString())
            End Try
        Loop
    End Function

    Private Sub Answer(pContext As HttpListenerContext, pPath As String, pFolder As String)
        Dim request = pContext.Request
        Dim status = 200
        Dim text As String
        If request.HttpMethod <> "POST" OrElse Not request.Url.AbsolutePath.TrimEnd("/"c).Equals(pPath, StringComparison.OrdinalIgnoreCase) Then
            status = 404
            text = "Not found"
        Else
            Dim body As String
            Using reader As New StreamReader(request.InputStream, Encoding.UTF8)
                body = reader.ReadToEnd()
            End Using
            Dim fields = Web.HttpUtility.ParseQueryString(body)
            Dim id = Date.UtcNow.ToString("yyyyMMdd-HHmmss-fff") & "-" & Guid.NewGuid().ToString("N").Substring(0, 6)
            Dim report As New StringBuilder()
            For Each key As String In fields.AllKeys
                If key = "screenshot" Then Continue For
                report.Append(key).Append(": ").AppendLine(fields(key))
            Next
            File.WriteAllText(Path.Combine(pFolder, "report-" & id & ".txt"), report.ToString())
            If Not String.IsNullOrEmpty(fields("screenshot")) Then
                File.WriteAllBytes(Path.Combine(pFolder, "report-" & id & ".png"), Convert.FromBase64String(fields("screenshot")))
            End If
            Console.WriteLine("report " & id & ": " & fields("summary") & " " & fields("description"))
            text = "Error report " & id & " received. Thank you."
        End If
        Dim bytes = Encoding.UTF8.GetBytes(text)
        pContext.Response.StatusCode = status
        pContext.Response.ContentType = "text/plain; charset=utf-8"
        pContext.Response.OutputStream.Write(bytes, 0, bytes.Length)
        pContext.Response.Close()
    End Sub

    Private Function ReadSettings() As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String) From {{"Port", "14381"}, {"Path", "/errorreports"}, {"Folder", "/tmp/torritix-errorreports"}}
        Dim file = Path.Combine(AppContext.BaseDirectory, "ErrorReportStandIn.settings")
        If IO.File.Exists(file) Then
            For Each line In IO.File.ReadAllLines(file)
                Dim i = line.IndexOf("="c)
                If i > 0 Then result(line.Substring(0, i).Trim()) = line.Substring(i + 1).Trim()
            Next
        End If
        Return result
    End Function

End Module
