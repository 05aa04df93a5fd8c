' Hands out data contexts whose use is timed and logged per calling member. GetDatabaseContext
' creates a TorriTixDataContext, starts a QueryLogger stopwatch for the caller, and assigns the
' logger's Dispose to the context's OnDispose callback. When that callback runs, the elapsed
' milliseconds are logged, but only if the clinic's LogPerfomanceInfo setting is on.
Imports Torritix.Utility
Imports System.Runtime.CompilerServices

Public NotInheritable Class ContextFactory
    Private Sub New()
    End Sub


    Public Shared Function GetDatabaseContext(<CallerMemberName> Optional name As String = Nothing, <CallerFilePath> Optional filePath As String = Nothing, <CallerLineNumber> Optional lineNumber As Integer = Nothing) As TorriTixDataContext
        Dim context As New TorriTixDataContext
        ' The name is passed on explicitly because the logger's own CallerMemberName would
        ' otherwise record GetDatabaseContext instead of the real caller.
        Dim logger As New QueryLogger(context, name)

        context.OnDispose =
            Sub()
                logger.Dispose()
            End Sub

        Return context
    End Function

End Class

NotInheritable Class QueryLogger
    Implements IDisposable

    Private mDataContext As TorriTixDataContext
    Private mStopWatch As New Stopwatch
    Private mCallerName As String

    Public Sub New(dataContext As TorriTixDataContext, <CallerMemberName> Optional name As String = Nothing)
        mDataContext = dataContext
        mCallerName = name
        mStopWatch.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mStopWatch.Stop()
        ' CInt throws OverflowException if the elapsed time ever exceeds Integer.MaxValue
        ' milliseconds, about 24.8 days.
        Dim elapsedMs As Integer = CInt(mStopWatch.ElapsedMilliseconds)
        If Torritix.AppConfig.Settings.Clinic.LogPerfomanceInfo Then Logger.LogPerformance(elapsedMs, mCallerName)
    End Sub
End Class
