Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_RosterEmployeeDelegates")> _
Partial Public Class tbl_RosterEmployeeDelegate
	Inherits EntityBase
	Implements INotifyPropertyChanging, INotifyPropertyChanged

	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

	Private _col_ID As Integer

	Private _col_Delegator As Integer

	Private _col_Delegee As Integer

	Private _col_CanAddCustomerAppointments As Boolean

	Private _col_CanDeleteCustomerAppointments As Boolean

	Private _col_CanEditCustomerAppointments As Boolean

	Private _col_CanViewPrivateAppointments As Boolean

	Private _col_CanAddPrivateAppointments As Boolean

	Private _col_CanDeletePrivateAppointments As Boolean

	Private _col_CanEditPrivateAppointments As Boolean

	Private _col_UserID As Nullable(Of Integer)

	Private _tbl_RosterEmployee As EntityRef(Of tbl_RosterEmployee)

	Private _tbl_RosterEmployee1 As EntityRef(Of tbl_RosterEmployee)

	Public Sub New()
		MyBase.New()
		Me._tbl_RosterEmployee = CType(Nothing, EntityRef(Of tbl_RosterEmployee))
		Me._tbl_RosterEmployee1 = CType(Nothing, EntityRef(Of tbl_RosterEmployee))
	End Sub

	<Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set(value As Integer)
			If ((Me._col_ID = value) = False) Then
				Me.SendPropertyChanging()
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property

	<Column(Storage:="_col_Delegator", DbType:="Int NOT NULL")> _
	Public Property col_Delegator() As Integer
		Get
			Return Me._col_Delegator
		End Get
		Set(value As Integer)
			If ((Me._col_Delegator = value) = False) Then
				If Me._tbl_RosterEmployee.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging()
				Me._col_Delegator = value
				Me.SendPropertyChanged("col_Delegator")
			End If
		End Set
	End Property

	<Column(Storage:="_col_Delegee", DbType:="Int NOT NULL")> _
	Public Property col_Delegee() As Integer
		Get
			Return Me._col_Delegee
		End Get
		Set(value As Integer)
			If ((Me._col_Delegee = value) = False) Then
				If Me._tbl_RosterEmployee1.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging()
				Me._col_Delegee = value
				Me.SendPropertyChanged("col_Delegee")
			End If
		End Set
	End Property

	<Column(Storage:="_col_CanAddCustomerAppointments", DbType:="Bit NOT NULL")> _
	Public Property col_CanAddCustomerAppointments() As Boolean
		Get
			Return Me._col_CanAddCustomerAppointments
		End Get
		Set(value As Boolean)
			If ((Me._col_CanAddCustomerAppointments = value) = False) Then
				Me.SendPropertyChanging()
				Me._col_CanAddCustomerAppointments = value
				Me.SendPropertyChanged("col_CanAddCustomerAppointments")
			End If
		End Set
	End Property

	<Column(Storage:="_col_CanDeleteCustomerAppointments", DbType:="Bit NOT NULL")> _
	Public Property col_CanDeleteCustomerAppointments() As Boolean
		Get
			Return Me._col_CanDeleteCustomerAppointments
		End Get
		Set(value As Boolean)
			If ((Me._col_CanDeleteCustomerAppointments = value) = False) Then
				Me.SendPropertyChanging()
				Me._col_CanDeleteCustomerAppointments = value
				Me.SendPropertyChanged("col_CanDeleteCustomerAppointments")
			End If
		End Set
	End Property

	<Column(Storage:="_col_CanEditCustomerAppointments", DbType:="Bit NOT NULL")> _
	Public Property col_CanEditCustomerAppointments() As Boolean
		Get
			Return Me._col_CanEditCustomerAppointments
		End Get
		Set(value As Boolean)
			If ((Me._col_CanEditCustomerAppointments = value) = False) Then
				Me.SendPropertyChanging()
				Me._col_CanEditCustomerAppointments = value
				Me.SendPropertyChanged("col_CanEditCustomerAppointments")
			End If
		End Set
	End Property

	<Column(Storage:="_col_CanViewPrivateAppointments", DbType:="Bit NOT NULL")> _
	Public Property col_CanViewPrivateAppointments() As Boolean
		Get
			Return Me._col_CanViewPrivateAppointments
		End Get
		Set(value As Boolean)
			If ((Me._col_CanViewPrivateAppointments = value) = False) Then
				Me.SendPropertyChanging()
				Me._col_CanViewPrivateAppointments = value
				Me.SendPropertyChanged("col_CanViewPrivateAppointments")
			End If
		End Set
	End Property

	<Column(Storage:="_col_CanAddPrivateAppointments", DbType:="Bit NOT NULL")> _
	Public Property col_CanAddPrivateAppointments() As Boolean
		Get
			Return Me._col_CanAddPrivateAppointments
		End Get
		Set(value As Boolean)
			If ((Me._col_CanAddPrivateAppointments = value) = False) Then
				Me.SendPropertyChanging()
				Me._col_CanAddPrivateAppointments = value
				Me.SendPropertyChanged("col_CanAddPrivateAppointments")
			End If
		End Set
	End Property

	<Column(Storage:="_col_CanDeletePrivateAppointments", DbType:="Bit NOT NULL")> _
	Public Property col_CanDeletePrivateAppointments() As Boolean
		Get
			Return Me._col_CanDeletePrivateAppointments
		End Get
		Set(value As Boolean)
			If ((Me._col_CanDeletePrivateAppointments = value) = False) Then
				Me.SendPropertyChanging()
				Me._col_CanDeletePrivateAppointments = value
				Me.SendPropertyChanged("col_CanDeletePrivateAppointments")
			End If
		End Set
	End Property

	<Column(Storage:="_col_CanEditPrivateAppointments", DbType:="Bit NOT NULL")> _
	Public Property col_CanEditPrivateAppointments() As Boolean
		Get
			Return Me._col_CanEditPrivateAppointments
		End Get
		Set(value As Boolean)
			If ((Me._col_CanEditPrivateAppointments = value) = False) Then
				Me.SendPropertyChanging()
				Me._col_CanEditPrivateAppointments = value
				Me.SendPropertyChanged("col_CanEditPrivateAppointments")
			End If
		End Set
	End Property

	<Column(Storage:="_col_UserID", DbType:="Int")> _
	Public Property col_UserID() As Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set(value As Nullable(Of Integer))
			If (Me._col_UserID.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
		End Set
	End Property

	<Association(Name:="tbl_RosterEmployee_tbl_RosterEmployeeDelegate", Storage:="_tbl_RosterEmployee", ThisKey:="col_Delegator", OtherKey:="col_ID", IsForeignKey:=True)> _
	Public Property tbl_RosterEmployee() As tbl_RosterEmployee
		Get
			Return Me._tbl_RosterEmployee.Entity
		End Get
		Set(value As tbl_RosterEmployee)
			Dim previousValue As tbl_RosterEmployee = Me._tbl_RosterEmployee.Entity
			If ((Object.Equals(previousValue, value) = False) _
						OrElse (Me._tbl_RosterEmployee.HasLoadedOrAssignedValue = False)) Then
				Me.SendPropertyChanging()
				If ((previousValue Is Nothing) = False) Then
					Me._tbl_RosterEmployee.Entity = Nothing
					previousValue.tbl_RosterEmployeeDelegates.Remove(Me)
				End If
				Me._tbl_RosterEmployee.Entity = value
				If ((value Is Nothing) = False) Then
					value.tbl_RosterEmployeeDelegates.Add(Me)
					Me._col_Delegator = value.col_ID
				Else
					Me._col_Delegator = CType(Nothing, Integer)
				End If
				Me.SendPropertyChanged("tbl_RosterEmployee")
			End If
		End Set
	End Property

	<Association(Name:="tbl_RosterEmployee_tbl_RosterEmployeeDelegate1", Storage:="_tbl_RosterEmployee1", ThisKey:="col_Delegee", OtherKey:="col_ID", IsForeignKey:=True)> _
	Public Property tbl_RosterEmployee1() As tbl_RosterEmployee
		Get
			Return Me._tbl_RosterEmployee1.Entity
		End Get
		Set(value As tbl_RosterEmployee)
			Dim previousValue As tbl_RosterEmployee = Me._tbl_RosterEmployee1.Entity
			If ((Object.Equals(previousValue, value) = False) _
						OrElse (Me._tbl_RosterEmployee1.HasLoadedOrAssignedValue = False)) Then
				Me.SendPropertyChanging()
				If ((previousValue Is Nothing) = False) Then
					Me._tbl_RosterEmployee1.Entity = Nothing
					previousValue.tbl_RosterEmployeeDelegates1.Remove(Me)
				End If
				Me._tbl_RosterEmployee1.Entity = value
				If ((value Is Nothing) = False) Then
					value.tbl_RosterEmployeeDelegates1.Add(Me)
					Me._col_Delegee = value.col_ID
				Else
					Me._col_Delegee = CType(Nothing, Integer)
				End If
				Me.SendPropertyChanged("tbl_RosterEmployee1")
			End If
		End Set
	End Property

	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing) = False) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Me.PropertyChangedEvent Is Nothing) = False) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Table(Name:="dbo.tbl_RosterEmployeeDepartments")> _
