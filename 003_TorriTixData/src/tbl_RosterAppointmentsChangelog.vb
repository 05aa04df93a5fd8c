' Maps each row of dbo.tbl_RosterAppointmentsChangelog to an object that LINQ to SQL can load,
' track and insert, tied to one tbl_RosterAppointment through col_AppointmentRowID. Column setters
' do nothing on an unchanged value; otherwise they raise PropertyChanging, store the field, then
' raise PropertyChanged. The parent link can be set as a raw ID or through tbl_RosterAppointment,
' which keeps the ID, the reference and the parent's changelog collection in step.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_RosterAppointmentsChangelog")> _
Public Class tbl_RosterAppointmentsChangelog : Implements INotifyPropertyChanging, INotifyPropertyChanged

	Private _col_ID As Integer

	Private _col_AppointmentRowID As Integer

	Private _col_Timestamp As Date

	Private _col_CRUDAction As Byte

	Private _col_UserID As Integer

	Private _col_AppointmentTypeID As Integer

	''' <summary>
	''' Holds the parent appointment; its HasLoadedOrAssignedValue flag decides whether
	''' col_AppointmentRowID may still be written directly.
	''' </summary>
	Private _tbl_RosterAppointment As EntityRef(Of tbl_RosterAppointment)

	Public Sub New()
		Me._tbl_RosterAppointment = New EntityRef(Of tbl_RosterAppointment)()
	End Sub

	''' <summary>
	''' The database assigns the identity on insert and AutoSync.OnInsert copies it back into
	''' _col_ID, so a new object holds 0 here until submitted unless set by hand.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set(ByVal value As Integer)
			If (Me._col_ID <> value) Then
				Me.SendPropertyChanging()
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AppointmentRowID", DbType:="Int NOT NULL")> _
	Public Property col_AppointmentRowID() As Integer
		Get
			Return Me._col_AppointmentRowID
		End Get
		Set(ByVal value As Integer)
			If (Me._col_AppointmentRowID <> value) Then
				' Once the parent entity is loaded or assigned, a different raw ID would
				' contradict it, so the setter throws; assign tbl_RosterAppointment instead.
				If Me._tbl_RosterAppointment.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging()
				Me._col_AppointmentRowID = value
				Me.SendPropertyChanged("col_AppointmentRowID")
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Timestamp", DbType:="DateTime NOT NULL")> _
	Public Property col_Timestamp() As Date
		Get
			Return Me._col_Timestamp
		End Get
		Set(ByVal value As Date)
			If (Me._col_Timestamp <> value) Then
				Me.SendPropertyChanging()
				Me._col_Timestamp = value
				Me.SendPropertyChanged("col_Timestamp")
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CRUDAction", DbType:="TinyInt NOT NULL")> _
	Public Property col_CRUDAction() As Byte
		Get
			Return Me._col_CRUDAction
		End Get
		Set(ByVal value As Byte)
			If (Me._col_CRUDAction <> value) Then
				Me.SendPropertyChanging()
				Me._col_CRUDAction = value
				Me.SendPropertyChanged("col_CRUDAction")
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")> _
	Public Property col_UserID() As Integer
		Get
			Return Me._col_UserID
		End Get
		Set(ByVal value As Integer)
			If (Me._col_UserID <> value) Then
				Me.SendPropertyChanging()
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AppointmentTypeID", DbType:="Int NOT NULL")> _
	Public Property col_AppointmentTypeID() As Integer
		Get
			Return Me._col_AppointmentTypeID
		End Get
		Set(ByVal value As Integer)
			If (Me._col_AppointmentTypeID <> value) Then
				Me.SendPropertyChanging()
				Me._col_AppointmentTypeID = value
				Me.SendPropertyChanged("col_AppointmentTypeID")
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RosterAppointment_tbl_RosterAppointmentsChangelog", Storage:="_tbl_RosterAppointment", ThisKey:="col_AppointmentRowID", OtherKey:="col_ID", IsForeignKey:=True)> _
	Public Property tbl_RosterAppointment() As tbl_RosterAppointment
		Get
			Return Me._tbl_RosterAppointment.Entity
		End Get
		Set(ByVal value As tbl_RosterAppointment)
			Dim previousValue As tbl_RosterAppointment = Me._tbl_RosterAppointment.Entity
			' Runs on a different entity, and also on the first assignment even when it equals the
			' current Nothing, so that the reference becomes marked as assigned.
			If ((Object.Equals(previousValue, value) = False) _
						OrElse (Me._tbl_RosterAppointment.HasLoadedOrAssignedValue = False)) Then
				Me.SendPropertyChanging()
				' Clearing the reference before removing this row from the old parent's collection
				' means any call back into this setter with Nothing finds no change and stops.
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_RosterAppointment.Entity = Nothing
					previousValue.tbl_RosterAppointmentsChangelogs.Remove(Me)
				End If
				Me._tbl_RosterAppointment.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_RosterAppointmentsChangelogs.Add(Me)
					' Writes the key field directly, bypassing col_AppointmentRowID's setter,
					' which would throw now that the reference is assigned; no separate
					' col_AppointmentRowID change event is raised.
					Me._col_AppointmentRowID = value.col_ID
				Else
					' With no parent the key falls to 0, the Integer default, because the field
					' cannot hold null.
					Me._col_AppointmentRowID = CType(Nothing, Integer)
				End If
				Me.SendPropertyChanged("tbl_RosterAppointment")
			End If
		End Set
	End Property

	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

	''' <summary>
	''' One shared args instance with no property name serves every PropertyChanging raise, so
	''' listeners learn only that something on this object is about to change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	''' <summary>
	''' Checks the event's backing field first so no PropertyChangedEventArgs is allocated when
	''' nobody is listening.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub

End Class
