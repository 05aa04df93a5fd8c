Option Strict On
Option Explicit On


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_ProgLog")>  _
Public Class tbl_ProgLog
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_UserID As Global.System.Nullable(Of Integer)
	
	Private _col_Comment As String
	
	Private _col_Employee As String
	
	Private _col_HeadLine As String
	
	Private _col_HelpDocumentCheckByEmployee As String
	
	Private _col_IsDataChanged As Integer
	
	Private _col_IsVisibleOnChangeList As Integer
	
	Private _col_QualityCheckByEmployee As String
	
	Private _col_RDate As Date
	
	Private _col_TableName As String
	
	Private _col_UserComment As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			If ((Me._col_ID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As Global.System.Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
			If (Me._col_UserID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>  _
	Public Property col_Comment() As String
		Get
			Return Me._col_Comment
		End Get
		Set
			If (String.Equals(Me._col_Comment, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Comment = value
				Me.SendPropertyChanged("col_Comment")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Employee", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_Employee() As String
		Get
			Return Me._col_Employee
		End Get
		Set
			If (String.Equals(Me._col_Employee, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Employee = value
				Me.SendPropertyChanged("col_Employee")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_HeadLine", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_HeadLine() As String
		Get
			Return Me._col_HeadLine
		End Get
		Set
			If (String.Equals(Me._col_HeadLine, value) = false) Then
				Me.SendPropertyChanging
				Me._col_HeadLine = value
				Me.SendPropertyChanged("col_HeadLine")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_HelpDocumentCheckByEmployee", DbType:="NVarChar(50)")>  _
	Public Property col_HelpDocumentCheckByEmployee() As String
		Get
			Return Me._col_HelpDocumentCheckByEmployee
		End Get
		Set
			If (String.Equals(Me._col_HelpDocumentCheckByEmployee, value) = false) Then
				Me.SendPropertyChanging
				Me._col_HelpDocumentCheckByEmployee = value
				Me.SendPropertyChanged("col_HelpDocumentCheckByEmployee")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsDataChanged", DbType:="Int NOT NULL")>  _
	Public Property col_IsDataChanged() As Integer
		Get
			Return Me._col_IsDataChanged
		End Get
		Set
			If ((Me._col_IsDataChanged = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_IsDataChanged = value
				Me.SendPropertyChanged("col_IsDataChanged")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsVisibleOnChangeList", DbType:="Int NOT NULL")>  _
	Public Property col_IsVisibleOnChangeList() As Integer
		Get
			Return Me._col_IsVisibleOnChangeList
		End Get
		Set
			If ((Me._col_IsVisibleOnChangeList = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_IsVisibleOnChangeList = value
				Me.SendPropertyChanged("col_IsVisibleOnChangeList")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_QualityCheckByEmployee", DbType:="NVarChar(50)")>  _
	Public Property col_QualityCheckByEmployee() As String
		Get
			Return Me._col_QualityCheckByEmployee
		End Get
		Set
			If (String.Equals(Me._col_QualityCheckByEmployee, value) = false) Then
				Me.SendPropertyChanging
				Me._col_QualityCheckByEmployee = value
				Me.SendPropertyChanged("col_QualityCheckByEmployee")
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
				Me.SendPropertyChanging
				Me._col_RDate = value
				Me.SendPropertyChanged("col_RDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TableName", DbType:="NVarChar(50)")>  _
	Public Property col_TableName() As String
		Get
			Return Me._col_TableName
		End Get
		Set
			If (String.Equals(Me._col_TableName, value) = false) Then
				Me.SendPropertyChanging
				Me._col_TableName = value
				Me.SendPropertyChanged("col_TableName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserComment", DbType:="NVarChar(MAX)")>  _
	Public Property col_UserComment() As String
		Get
			Return Me._col_UserComment
		End Get
		Set
			If (String.Equals(Me._col_UserComment, value) = false) Then
				Me.SendPropertyChanging
				Me._col_UserComment = value
				Me.SendPropertyChanged("col_UserComment")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
