Imports System.IO

Namespace Torritix.Logging

    ''' <summary>The local error log: one block per error in ErrorLog.txt under the user's application data folder.</summary>
    Public NotInheritable Class [Error]

        ''' <summary>
        ''' The constructor is private, so the class cannot be instantiated and is used only through
        ''' its shared members.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Lets only one thread of this process append at a time, so blocks written by concurrent
        ''' callers do not interleave in the file.
        ''' </summary>
        Private Shared ReadOnly SyncRoot As New Object

        Public Shared ReadOnly Property ErrorLogPath As String
            Get
                ' The path is rebuilt on each read, in the form
                ' ApplicationData\TorriTix\ErrorLog.txt.
                Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TorriTix", "ErrorLog.txt")
            End Get
        End Property

        ''' <summary>
        ''' Appends one block: a local-time header such as "2024-01-31 14:05:09  user 7 (admin)",
        ''' then the message line, the details, and a blank line as separator. An IO or access
        ''' failure is dropped silently, so a failed log write does not reach the caller.
        ''' </summary>
        Public Shared Sub WriteToErrorLog(pUserId As Integer, pUserName As String, pMessage As String, pDetails As String)
            Try
                SyncLock SyncRoot
                    ' AppendAllText does not create folders, so the folder is created first. This
                    ' is a no-op when it already exists.
                    Directory.CreateDirectory(Path.GetDirectoryName(ErrorLogPath))
                    File.AppendAllText(ErrorLogPath, String.Format("{0:yyyy-MM-dd HH:mm:ss}  user {1} ({2}){3}{4}{3}{5}{3}{3}",
                                                                   DateTime.Now, pUserId, pUserName, Environment.NewLine, pMessage, pDetails))
                End SyncLock
            Catch ex As IOException
            Catch ex As UnauthorizedAccessException
            End Try
        End Sub

        Public Shared Sub WriteToErrorLog(pException As Exception)
            ' With no exception there is nothing to log. Otherwise the current session user is
            ' used, which is id 0 and an empty name after User.SignOut.
            If pException Is Nothing Then Return
            WriteToErrorLog(Torritix.Security.User.UserId, Torritix.Security.User.UserName, pException.Message, pException.ToString())
        End Sub

        ''' <summary>
        ''' Sends an error report (with screenshot) to the error report service at My.Settings.ErrorReportServiceUrl (HTTP POST, form fields).
        ''' The report is written to the local error log in any case.
        ''' </summary>
        Public Shared Function SendExceptionFeedback(pSummary As String, pVersion As String, pBuildNo As String, pUserNotes As String, pDescription As String,
                                                     pStackTrace As String, pScreenshot As Byte(), pSystemInfo As String, pUserAndOrganization As String,
                                                     pLicenseKey As String, pLastPatch As Object) As ExceptionStatus
            ' The local entry is written before the upload is tried, so the report is kept even
            ' when the service cannot be reached.
            WriteToErrorLog(Torritix.Security.User.UserId, Torritix.Security.User.UserName, pSummary & " " & pVersion & ": " & pDescription, pStackTrace)
            ' A missing screenshot is sent as an empty field. Convert.ToString turns a Nothing
            ' pLastPatch into an empty string.
            Dim fields As New Collections.Specialized.NameValueCollection From {
                {"summary", pSummary}, {"version", pVersion}, {"build", pBuildNo}, {"notes", pUserNotes}, {"description", pDescription},
                {"stacktrace", pStackTrace}, {"systeminfo", pSystemInfo}, {"user", pUserAndOrganization}, {"licensekey", pLicenseKey},
                {"lastpatch", Convert.ToString(pLastPatch)}, {"screenshot", If(pScreenshot Is Nothing, String.Empty, Convert.ToBase64String(pScreenshot))}}
            Try
                Using client As New Net.WebClient()
                    ' The fields are posted as a URL-encoded form, and the response bytes are
                    ' decoded as UTF-8 and returned as the status message.
                    Dim answer = Text.Encoding.UTF8.GetString(client.UploadValues(Global.My.Settings.ErrorReportServiceUrl, "POST", fields))
                    Return New ExceptionStatus(True, answer)
                End Using
            Catch ex As Net.WebException
                ' Only WebException becomes a failed status; any other exception reaches the
                ' caller.
                Return New ExceptionStatus(False, ex.Message)
            End Try
        End Function

    End Class

    ''' <summary>The outcome of sending an error report.</summary>
    Public Class ExceptionStatus
        Public Sub New(pSuccessfullySubmitted As Boolean, pMessage As String)
            SuccessfullySubmitted = pSuccessfullySubmitted
            Message = pMessage
        End Sub
        Public ReadOnly Property SuccessfullySubmitted As Boolean
        Public ReadOnly Property Message As String
    End Class

End Namespace
