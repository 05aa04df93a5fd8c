' Keeps a process-wide, in-memory cache of change-notification rows and serves filtered views of
' it. Each GetChanges call first runs SyncChanges, which asks GetNewChanges for rows updated since
' the previous fetch and not made by the current user. SyncChanges then merges those rows into
' m_Items by ID. m_LastCheck starts one day back, so the first call loads the last day of changes;
' later calls only fetch newer ones.
Imports Torritix.Security

Public Class ChangeNotificationInfo
	Property ID As Integer
	Property TableName As String
	Property RowID As Integer
	Property Operation As OperationEnum
	Property LastUpdatedAt As Date
End Class

Public Class ChangeNotificationTable
	''' <summary>
	''' The column aliases match the ChangeNotificationInfo property names so each row maps onto
	''' one; {0} and {1} are filled from m_LastCheck and the current user ID passed to ExecuteQuery.
	''' </summary>
	Private Const StatusQuery As String = "
        Select col_ID As ID, 
                col_TableName As TableName, 
                col_RowID As RowID, 
                col_Operation As Operation,
                col_UpdatedAt As LastUpdatedAt
        From tbl_ChangeNotifications 
        Where col_UpdatedAt >= {0} And col_UserID <> {1}
    "
	Private m_LastCheck As Date
	Private m_EmptyList As New List(Of ChangeNotificationInfo)
	Private m_Items As New List(Of ChangeNotificationInfo)

	Public Shared ReadOnly Property Instance() As ChangeNotificationTable = New ChangeNotificationTable

	Private Sub New()
		m_LastCheck = Date.Now.Subtract(TimeSpan.FromDays(1))
	End Sub


	Function GetChanges(pSince As Date, Optional pTable As String = "") As List(Of ChangeNotificationInfo)
		SyncChanges()
		SyncLock Me
			Return (From e In m_Items Where e.LastUpdatedAt >= pSince AndAlso
										  (e.TableName = pTable OrElse pTable = "") Select e).ToList()
		End SyncLock
	End Function

	Function GetChanges(pSince As Date, pTable() As String) As List(Of ChangeNotificationInfo)
		SyncChanges()
		SyncLock Me
			Return (From e In m_Items Where e.LastUpdatedAt >= pSince AndAlso
										  pTable.Contains(e.TableName) Select e).ToList()
		End SyncLock
	End Function

	Private Sub SyncChanges()
		Dim changes As List(Of ChangeNotificationInfo)

		SyncLock Me
			changes = GetNewChanges()

			For Each item In changes
				' A row already cached under the same ID is replaced in place, so a later update
				' to that notification overwrites its older copy instead of adding a duplicate.
				Dim index = m_Items.FindIndex(Function(e) e.ID = item.ID)
				If (index > -1) Then
					m_Items(index) = item
					Continue For
				End If

				m_Items.Add(item)
			Next
		End SyncLock
	End Sub

	Private Function GetNewChanges() As List(Of ChangeNotificationInfo)
		Try
			Using context = ContextFactory.GetDatabaseContext()
				' The time is taken before the query runs, so the next window starts no later than
				' this query did and changes written while it runs are fetched next time.
				Dim now = DateTime.Now
				Dim changes = context.ExecuteQuery(Of ChangeNotificationInfo)(StatusQuery, m_LastCheck, User.UserId).ToList()
				m_LastCheck = now
				Return changes
			End Using
		Catch ex As Exception

		End Try

		Return m_EmptyList
	End Function
End Class
