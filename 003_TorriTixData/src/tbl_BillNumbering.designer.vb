Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports System.ComponentModel


<Table(Name:="dbo.tbl_BillNumbering")>  _
Public Class tbl_BillNumbering
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_BillNo As Integer
	
	Private _col_BillYear As Integer
	
	Private _col_BillPrefix As String
	
	Private _col_BillID As Integer
	
	Private _col_CreatedDate As Date
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BillNo", DbType:="Int NOT NULL")>  _
	Public Property col_BillNo() As Integer
		Get
			Return Me._col_BillNo
		End Get
		Set
			If ((Me._col_BillNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_BillNo = value
				Me.SendPropertyChanged("col_BillNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BillYear", DbType:="Int NOT NULL")>  _
	Public Property col_BillYear() As Integer
		Get
			Return Me._col_BillYear
		End Get
		Set
			If ((Me._col_BillYear = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_BillYear = value
				Me.SendPropertyChanged("col_BillYear")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BillPrefix", DbType:="NVarChar(10) NOT NULL", CanBeNull:=false)>  _
	Public Property col_BillPrefix() As String
		Get
			Return Me._col_BillPrefix
		End Get
		Set
			If (String.Equals(Me._col_BillPrefix, value) = false) Then
				Me.SendPropertyChanging
				Me._col_BillPrefix = value
				Me.SendPropertyChanged("col_BillPrefix")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BillID", DbType:="Int NOT NULL")>  _
	Public Property col_BillID() As Integer
		Get
			Return Me._col_BillID
		End Get
		Set
			If ((Me._col_BillID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_BillID = value
				Me.SendPropertyChanged("col_BillID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CreatedDate", DbType:="DateTime NOT NULL")>  _
	Public Property col_CreatedDate() As Date
		Get
			Return Me._col_CreatedDate
		End Get
		Set
			If ((Me._col_CreatedDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_CreatedDate = value
				Me.SendPropertyChanged("col_CreatedDate")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
