Imports System.IO

Namespace Torritix.Logging

    ''' <summary>The local error log: one block per error in ErrorLog.txt under the user's application data folder.</summary>
    Public NotInheritable Class [Error]

        Private Sub New()
        End Sub

        Private Shared ReadOnly SyncRoot As New Object

        Public Shared ReadOnly Property ErrorLogPath As String
            Get
                Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TorriTix", "ErrorLog.txt")
            End Get
        End Property

        Public Shared Sub WriteToErrorLog(pUserId As Integer, pUserName As String, pMessage As String, pDetails As String)
            Try
                SyncLock SyncRoot
                    Directory.CreateDirectory(Path.GetDirectoryName(ErrorLogPath))
                    File.AppendAllText(ErrorLogPath, String.Format("{0:yyyy-MM-dd HH:mm:ss}  user {1} ({2}){3}{4}{3}{5}{3}{3}",
                                                                   DateTime.Now, pUserId, pUserName, Environment.NewLine, pMessage, pDetails))
                End SyncLock
            Catch ex As IOException
            Catch ex As UnauthorizedAccessException
            End Try
        End Sub

        Public Shared Sub WriteToErrorLog(pException As Exception)
            If pException Is Nothing Then Return
            WriteToErrorLog(Torritix.Security.User.UserId, Torritix.Security.User.UserName, pException.Message, pException.ToString())
        End Sub

    End Class

End Namespace
