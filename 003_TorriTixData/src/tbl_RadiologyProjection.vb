' Maps rows of dbo.tbl_RadiologyProjection to objects for LINQ to SQL: a database-generated key,
' two required text columns, a nullable user column, and the set of tbl_RadiologyModPro rows whose
' col_RadiologyProjectionID points here. Setters raise PropertyChanging before and PropertyChanged
' after each real change, for change tracking. The set's attach and detach callbacks assign or
' clear each tbl_RadiologyModPro's tbl_RadiologyProjection reference, and that setter updates the
' row's key and its membership here, so edits from either side stay consistent.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System

<System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_RadiologyProjection")>  _
Public Class tbl_RadiologyProjection
	Inherits Object
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' Reused for every PropertyChanging event; its empty property name does not say which property
	''' will change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_ProjectionID As Integer
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_Bodypart As String
	
	Private _col_Code As String
	
	Private _tbl_RadiologyModPros As EntitySet(Of tbl_RadiologyModPro)
	
	Public Sub New()
		MyBase.New
		' The callbacks run on each add to or removal from the set.
		Me._tbl_RadiologyModPros = New EntitySet(Of tbl_RadiologyModPro)(AddressOf Me.attach_tbl_RadiologyModPros, AddressOf Me.detach_tbl_RadiologyModPros)
	End Sub
	
	''' <summary>
	''' Filled by the database on insert and copied back by AutoSync.OnInsert; a new object reads 0
	''' until submitted.
	''' </summary>
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ProjectionID", DbType:="Int NOT NULL")>  _
	Public Property col_ProjectionID() As Integer
		Get
			Return Me._col_ProjectionID
		End Get
		Set
			If ((Me._col_ProjectionID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ProjectionID = value
				Me.SendPropertyChanged("col_ProjectionID")
			End If
			
		End Set
	End Property
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As System.Nullable(Of Integer)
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
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Bodypart", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_Bodypart() As String
		Get
			Return Me._col_Bodypart
		End Get
		Set
			' String.Equals compares text by value, so reassigning equal text raises no events.
			If (String.Equals(Me._col_Bodypart, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Bodypart = value
				Me.SendPropertyChanged("col_Bodypart")
			End If
			
		End Set
	End Property
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Code", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_Code() As String
		Get
			Return Me._col_Code
		End Get
		Set
			If (String.Equals(Me._col_Code, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Code = value
				Me.SendPropertyChanged("col_Code")
			End If
			
		End Set
	End Property
	
	''' <summary>
	''' Joins this row's col_ID to each tbl_RadiologyModPro's col_RadiologyProjectionID.
	''' </summary>
	<System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RadiologyProjection_tbl_RadiologyModPro", Storage:="_tbl_RadiologyModPros", ThisKey:="col_ID", OtherKey:="col_RadiologyProjectionID")>  _
	Public Property tbl_RadiologyModPros() As EntitySet(Of tbl_RadiologyModPro)
		Get
			Return Me._tbl_RadiologyModPros
		End Get
		Set
			' The existing set is refilled rather than replaced, keeping its callbacks bound.
			Me._tbl_RadiologyModPros.Assign(value)
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
		
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
		
	End Sub
	
	''' <summary>
	''' The reference setter also copies this row's col_ID into the item's
	''' col_RadiologyProjectionID, which is 0 while this row is unsaved.
	''' </summary>
	Private Sub attach_tbl_RadiologyModPros(ByVal entity As tbl_RadiologyModPro)
		Me.SendPropertyChanging
		entity.tbl_RadiologyProjection = Me
	End Sub
	
	''' <summary>
	''' Clearing the reference also sets the item's col_RadiologyProjectionID to 0.
	''' </summary>
	Private Sub detach_tbl_RadiologyModPros(ByVal entity As tbl_RadiologyModPro)
		Me.SendPropertyChanging
		entity.tbl_RadiologyProjection = Nothing
	End Sub
End Class
