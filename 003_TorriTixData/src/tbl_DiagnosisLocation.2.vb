' Maps one row of dbo.tbl_DiagnosisLocation to a LINQ to SQL entity, with a property for each
' column and no associations. Each setter skips unchanged values. On a change it raises
' PropertyChanging, stores the value, then raises PropertyChanged with the property name so change
' tracking can record the edit.
Option Explicit On
Option Infer Off

Imports System
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports System.ComponentModel

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_DiagnosisLocation")>  _
Partial Public Class tbl_DiagnosisLocation
	Inherits Torritix.Data.EntityBase
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' Shared across all instances and reused for every PropertyChanging event. Its empty name
	''' means listeners are not told which property is changing.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_Code As String
	
	Private _col_Name As String
	
	Private _col_RegisterType As String
	
	Private _col_RegisterTypeEnumID As Integer
	
	Private _col_UpdateDate As Date
	
	Private _col_DiagnosisCode As String
			
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' Database-generated identity key. It is copied back from the database after insert and is 0
	''' by default before that.
	''' </summary>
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Code", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_Code() As String
		Get
			Return Me._col_Code
		End Get
		Set
			' Static String.Equals handles Nothing on either side without throwing, and treats two
			' Nothing values as equal.
			If (String.Equals(Me._col_Code, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Code = value
				Me.SendPropertyChanged("col_Code")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(200) NOT NULL", CanBeNull:=false)>  _
	Public Property col_Name() As String
		Get
			Return Me._col_Name
		End Get
		Set
			If (String.Equals(Me._col_Name, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Name = value
				Me.SendPropertyChanged("col_Name")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RegisterType", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_RegisterType() As String
		Get
			Return Me._col_RegisterType
		End Get
		Set
			If (String.Equals(Me._col_RegisterType, value) = false) Then
				Me.SendPropertyChanging
				Me._col_RegisterType = value
				Me.SendPropertyChanged("col_RegisterType")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Stored next to the text col_RegisterType; neither setter keeps the two in step.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RegisterTypeEnumID", DbType:="Int NOT NULL")>  _
	Public Property col_RegisterTypeEnumID() As Integer
		Get
			Return Me._col_RegisterTypeEnumID
		End Get
		Set
			If ((Me._col_RegisterTypeEnumID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_RegisterTypeEnumID = value
				Me.SendPropertyChanged("col_RegisterTypeEnumID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UpdateDate", DbType:="DateTime NOT NULL")>  _
	Public Property col_UpdateDate() As Date
		Get
			Return Me._col_UpdateDate
		End Get
		Set
			' Date equality compares ticks only, so a value that differs only in Kind counts as
			' unchanged and raises no events.
			If ((Me._col_UpdateDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_UpdateDate = value
				Me.SendPropertyChanged("col_UpdateDate")
			End If
		End Set
	End Property
	
	''' <summary>
	''' The only nullable column here, limited to two characters by the column type and not by the
	''' setter.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DiagnosisCode", DbType:="NVarChar(2)")>  _
	Public Property col_DiagnosisCode() As String
		Get
			Return Me._col_DiagnosisCode
		End Get
		Set
			If (String.Equals(Me._col_DiagnosisCode, value) = false) Then
				Me.SendPropertyChanging
				Me._col_DiagnosisCode = value
				Me.SendPropertyChanged("col_DiagnosisCode")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' The event fires only if a handler is attached. The condition tests the same thing twice.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					AndAlso (Not (Me.PropertyChangingEvent) Is Nothing)) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Creates new arguments per call, carrying the name of the property that just changed.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					AndAlso (Not (Me.PropertyChangedEvent) Is Nothing)) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
