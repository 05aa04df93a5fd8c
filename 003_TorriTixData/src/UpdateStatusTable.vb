''' <summary>
''' Reports the latest time SQL Server recorded a user update to any index of each table whose name
''' starts with tbl_, read from the current database's index usage statistics. GetUpdateStatus
''' caches the result on the shared instance and queries again only after more than five seconds.
''' TableNames supplies constant names to compare with TableName.
''' </summary>
Public Class TableNames
	Public Const Task As String = "tbl_Task"
	Public Const RadOrder As String = "tbl_RadOrder"
	Public Const Referral As String = "tbl_Referral"
	Public Const LabOrderWS As String = "tbl_LabOrderWS"

End Class
Public Class UpdateStatusInfo
	Property TableName As String
	Property LastUpdatedAt As Date
End Class

Public Class UpdateStatusTable
	Private Const StatusQuery As String = "
        SELECT 
	        OBJECT_NAME(i.object_id) AS TableName, 
	        MAX(i.last_user_update) AS LastUpdatedAt 
        FROM sys.dm_db_index_usage_stats i
        WHERE 
	        i.database_id = DB_ID() AND 
            i.last_user_update is NOT NULL AND 
            OBJECT_NAME(i.object_id) LIKE 'tbl_%'
        GROUP BY (i.object_id)
    "
	Private m_LastCheck As Date
	Private m_TableStatus As New List(Of UpdateStatusInfo)

	Public Shared ReadOnly Property Instance() As UpdateStatusTable = New UpdateStatusTable

	Private Sub New()
		m_LastCheck = Date.Now.Subtract(TimeSpan.FromDays(1))
	End Sub


	Function GetUpdateStatus() As List(Of UpdateStatusInfo)
		Dim delta = DateTime.Now.Subtract(m_LastCheck)
		' Because m_LastCheck starts a day back, the first call always queries. A call three
		' seconds after the last query returns the cached list unchanged.
		If (delta.TotalSeconds > 5 OrElse m_TableStatus Is Nothing) Then
			m_LastCheck = DateTime.Now
			Using context = ContextFactory.GetDatabaseContext()
				m_TableStatus = context.ExecuteQuery(Of UpdateStatusInfo)(StatusQuery).ToList()
			End Using
		End If

		Return m_TableStatus
	End Function
End Class
