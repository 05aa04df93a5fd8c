Option Strict On
Option Explicit On


'''<summary>
'''запит в БД
'''</summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_Query")>  _
Public Class tbl_Query
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_UserID As Global.System.Nullable(Of Integer)
	
	Private _col_Comment As String
	
	Private _col_Headline As String
	
	Private _col_QueryText As String
	
	Private _col_RDate As Date
	
	Private _col_UDate As Date
	
	Private _col_ConnectionTimeout As Global.System.Nullable(Of Integer)
	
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Headline", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property col_Headline() As String
		Get
			Return Me._col_Headline
		End Get
		Set
			If (String.Equals(Me._col_Headline, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Headline = value
				Me.SendPropertyChanged("col_Headline")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_QueryText", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=false)>  _
	Public Property col_QueryText() As String
		Get
			Return Me._col_QueryText
		End Get
		Set
			If (String.Equals(Me._col_QueryText, value) = false) Then
				Me.SendPropertyChanging
				Me._col_QueryText = value
				Me.SendPropertyChanged("col_QueryText")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UDate", DbType:="DateTime NOT NULL")>  _
	Public Property col_UDate() As Date
		Get
			Return Me._col_UDate
		End Get
		Set
			If ((Me._col_UDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_UDate = value
				Me.SendPropertyChanged("col_UDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ConnectionTimeout", DbType:="Int")>  _
	Public Property col_ConnectionTimeout() As Global.System.Nullable(Of Integer)
		Get
			Return Me._col_ConnectionTimeout
		End Get
		Set
			If (Me._col_ConnectionTimeout.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_ConnectionTimeout = value
				Me.SendPropertyChanged("col_ConnectionTimeout")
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
