''' <summary>
''' Represents one row of dbo.tbl_WorkTimeException for LINQ to SQL change tracking. It uses the
''' same pattern of private fields, notifying setters and EntityRef associations, here linking a
''' department, a time reservation status and a user. Alongside these are a short comment and two
''' pairs of DateTime columns, DateStart/DateEnd and TimeStart/TimeEnd. Every setter compares before
''' writing and brackets the write with PropertyChanging and PropertyChanged. Each foreign key can
''' be changed either through its association, which updates the key field and both sides of the
''' relationship, or directly while that association is still unloaded and unassigned; after that,
''' the direct route throws.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_WorkTimeException")>  _
Public Class tbl_WorkTimeException
	Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' Shared by all instances and reused on every change. Its empty property name means a
	''' PropertyChanging handler sees the same args whichever setter fired.
	''' </summary>
	Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	''' <summary>
	''' Database identity key, synced back after insert by AutoSync.OnInsert; on an unsaved object
	''' it reads 0.
	''' </summary>
	Private _col_ID As Integer
	
	Private _col_DepartmentID As Global.System.Nullable(Of Integer)
	
	''' <summary>
	''' NOT NULL key to the reservation status. Because it is a plain Integer, detaching the status
	''' association stores 0 here instead of a null.
	''' </summary>
	Private _col_TimeReservationStatusID As Integer
	
	''' <summary>
	''' Foreign key driven by the tbl_User association (ThisKey col_WorkTimeExceptionUserID); it is
	''' separate from _col_UserID below.
	''' </summary>
	Private _col_WorkTimeExceptionUserID As Global.System.Nullable(Of Integer)
	
	''' <summary>
	''' No association reads this column, so its setter has no HasLoadedOrAssignedValue guard and
	''' never throws.
	''' </summary>
	Private _col_UserID As Global.System.Nullable(Of Integer)
	
	''' <summary>
	''' Mapped to NVarChar(50); Nothing here stands for a NULL column value.
	''' </summary>
	Private _col_Comment As String
	
	Private _col_DateEnd As Global.System.Nullable(Of Date)
	
	Private _col_DateStart As Global.System.Nullable(Of Date)
	
	''' <summary>
	''' TimeStart and TimeEnd are full DateTime values like the date pair. Each of the four date and
	''' time properties is set on its own, and no setter compares one against another.
	''' </summary>
	Private _col_TimeEnd As Global.System.Nullable(Of Date)
	
	Private _col_TimeStart As Global.System.Nullable(Of Date)
	
	Private _tbl_Department As Global.System.Data.Linq.EntityRef(Of tbl_Department) = New Global.System.Data.Linq.EntityRef(Of tbl_Department)
	
	Private _tbl_TimeReservationStatus As Global.System.Data.Linq.EntityRef(Of tbl_TimeReservationStatus) = New Global.System.Data.Linq.EntityRef(Of tbl_TimeReservationStatus)
	
	Private _tbl_User As Global.System.Data.Linq.EntityRef(Of tbl_User) = New Global.System.Data.Linq.EntityRef(Of tbl_User)
	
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DepartmentID", DbType:="Int")>  _
	Public Property col_DepartmentID() As Global.System.Nullable(Of Integer)
		Get
			Return Me._col_DepartmentID
		End Get
		Set
			If (Me._col_DepartmentID.Equals(value) = false) Then
				' With the department already loaded or assigned, a direct key write would leave
				' _tbl_Department pointing at a different row than the key, so it is refused with
				' ForeignKeyReferenceAlreadyHasValueException.
				If Me._tbl_Department.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_DepartmentID = value
				Me.SendPropertyChanged("col_DepartmentID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TimeReservationStatusID", DbType:="Int NOT NULL")>  _
	Public Property col_TimeReservationStatusID() As Integer
		Get
			Return Me._col_TimeReservationStatusID
		End Get
		Set
			' Non-nullable compare: 3 to 3 does nothing, while 3 to 4 proceeds to the guard below.
			If ((Me._col_TimeReservationStatusID = value)  _
						= false) Then
				' Blocks a key change once the status object is present; use
				' tbl_TimeReservationStatus to switch statuses.
				If Me._tbl_TimeReservationStatus.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_TimeReservationStatusID = value
				Me.SendPropertyChanged("col_TimeReservationStatusID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_WorkTimeExceptionUserID", DbType:="Int")>  _
	Public Property col_WorkTimeExceptionUserID() As Global.System.Nullable(Of Integer)
		Get
			Return Me._col_WorkTimeExceptionUserID
		End Get
		Set
			If (Me._col_WorkTimeExceptionUserID.Equals(value) = false) Then
				' The guard checks _tbl_User, the association bound to this column; _col_UserID is
				' not involved.
				If Me._tbl_User.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_WorkTimeExceptionUserID = value
				Me.SendPropertyChanged("col_WorkTimeExceptionUserID")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(50)")>  _
	Public Property col_Comment() As String
		Get
			Return Me._col_Comment
		End Get
		Set
			' String.Equals treats two Nothing values as equal but Nothing and an empty string as
			' different, so changing Nothing to an empty string raises both events and marks the
			' row changed.
			If (String.Equals(Me._col_Comment, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Comment = value
				Me.SendPropertyChanged("col_Comment")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DateEnd", DbType:="DateTime")>  _
	Public Property col_DateEnd() As Global.System.Nullable(Of Date)
		Get
			Return Me._col_DateEnd
		End Get
		Set
			' Nothing compared with a date counts as a change; two Nothing values do not.
			If (Me._col_DateEnd.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_DateEnd = value
				Me.SendPropertyChanged("col_DateEnd")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DateStart", DbType:="DateTime")>  _
	Public Property col_DateStart() As Global.System.Nullable(Of Date)
		Get
			Return Me._col_DateStart
		End Get
		Set
			If (Me._col_DateStart.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_DateStart = value
				Me.SendPropertyChanged("col_DateStart")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TimeEnd", DbType:="DateTime")>  _
	Public Property col_TimeEnd() As Global.System.Nullable(Of Date)
		Get
			Return Me._col_TimeEnd
		End Get
		Set
			If (Me._col_TimeEnd.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_TimeEnd = value
				Me.SendPropertyChanged("col_TimeEnd")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TimeStart", DbType:="DateTime")>  _
	Public Property col_TimeStart() As Global.System.Nullable(Of Date)
		Get
			Return Me._col_TimeStart
		End Get
		Set
			If (Me._col_TimeStart.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_TimeStart = value
				Me.SendPropertyChanged("col_TimeStart")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Department_tbl_WorkTimeException", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Department() As tbl_Department
		Get
			Return Me._tbl_Department.Entity
		End Get
		Set
			Dim previousValue As tbl_Department = Me._tbl_Department.Entity
			' Also enters when the same object, or Nothing, is assigned to a ref that has never
			' been loaded or assigned, so the first assignment always records a value and syncs
			' the key.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					' The reference is nulled before the row is removed from the old department's
					' tbl_WorkTimeExceptions, keeping the two sides of the relationship consistent
					' while the link is moved.
					Me._tbl_Department.Entity = Nothing
					previousValue.tbl_WorkTimeExceptions.Remove(Me)
				End If
				Me._tbl_Department.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_WorkTimeExceptions.Add(Me)
					' The key is set through the field, since the col_DepartmentID setter would
					' throw now that _tbl_Department has an assigned value; a department with
					' col_ID 12 makes the key 12.
					Me._col_DepartmentID = value.col_ID
				Else
					' Clearing the department leaves a null key, which the nullable Int column can
					' store.
					Me._col_DepartmentID = CType(Nothing,Global.System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_Department")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_TimeReservationStatus_tbl_WorkTimeException", Storage:="_tbl_TimeReservationStatus", ThisKey:="col_TimeReservationStatusID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_TimeReservationStatus() As tbl_TimeReservationStatus
		Get
			Return Me._tbl_TimeReservationStatus.Entity
		End Get
		Set
			Dim previousValue As tbl_TimeReservationStatus = Me._tbl_TimeReservationStatus.Entity
			' The same entry rule holds for the status: the body runs on a real change or on the
			' first assignment to an untouched ref.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_TimeReservationStatus.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_TimeReservationStatus.Entity = Nothing
					previousValue.tbl_WorkTimeExceptions.Remove(Me)
				End If
				Me._tbl_TimeReservationStatus.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_WorkTimeExceptions.Add(Me)
					' The NOT NULL status key follows the new status's col_ID, e.g. a status with
					' col_ID 2 sets it to 2.
					Me._col_TimeReservationStatusID = value.col_ID
				Else
					' With no status the key becomes 0, the Integer default, not null.
					Me._col_TimeReservationStatusID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_TimeReservationStatus")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_WorkTimeException", Storage:="_tbl_User", ThisKey:="col_WorkTimeExceptionUserID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_User() As tbl_User
		Get
			Return Me._tbl_User.Entity
		End Get
		Set
			Dim previousValue As tbl_User = Me._tbl_User.Entity
			' For the user association, a first assignment of Nothing on a fresh object still runs
			' the body and clears col_WorkTimeExceptionUserID.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_User.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_User.Entity = Nothing
					previousValue.tbl_WorkTimeExceptions.Remove(Me)
				End If
				Me._tbl_User.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_WorkTimeExceptions.Add(Me)
					' Only col_WorkTimeExceptionUserID follows the assigned user; col_UserID keeps
					' whatever value it had.
					Me._col_WorkTimeExceptionUserID = value.col_ID
				Else
					Me._col_WorkTimeExceptionUserID = CType(Nothing,Global.System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_User")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		' The event is raised only when at least one handler is attached to PropertyChanging.
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		' Each raise builds new args naming the changed column or association, e.g. "tbl_User"
		' after a user is reassigned.
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
