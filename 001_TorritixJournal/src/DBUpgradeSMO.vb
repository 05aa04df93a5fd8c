Imports System.Reflection
Imports System.Threading
Imports Torritix.Common.DevTypes

Namespace Global.Torritix.DBUpgradeSMO

    Public Class UpgradePercentEventArgs
        Inherits EventArgs
        Public Property UpgradeStep As String
    End Class

    Public Class UpgradeCompletedEventArgs
        Inherits EventArgs
        Public Property Successfull As Boolean
        Public Property FailedUpgradeStep As String
        Public Property InnerException As String
    End Class

    Public Class TaskDescriptionChangedEventArgs
        Inherits EventArgs
        Public Sub New(pTaskDescription As String)
            TaskDescription = pTaskDescription
        End Sub
        Public ReadOnly Property TaskDescription As String
    End Class

    Public Class CustomTaskEventEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' The upgrade steps of a database are the SQL scripts embedded in this assembly as
    ''' "Upgrade.&lt;Database&gt;.&lt;step&gt;.sql", run in name order on its connection.
    ''' </summary>
    Friend Module UpgradeScripts
        Public Function PendingSteps(pDatabase As String) As List(Of String)
            Dim prefix = "Upgrade." & pDatabase & "."
            ' Matching anywhere in the name allows for text before the prefix in a resource name,
            ' such as a namespace. The match ignores case, and the trailing dot keeps a database
            ' name from matching a longer one that starts with it.
            Return Assembly.GetExecutingAssembly().GetManifestResourceNames().
                Where(Function(n) n.IndexOf(prefix, StringComparison.OrdinalIgnoreCase) >= 0 AndAlso n.EndsWith(".sql", StringComparison.OrdinalIgnoreCase)).
                OrderBy(Function(n) n).ToList()
        End Function

        Public Sub RunStep(pConnectionString As String, pResource As String)
            Dim script As String
            ' Names come from PendingSteps, so the stream exists for each of them.
            Using s = Assembly.GetExecutingAssembly().GetManifestResourceStream(pResource), r As New IO.StreamReader(s)
                script = r.ReadToEnd()
            End Using
            Using conn As New SqlClient.SqlConnection(pConnectionString)
                conn.Open()
                ' The script is split on lines that hold only GO, in any case; Multiline makes ^
                ' and $ match at each line. For example, "CREATE TABLE T(...)", a GO line, then
                ' "INSERT ..." becomes two batches.
                For Each batch In Text.RegularExpressions.Regex.Split(script, "^\s*GO\s*$", Text.RegularExpressions.RegexOptions.Multiline Or Text.RegularExpressions.RegexOptions.IgnoreCase)
                    ' A trailing GO leaves an empty or whitespace piece, which would otherwise be
                    ' sent as an empty command.
                    If batch.Trim() = "" Then Continue For
                    ' All batches share one open connection; a batch that throws ends the step
                    ' with the earlier batches already applied.
                    Using cmd As New SqlClient.SqlCommand(batch, conn)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            End Using
        End Sub
    End Module

    Public Class DBUpgrade
        Public Event UpgradePercentChange(sender As Object, e As UpgradePercentEventArgs)
        Public Event UpgradeCompleted(sender As Object, e As UpgradeCompletedEventArgs)

        Private ReadOnly m_ConnectionString As String
        Private ReadOnly m_Steps As List(Of String)

        Public Sub New(pConnectionString As String)
            m_ConnectionString = pConnectionString
            ' The steps are fixed for the Clinic database when the object is built, and the
            ' resources are not looked up again.
            m_Steps = PendingSteps(Database.Clinic.ToString())
        End Sub

        Public ReadOnly Property isUpgradeNeeded As Boolean
            Get
                ' True when any Clinic script is embedded.
                Return m_Steps.Count > 0
            End Get
        End Property

        Public Sub StartUpgradeProcess()
            For i = 0 To m_Steps.Count - 1
                ' Each step is announced before it runs, so after a failure the last announced
                ' step is the one that failed.
                RaiseEvent UpgradePercentChange(Me, New UpgradePercentEventArgs With {.UpgradeStep = m_Steps(i)})
                Try
                    RunStep(m_ConnectionString, m_Steps(i))
                Catch ex As Exception
                    ' The first failure ends the run: later steps are skipped, and the completion
                    ' event carries the step name and the exception's message.
                    RaiseEvent UpgradeCompleted(Me, New UpgradeCompletedEventArgs With {.Successfull = False, .FailedUpgradeStep = m_Steps(i), .InnerException = ex.Message})
                    Return
                End Try
            Next
            ' With no steps, this is raised at once with success.
            RaiseEvent UpgradeCompleted(Me, New UpgradeCompletedEventArgs With {.Successfull = True})
        End Sub
    End Class

    ''' <summary>Brings one of the program's databases up to the steps this version ships.</summary>
    Public Class UpgradeCommonJournalDatabaseTask
        Public Event TaskDescriptionChanged(sender As Object, e As TaskDescriptionChangedEventArgs)
        Public Event CustomTaskEvent(sender As Object, e As CustomTaskEventEventArgs)

        Private ReadOnly m_Database As Database

        Public Sub New(pContext As SynchronizationContext, pDatabase As Database, pApplicationType As ApplicationType)
            m_Database = pDatabase
        End Sub

        Private Sub Describe(pText As String)
            RaiseEvent TaskDescriptionChanged(Me, New TaskDescriptionChangedEventArgs(pText))
        End Sub

        ''' <summary>Throws when the database cannot be reached or a step fails.</summary>
        Public Sub Start()
            ' Binaries reads its own saved string, and every other database value uses the clinic
            ' connection.
            Dim connectionString = If(m_Database = Database.Binaries, Torritix.AppConfig.Database.LoadBinariesConnectionString(), Torritix.AppConfig.Database.ExistingConnectionString)
            Describe("Checking database " & m_Database.ToString() & "...")
            ' Opening and closing first makes an unreachable database throw before any step is
            ' described or run.
            Using conn As New SqlClient.SqlConnection(connectionString)
                conn.Open()
            End Using
            Dim steps = PendingSteps(m_Database.ToString())
            For Each stepName In steps
                Describe("Upgrading database " & m_Database.ToString() & ": " & stepName)
                ' A failing step throws out of Start, so the final "up to date" description is
                ' never raised.
                RunStep(connectionString, stepName)
            Next
            Describe("Database " & m_Database.ToString() & " is up to date")
        End Sub
    End Class

End Namespace
