Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Threading

Namespace Torritix.SQLChangeNotificationServiceLib

    ''' <summary>
    ''' Tells its owner when rows of a table (or one row, RowID > 0) changed: polls tbl_ChangeNotifications of the clinic database
    ''' every PollInterval milliseconds and raises SubscriptionHasChanged once when a newer entry appears, then stops.
    ''' </summary>
    Public Class SQLChangeNotificationService
        Inherits Component

        ''' <summary>
        ''' Raised at most once per Start. When a synchronization context was captured, it is raised
        ''' on that context's thread.
        ''' </summary>
        Public Event SubscriptionHasChanged()

        ''' <summary>
        ''' Nothing while stopped; IsRunning and Poll test it under m_Lock.
        ''' </summary>
        Private m_Timer As Timer
        ''' <summary>
        ''' The value -1 means no baseline has been read yet, so the first successful poll only
        ''' records the current maximum.
        ''' </summary>
        Private m_LastId As Integer = -1
        ''' <summary>
        ''' Captured at construction, so a service created on the UI thread raises its event there.
        ''' </summary>
        Private ReadOnly m_Context As SynchronizationContext
        ''' <summary>
        ''' Guards m_Timer and m_LastId between thread-pool timer callbacks and Start or
        ''' CancelSubscription.
        ''' </summary>
        Private ReadOnly m_Lock As New Object

        Public Sub New(pContainer As IContainer)
            Me.New()
            If pContainer IsNot Nothing Then pContainer.Add(Me)
        End Sub

        Public Sub New()
            m_Context = SynchronizationContext.Current
        End Sub

        Public Sub New(pTableName As String, Optional pRowID As Integer = -1, Optional pPollInterval As Integer = 30000)
            Me.New()
            TableName = pTableName
            RowID = pRowID
            PollInterval = pPollInterval
            ' This constructor starts watching at once.
            Start()
        End Sub

        Public Property TableName As String
        Public Property RowID As Integer = -1
        Public Property PollInterval As Integer = 30000

        Public ReadOnly Property IsRunning As Boolean
            Get
                Return m_Timer IsNot Nothing
            End Get
        End Property

        ''' <summary>Starts watching from now on.</summary>
        Public Sub Start()
            SyncLock m_Lock
                ' Does nothing while already running or while no table is set.
                If m_Timer IsNot Nothing OrElse String.IsNullOrEmpty(TableName) Then Return
                ' Resetting the baseline means changes made before Start do not count.
                m_LastId = -1
                ' A due time of 0 runs the first poll immediately, which records the baseline.
                m_Timer = New Timer(AddressOf Poll, Nothing, 0, PollInterval)
            End SyncLock
        End Sub

        Public Sub CancelSubscription()
            SyncLock m_Lock
                If m_Timer IsNot Nothing Then
                    m_Timer.Dispose()
                    m_Timer = Nothing
                End If
            End SyncLock
        End Sub

        ''' <summary>
        ''' Example: with baseline 120, a read of 125 records 125, stops the timer and raises the
        ''' event, while a read of 120 changes nothing.
        ''' </summary>
        Private Sub Poll(state As Object)
            Dim latest As Integer
            Try
                ' The query runs outside the lock, so a slow database does not block Start or
                ' CancelSubscription.
                latest = ReadLatestId()
            Catch ex As SqlException
                ' A failed read is skipped, and the next tick tries again.
                Return
            Catch ex As InvalidOperationException
                Return
            End Try
            Dim changed As Boolean
            SyncLock m_Lock
                ' If the subscription was cancelled while the query ran, the result is dropped.
                If m_Timer Is Nothing Then Return
                If m_LastId < 0 Then
                    m_LastId = latest
                ElseIf latest > m_LastId Then
                    m_LastId = latest
                    changed = True
                    ' Watching stops after the first change; to watch again the owner calls Start,
                    ' which takes a fresh baseline.
                    m_Timer.Dispose()
                    m_Timer = Nothing
                End If
            End SyncLock
            If Not changed Then Return
            If m_Context IsNot Nothing Then
                m_Context.Post(Sub(o) RaiseEvent SubscriptionHasChanged(), Nothing)
            Else
                RaiseEvent SubscriptionHasChanged()
            End If
        End Sub

        Private Function ReadLatestId() As Integer
            ' ISNULL yields 0 when no entry exists. RowID > 0 narrows the query to one row, and
            ' both values go in as parameters.
            Dim sql = "SELECT ISNULL(MAX(col_ID), 0) FROM dbo.tbl_ChangeNotifications WHERE col_TableName = @table" & If(RowID > 0, " AND col_RowID = @row", "")
            Using cn As New SqlConnection(Torritix.AppConfig.Database.ExistingConnectionString), cmd As New SqlCommand(sql, cn)
                cmd.Parameters.AddWithValue("@table", TableName)
                If RowID > 0 Then cmd.Parameters.AddWithValue("@row", RowID)
                cn.Open()
                Return Convert.ToInt32(cmd.ExecuteScalar())
            End Using
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            ' Disposing stops the timer, so no further poll or event follows.
            If disposing Then CancelSubscription()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