Partial Public Class tbl_RosterEmployeeDepartment
	Inherits EntityBase
	Implements INotifyPropertyChanging, INotifyPropertyChanged

	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

	Private _col_ID As Integer

	Private _col_EmployeeID As Integer

	Private _col_DepartmentID As Integer

	Private _col_UserID As Nullable(Of Integer)

	Private _tbl_Department As EntityRef(Of tbl_Department)

	Private _tbl_RosterEmployee As EntityRef(Of tbl_RosterEmployee)

	Public Sub New()
		MyBase.New()
		Me._tbl_Department = CType(Nothing, EntityRef(Of tbl_Department))
		Me._tbl_RosterEmployee = CType(Nothing, EntityRef(Of tbl_RosterEmployee))
	End Sub

	<Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set(value As Integer)
			If ((Me._col_ID = value) = False) Then
				Me.SendPropertyChanging()
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property

	<Column(Storage:="_col_EmployeeID", DbType:="Int NOT NULL")> _
	Public Property col_EmployeeID() As Integer
		Get
			Return Me._col_EmployeeID
		End Get
		Set(value As Integer)
			If ((Me._col_EmployeeID = value) = False) Then
				If Me._tbl_RosterEmployee.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging()
				Me._col_EmployeeID = value
				Me.SendPropertyChanged("col_EmployeeID")
			End If
		End Set
	End Property

	<Column(Storage:="_col_DepartmentID", DbType:="Int NOT NULL")> _
	Public Property col_DepartmentID() As Integer
		Get
			Return Me._col_DepartmentID
		End Get
		Set(value As Integer)
			If ((Me._col_DepartmentID = value) = False) Then
				If Me._tbl_Department.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging()
				Me._col_DepartmentID = value
				Me.SendPropertyChanged("col_DepartmentID")
			End If
		End Set
	End Property

	<Column(Storage:="_col_UserID", DbType:="Int")> _
	Public Property col_UserID() As Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set(value As Nullable(Of Integer))
			If (Me._col_UserID.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
		End Set
	End Property

	<Association(Name:="tbl_Department_tbl_RosterEmployeeDepartment", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=True)> _
	Public Property tbl_Department() As tbl_Department
		Get
			Return Me._tbl_Department.Entity
		End Get
		Set(value As tbl_Department)
			Dim previousValue As tbl_Department = Me._tbl_Department.Entity
			If ((Object.Equals(previousValue, value) = False) _
						OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = False)) Then
				Me.SendPropertyChanging()
				If ((previousValue Is Nothing) = False) Then
					Me._tbl_Department.Entity = Nothing
					previousValue.tbl_RosterEmployeeDepartments.Remove(Me)
				End If
				Me._tbl_Department.Entity = value
				If ((value Is Nothing) = False) Then
					value.tbl_RosterEmployeeDepartments.Add(Me)
					Me._col_DepartmentID = value.col_ID
				Else
					Me._col_DepartmentID = CType(Nothing, Integer)
				End If
				Me.SendPropertyChanged("tbl_Department")
			End If
		End Set
	End Property

	<Association(Name:="tbl_RosterEmployee_tbl_RosterEmployeeDepartment", Storage:="_tbl_RosterEmployee", ThisKey:="col_EmployeeID", OtherKey:="col_ID", IsForeignKey:=True)> _
	Public Property tbl_RosterEmployee() As tbl_RosterEmployee
		Get
			Return Me._tbl_RosterEmployee.Entity
		End Get
		Set(value As tbl_RosterEmployee)
			Dim previousValue As tbl_RosterEmployee = Me._tbl_RosterEmployee.Entity
			If ((Object.Equals(previousValue, value) = False) _
						OrElse (Me._tbl_RosterEmployee.HasLoadedOrAssignedValue = False)) Then
				Me.SendPropertyChanging()
				If ((previousValue Is Nothing) = False) Then
					Me._tbl_RosterEmployee.Entity = Nothing
					previousValue.tbl_RosterEmployeeDepartments.Remove(Me)
				End If
				Me._tbl_RosterEmployee.Entity = value
				If ((value Is Nothing) = False) Then
					value.tbl_RosterEmployeeDepartments.Add(Me)
					Me._col_EmployeeID = value.col_ID
				Else
					Me._col_EmployeeID = CType(Nothing, Integer)
				End If
				Me.SendPropertyChanged("tbl_RosterEmployee")
			End If
		End Set
	End Property

	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing) = False) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Me.PropertyChangedEvent Is Nothing) = False) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
