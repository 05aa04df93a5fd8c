' Maps rows of the database view dbo.View_JournalDenormalized_NO for reading through LINQ to SQL.
' LINQ to SQL copies each column directly into the private field named by Storage, and each setter
' overwrites its field only when the new value differs. No member is marked IsPrimaryKey, so the
' class cannot be used to submit inserts, updates or deletes. It raises no change events, so edits
' to an instance stay in memory.
Imports System.Data.Linq.Mapping

<global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.View_JournalDenormalized_NO")>  _
Public Class View_JournalDenormalized_NO
	
	Private _col_ID As Integer
	
	''' <summary>
	''' The value is text of up to 72 characters rather than a number, so sorting on it is textual:
	''' for example, "10" sorts before "9".
	''' </summary>
	Private _col_JournalID As String
	
	Private _col_Status As String
	
	Private _col_AnimalID As Integer
	
	Private _col_DepartmentID As Integer
	
	''' <summary>
	''' This is a plain Integer, unlike the nullable user IDs of the other views. If the view
	''' returned NULL here, LINQ to SQL would throw while materializing the row.
	''' </summary>
	Private _col_UserID As Integer
	
	''' <summary>
	''' Unlike col_RDate and col_UDate, this date can be NULL and then reads as Nothing. The two
	''' non-null dates instead default to Date.MinValue on a new instance.
	''' </summary>
	Private _col_Date As System.Nullable(Of Date)
	
	Private _col_RDate As Date
	
	Private _col_Student As String
	
	Private _col_UDate As Date
	
	''' <summary>
	''' Nothing when the row has no visit ID.
	''' </summary>
	Private _col_VisitID As System.Nullable(Of Integer)
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' IsDbGenerated marks this value as produced by the database. AutoSync.Always tells LINQ to
	''' SQL to read it back after inserts and updates instead of sending it from the field.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.Always, DbType:="Int NOT NULL IDENTITY", IsDbGenerated:=true)>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			If ((Me._col_ID = value)  _
						= false) Then
				Me._col_ID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalID", DbType:="NVarChar(72)")>  _
	Public Property col_JournalID() As String
		Get
			Return Me._col_JournalID
		End Get
		Set
			If (String.Equals(Me._col_JournalID, value) = false) Then
				Me._col_JournalID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Status", DbType:="NVarChar(50)")>  _
	Public Property col_Status() As String
		Get
			Return Me._col_Status
		End Get
		Set
			If (String.Equals(Me._col_Status, value) = false) Then
				Me._col_Status = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AnimalID", DbType:="Int NOT NULL")>  _
	Public Property col_AnimalID() As Integer
		Get
			Return Me._col_AnimalID
		End Get
		Set
			If ((Me._col_AnimalID = value)  _
						= false) Then
				Me._col_AnimalID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DepartmentID", DbType:="Int NOT NULL")>  _
	Public Property col_DepartmentID() As Integer
		Get
			Return Me._col_DepartmentID
		End Get
		Set
			If ((Me._col_DepartmentID = value)  _
						= false) Then
				Me._col_DepartmentID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")>  _
	Public Property col_UserID() As Integer
		Get
			Return Me._col_UserID
		End Get
		Set
			If ((Me._col_UserID = value)  _
						= false) Then
				Me._col_UserID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Date", DbType:="DateTime")>  _
	Public Property col_Date() As System.Nullable(Of Date)
		Get
			Return Me._col_Date
		End Get
		Set
			' Nullable.Equals makes Nothing over Nothing a no-op and compares the dates when both
			' hold values.
			If (Me._col_Date.Equals(value) = false) Then
				Me._col_Date = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime NOT NULL")>  _
	Public Property col_RDate() As Date
		Get
			Return Me._col_RDate
		End Get
		Set
			If ((Me._col_RDate = value)  _
						= false) Then
				Me._col_RDate = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Student", DbType:="NVarChar(50)")>  _
	Public Property col_Student() As String
		Get
			Return Me._col_Student
		End Get
		Set
			' The comparison is ordinal and case-sensitive, so a change of letter case alone still
			' counts as a change and is written.
			If (String.Equals(Me._col_Student, value) = false) Then
				Me._col_Student = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UDate", DbType:="DateTime NOT NULL")>  _
	Public Property col_UDate() As Date
		Get
			Return Me._col_UDate
		End Get
		Set
			If ((Me._col_UDate = value)  _
						= false) Then
				Me._col_UDate = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_VisitID", DbType:="Int")>  _
	Public Property col_VisitID() As System.Nullable(Of Integer)
		Get
			Return Me._col_VisitID
		End Get
		Set
			If (Me._col_VisitID.Equals(value) = false) Then
				Me._col_VisitID = value
			End If
		End Set
	End Property
	
End Class
