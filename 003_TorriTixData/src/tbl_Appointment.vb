' Maps each row of dbo.tbl_Appointment to an object whose edits LINQ to SQL can track. Every
' setter compares the new value with the stored one. Only when they differ does it raise
' PropertyChanging before the write and PropertyChanged after it. The foreign keys col_CustomerID
' and col_ResponsibleUserID are paired with EntityRef associations to tbl_Customer and tbl_User.
' The association setters keep the key field, this object's reference and the parent's
' tbl_Appointments collection in step, and the key setters refuse changes once the reference holds
' a value.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_Appointment")>  _
Public Class tbl_Appointment
    Inherits EntityBase
	Implements INotifyPropertyChanging, INotifyPropertyChanged


	''' <summary>
	''' Shared by all instances and passed on every PropertyChanging; the empty name signals that
	''' some property is about to change without saying which.
	''' </summary>
	Private Shared emptyChangingEventArgs As New PropertyChangingEventArgs(String.Empty)
		
    ''' <summary>
    ''' Returns the identity key for EntityBase callers; before insert this is 0, since the database
    ''' assigns the value and AutoSync.OnInsert copies it back after the insert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

	Public Sub New()
		MyBase.New
		 ' Both references start as the empty EntityRef, with no entity and
		 ' HasLoadedOrAssignedValue false, so the key setters accept direct values until an
		 ' association is set or loaded.
		 Me._tbl_User = CType(Nothing, EntityRef(Of tbl_User))
		 Me._tbl_Customer = CType(Nothing, EntityRef(Of tbl_Customer))
	End Sub

	Private _col_ID As Integer

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			If (Me._col_ID <> value) Then
				Me.SendPropertyChanging
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property

	Private _col_CustomerID As System.Nullable(Of Integer)

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerID", DbType:="Int")>  _
	Public Property col_CustomerID() As System.Nullable(Of Integer)
		Get
			Return Me._col_CustomerID
		End Get
		Set
			' Nullable Equals treats two Nothing values as equal, so clearing an already empty key
			' raises no events.
			If (Me._col_CustomerID.Equals(value) = false) Then
				' Once tbl_Customer has been loaded or assigned, the key may change only through
				' that property; for example, after reading tbl_Customer for a row with customer
				' 5, setting col_CustomerID to 7 throws instead of leaving key and reference
				' disagreeing.
				If Me._tbl_Customer.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_CustomerID = value
				Me.SendPropertyChanged("col_CustomerID")
			End If
		End Set
	End Property

	Private _col_ResponsibleUserID As System.Nullable(Of Integer)

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ResponsibleUserID", DbType:="Int")>  _
	Public Property col_ResponsibleUserID() As System.Nullable(Of Integer)
		Get
			Return Me._col_ResponsibleUserID
		End Get
		Set
			If (Me._col_ResponsibleUserID.Equals(value) = false) Then
				' Same guard as col_CustomerID, tied to the tbl_User reference, which uses this
				' column and not col_UserID as its key.
				If Me._tbl_User.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_ResponsibleUserID = value
				Me.SendPropertyChanged("col_ResponsibleUserID")
			End If
		End Set
	End Property

	Private _col_UserID As System.Nullable(Of Integer)

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As System.Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
			' col_UserID has no association here, so it is set without any reference check.
			If (Me._col_UserID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
		End Set
	End Property

	Private _col_Comment As String

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>  _
	Public Property col_Comment() As String
		Get
			Return Me._col_Comment
		End Get
		Set
			' String.Equals treats Nothing and Nothing as equal but Nothing and an empty string as
			' different, so switching between those two counts as a change.
			If (String.Equals(Me._col_Comment, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Comment = value
				Me.SendPropertyChanged("col_Comment")
			End If
		End Set
	End Property

	Private _col_Date As Date

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Date", DbType:="DateTime NOT NULL")>  _
	Public Property col_Date() As Date
		Get
			Return Me._col_Date
		End Get
		Set
			If ((Me._col_Date = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_Date = value
				Me.SendPropertyChanged("col_Date")
			End If
		End Set
	End Property

	Private _col_DownloadFarmLog As Boolean

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DownloadFarmLog", DbType:="Bit NOT NULL")>  _
	Public Property col_DownloadFarmLog() As Boolean
		Get
			Return Me._col_DownloadFarmLog
		End Get
		Set
			If (Me._col_DownloadFarmLog <> value) Then
				Me.SendPropertyChanging
				Me._col_DownloadFarmLog = value
				Me.SendPropertyChanged("col_DownloadFarmLog")
			End If
		End Set
	End Property

	Private _col_Order As System.Nullable(Of Integer)

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Order", DbType:="Int")>  _
	Public Property col_Order() As System.Nullable(Of Integer)
		Get
			Return Me._col_Order
		End Get
		Set
			If (Me._col_Order.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_Order = value
				Me.SendPropertyChanged("col_Order")
			End If
		End Set
	End Property

	Private _col_AppointmentGUID As System.Nullable(Of System.Guid)

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AppointmentGUID", DbType:="UniqueIdentifier")>  _
	Public Property col_AppointmentGUID() As System.Nullable(Of System.Guid)
		Get
			Return Me._col_AppointmentGUID
		End Get
		Set
			If (Me._col_AppointmentGUID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_AppointmentGUID = value
				Me.SendPropertyChanged("col_AppointmentGUID")
			End If
		End Set
	End Property

	Private _col_RDate As System.Nullable(Of Date)

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime")>  _
	Public Property col_RDate() As System.Nullable(Of Date)
		Get
			Return Me._col_RDate
		End Get
		Set
			If (Me._col_RDate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_RDate = value
				Me.SendPropertyChanged("col_RDate")
			End If
		End Set
	End Property

	Private _tbl_User As EntityRef(Of tbl_User)

	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_Appointment", Storage:="_tbl_User", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_User() As tbl_User
		Get
			Return Me._tbl_User.Entity
		End Get
		Set
			Dim previousValue As tbl_User = Me._tbl_User.Entity
			' Proceeds when the user differs or when the reference was never loaded or assigned,
			' so even a first assignment of Nothing marks it assigned and locks
			' col_ResponsibleUserID against direct edits.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_User.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					' The reference is cleared before removal from the old user's collection, so
					' if that collection calls back into this setter with Nothing, the equality
					' check finds nothing left to do.
					Me._tbl_User.Entity = Nothing
					previousValue.tbl_Appointments.Remove(Me)
				End If
				Me._tbl_User.Entity = value
				If (Not (value) Is Nothing) Then
					' The reference already points at the new user here, so a call back from the
					' collection's add is likewise a no-op.
					value.tbl_Appointments.Add(Me)
					' The backing field is written directly, bypassing the col_ResponsibleUserID
					' setter and its exception, and only a tbl_User change is announced; a user
					' not yet inserted supplies col_ID 0.
					Me._col_ResponsibleUserID = value.col_ID
				Else
					' Unlinking leaves the nullable key empty rather than 0.
					Me._col_ResponsibleUserID = Nothing
				End If
				Me.SendPropertyChanged("tbl_User")
			End If
		End Set
	End Property

	Private _tbl_Customer As EntityRef(Of tbl_Customer)

	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_Appointment", Storage:="_tbl_Customer", ThisKey:="col_CustomerID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Customer() As tbl_Customer
		Get
			Return Me._tbl_Customer.Entity
		End Get
		Set
			Dim previousValue As tbl_Customer = Me._tbl_Customer.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Customer.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_Customer.Entity = Nothing
					previousValue.tbl_Appointments.Remove(Me)
				End If
				Me._tbl_Customer.Entity = value
				If (Not (value) Is Nothing) Then
					' Mirrors tbl_User: the customer's col_ID is copied into col_CustomerID, or
					' the key becomes Nothing when the customer is removed.
					value.tbl_Appointments.Add(Me)
					Me._col_CustomerID = value.col_ID
				Else
					Me._col_CustomerID = Nothing
				End If
				Me.SendPropertyChanged("tbl_Customer")
			End If
		End Set
	End Property

	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

	Protected Overridable Sub SendPropertyChanging() 
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			' Raised only when a handler is attached, reusing the shared empty-name arguments
			' instead of allocating per call.
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String]) 
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			' Unlike the changing notification, each call names the property and allocates fresh
			' arguments.
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub

End Class
