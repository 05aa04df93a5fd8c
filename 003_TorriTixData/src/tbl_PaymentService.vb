' Maps each row of dbo.tbl_PaymentService to an object for LINQ to SQL, with an id, a name, a
' nullable user id and a details text. It also exposes the log and setting rows whose
' col_PaymentServiceID matches this row's col_ID. Scalar setters raise PropertyChanging and
' PropertyChanged only when the value really changes. The two child collections are EntitySets
' whose attach and detach callbacks set or clear each child's tbl_PaymentService reference, so
' adding or removing a child keeps both sides of the relation in step.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_PaymentService")>  _
Public Class tbl_PaymentService
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_Name As String
	
	Private _col_SanimalisUserID As System.Nullable(Of Integer)
	
	Private _col_Details As String
	
	Private _tbl_PaymentServiceLogs As EntitySet(Of tbl_PaymentServiceLog)
	
	Private _tbl_PaymentServiceSettings As EntitySet(Of tbl_PaymentServiceSetting)
	
	Public Sub New()
		MyBase.New
		' The callbacks are wired here, so every later Add or Remove on either set, including
		' those made through Assign, runs the matching attach or detach method below.
		Me._tbl_PaymentServiceLogs = New EntitySet(Of tbl_PaymentServiceLog)(AddressOf Me.attach_tbl_PaymentServiceLogs, AddressOf Me.detach_tbl_PaymentServiceLogs)
		Me._tbl_PaymentServiceSettings = New EntitySet(Of tbl_PaymentServiceSetting)(AddressOf Me.attach_tbl_PaymentServiceSettings, AddressOf Me.detach_tbl_PaymentServiceSettings)
	End Sub
	
	''' <summary>
	''' The key is not marked as database-generated, so the caller must set col_ID before an insert
	''' and nothing is read back afterwards.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(50)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SanimalisUserID", DbType:="Int")>  _
	Public Property col_SanimalisUserID() As System.Nullable(Of Integer)
		Get
			Return Me._col_SanimalisUserID
		End Get
		Set
			' Nullable Equals treats two Nothing values as equal but Nothing and 0 as different,
			' so changing a stored 0 to Nothing raises both events.
			If (Me._col_SanimalisUserID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_SanimalisUserID = value
				Me.SendPropertyChanged("col_SanimalisUserID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Details", DbType:="NVarChar(50)")>  _
	Public Property col_Details() As String
		Get
			Return Me._col_Details
		End Get
		Set
			If (String.Equals(Me._col_Details, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Details = value
				Me.SendPropertyChanged("col_Details")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PaymentService_tbl_PaymentServiceLog", Storage:="_tbl_PaymentServiceLogs", ThisKey:="col_ID", OtherKey:="col_PaymentServiceID")>  _
	Public Property tbl_PaymentServiceLogs() As EntitySet(Of tbl_PaymentServiceLog)
		Get
			Return Me._tbl_PaymentServiceLogs
		End Get
		Set
			' Assign replaces the collection's contents with the given entities, which runs the
			' detach callback for each removed child and the attach callback for each added one.
			Me._tbl_PaymentServiceLogs.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PaymentService_tbl_PaymentServiceSetting", Storage:="_tbl_PaymentServiceSettings", ThisKey:="col_ID", OtherKey:="col_PaymentServiceID")>  _
	Public Property tbl_PaymentServiceSettings() As EntitySet(Of tbl_PaymentServiceSetting)
		Get
			Return Me._tbl_PaymentServiceSettings
		End Get
		Set
			Me._tbl_PaymentServiceSettings.Assign(value)
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler  Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler  Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) _
					Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) _
					Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	''' <summary>
	''' Runs when a log is added to the collection: PropertyChanging is raised for this service
	''' first, then the log's back-reference is pointed at this service.
	''' </summary>
	Private Sub attach_tbl_PaymentServiceLogs(ByVal entity As tbl_PaymentServiceLog)
		Me.SendPropertyChanging
		entity.tbl_PaymentService = Me
	End Sub
	
	''' <summary>
	''' Runs when a log is removed; its reference is set to Nothing so it no longer points at this
	''' service.
	''' </summary>
	Private Sub detach_tbl_PaymentServiceLogs(ByVal entity As tbl_PaymentServiceLog)
		Me.SendPropertyChanging
		entity.tbl_PaymentService = Nothing
	End Sub
	
	''' <summary>
	''' Settings are paired the same way as logs, so each setting's tbl_PaymentService matches the
	''' service whose collection holds it.
	''' </summary>
	Private Sub attach_tbl_PaymentServiceSettings(ByVal entity As tbl_PaymentServiceSetting)
		Me.SendPropertyChanging
		entity.tbl_PaymentService = Me
	End Sub
	
	Private Sub detach_tbl_PaymentServiceSettings(ByVal entity As tbl_PaymentServiceSetting)
		Me.SendPropertyChanging
		entity.tbl_PaymentService = Nothing
	End Sub
End Class
