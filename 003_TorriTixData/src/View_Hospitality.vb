' Maps each row of the database view dbo.View_Hospitality to an object for LINQ to SQL queries.
' LINQ to SQL writes each column straight into the private field named by its Storage argument
' when it materializes a row, so the setters run only when application code assigns a value. No
' member is marked IsPrimaryKey, so a DataContext will not insert, update or delete through this
' class. The class also raises no change notifications.
Imports System.Data.Linq.Mapping

<global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.View_Hospitality")>  _
Public Class View_Hospitality
	
	Private _col_ID As Integer
	
	Private _col_AnimalID As Integer
	
	Private _col_Comment As String
	
	Private _col_BoxName As String
	
	Private _col_StableName As String
	
	Private _col_StartDate As Date
	
	Private _col_EndDate As System.Nullable(Of Date)
	
	''' <summary>
	''' This value is read from the view as stored. Nothing in this class computes it from
	''' col_StartDate, so it does not advance on an object that stays loaded.
	''' </summary>
	Private _col_DaysSinceAdmission As System.Nullable(Of Integer)
	
	''' <summary>
	''' Nothing when the view returns NULL for the user.
	''' </summary>
	Private _col_UserID As System.Nullable(Of Integer)
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", DbType:="Int NOT NULL")>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			' The setter skips the write when the value is unchanged. Date equality compares
			' ticks, so two values on the same day but at different times count as different.
			If ((Me._col_ID = value)  _
						= false) Then
				Me._col_ID = value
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>  _
	Public Property col_Comment() As String
		Get
			Return Me._col_Comment
		End Get
		Set
			' String.Equals is ordinal and case-sensitive and treats two Nothing values as equal.
			' Replacing "Box a" with "box a" is stored, but assigning Nothing over Nothing is
			' skipped.
			If (String.Equals(Me._col_Comment, value) = false) Then
				Me._col_Comment = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' CanBeNull:=false tells LINQ to SQL that the column is never NULL. The setter itself still
	''' accepts Nothing and does not enforce the 50-character limit.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BoxName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_BoxName() As String
		Get
			Return Me._col_BoxName
		End Get
		Set
			If (String.Equals(Me._col_BoxName, value) = false) Then
				Me._col_BoxName = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_StableName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_StableName() As String
		Get
			Return Me._col_StableName
		End Get
		Set
			If (String.Equals(Me._col_StableName, value) = false) Then
				Me._col_StableName = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_StartDate", DbType:="DateTime NOT NULL")>  _
	Public Property col_StartDate() As Date
		Get
			Return Me._col_StartDate
		End Get
		Set
			If ((Me._col_StartDate = value)  _
						= false) Then
				Me._col_StartDate = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_EndDate", DbType:="DateTime")>  _
	Public Property col_EndDate() As System.Nullable(Of Date)
		Get
			Return Me._col_EndDate
		End Get
		Set
			' Nullable.Equals treats two empty values as equal and otherwise compares the held
			' dates, so assigning Nothing to an already empty end date does nothing.
			If (Me._col_EndDate.Equals(value) = false) Then
				Me._col_EndDate = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DaysSinceAdmission", DbType:="Int")>  _
	Public Property col_DaysSinceAdmission() As System.Nullable(Of Integer)
		Get
			Return Me._col_DaysSinceAdmission
		End Get
		Set
			If (Me._col_DaysSinceAdmission.Equals(value) = false) Then
				Me._col_DaysSinceAdmission = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As System.Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
			If (Me._col_UserID.Equals(value) = false) Then
				Me._col_UserID = value
			End If
		End Set
	End Property
	
End Class
