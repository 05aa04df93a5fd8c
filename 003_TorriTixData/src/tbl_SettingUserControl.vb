' Maps the table dbo.tbl_SettingUserControl for LINQ to SQL with change tracking. Every setter
' raises PropertyChanging before it writes and PropertyChanged after, so a DataContext can take
' its snapshot of the original values only when a change begins. Rows form a tree through
' col_ParentControlID, with tbl_SettingUserControl as the parent and tbl_SettingUserControls as
' the children. They also link to a user setting, a control type, a department and a set of
' property rows. The association setters and the attach/detach callbacks keep each reference, its
' foreign-key column and the other side's collection in step. Once a reference is loaded, rows are
' relinked through the association properties, not the raw IDs.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel

<global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_SettingUserControl")>  _
Public Class tbl_SettingUserControl
	
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' One shared instance with an empty property name serves every PropertyChanging event, so no
	''' object is allocated per change. Listeners learn only that this row is about to change, not
	''' which member.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_UserSettingID As Integer
	
	Private _col_ControlTypeID As Integer
	
	Private _col_ControlName As String
	
	Private _col_ParentControlID As System.Nullable(Of Integer)
	
	Private _col_DepartmentID As System.Nullable(Of Integer)
	
	''' <summary>
	''' This set holds the children whose col_ParentControlID equals this row's col_ID.
	''' </summary>
	Private _tbl_SettingUserControls As EntitySet(Of tbl_SettingUserControl)
	
	Private _tbl_SettingUserControlProperties As EntitySet(Of tbl_SettingUserControlProperty)
	
	''' <summary>
	''' Each EntityRef holder stays empty until it is loaded or assigned. While it holds a value,
	''' the matching ID setter throws instead of changing the key.
	''' </summary>
	Private _tbl_Department As EntityRef(Of tbl_Department)
	
	Private _tbl_SettingUser As EntityRef(Of tbl_SettingUser)
	
	Private _tbl_SettingUserControl As EntityRef(Of tbl_SettingUserControl)
	
	Private _tbl_SettingUserControlType As EntityRef(Of tbl_SettingUserControlType)
	
	Public Sub New()
		MyBase.New
		' Passing the attach and detach methods means every Add or Remove on these sets also
		' updates the other row's reference back to this one.
		Me._tbl_SettingUserControls = New EntitySet(Of tbl_SettingUserControl)(AddressOf Me.attach_tbl_SettingUserControls, AddressOf Me.detach_tbl_SettingUserControls)
		Me._tbl_SettingUserControlProperties = New EntitySet(Of tbl_SettingUserControlProperty)(AddressOf Me.attach_tbl_SettingUserControlProperties, AddressOf Me.detach_tbl_SettingUserControlProperties)
		' EntityRef is a structure, so this gives an empty reference whose
		' HasLoadedOrAssignedValue stays False until LINQ to SQL loads it or a setter assigns it.
		Me._tbl_Department = CType(Nothing,EntityRef(Of tbl_Department))
		Me._tbl_SettingUser = CType(Nothing,EntityRef(Of tbl_SettingUser))
		Me._tbl_SettingUserControl = CType(Nothing,EntityRef(Of tbl_SettingUserControl))
		Me._tbl_SettingUserControlType = CType(Nothing,EntityRef(Of tbl_SettingUserControlType))
	End Sub
	
	''' <summary>
	''' This is a database identity key. LINQ to SQL leaves it out of the INSERT and, with
	''' AutoSync.OnInsert, copies the new value into _col_ID afterwards, so it reads 0 on an unsaved
	''' row.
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserSettingID", DbType:="Int NOT NULL")>  _
	Public Property col_UserSettingID() As Integer
		Get
			Return Me._col_UserSettingID
		End Get
		Set
			If ((Me._col_UserSettingID = value)  _
						= false) Then
				' Once tbl_SettingUser has been loaded or assigned, changing the raw ID would
				' leave that reference pointing at a different row, so the change is refused.
				' Assigning tbl_SettingUser rewrites this field itself.
				If Me._tbl_SettingUser.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_UserSettingID = value
				Me.SendPropertyChanged("col_UserSettingID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ControlTypeID", DbType:="Int NOT NULL")>  _
	Public Property col_ControlTypeID() As Integer
		Get
			Return Me._col_ControlTypeID
		End Get
		Set
			If ((Me._col_ControlTypeID = value)  _
						= false) Then
				' This is the same guard as for col_UserSettingID, here against the
				' tbl_SettingUserControlType reference.
				If Me._tbl_SettingUserControlType.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_ControlTypeID = value
				Me.SendPropertyChanged("col_ControlTypeID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ControlName", DbType:="NVarChar(200) NOT NULL", CanBeNull:=false)>  _
	Public Property col_ControlName() As String
		Get
			Return Me._col_ControlName
		End Get
		Set
			If (String.Equals(Me._col_ControlName, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ControlName = value
				Me.SendPropertyChanged("col_ControlName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ParentControlID", DbType:="Int")>  _
	Public Property col_ParentControlID() As System.Nullable(Of Integer)
		Get
			Return Me._col_ParentControlID
		End Get
		Set
			If (Me._col_ParentControlID.Equals(value) = false) Then
				' Reparenting through the raw ID is allowed only while the parent reference is
				' untouched. Otherwise the tbl_SettingUserControl property does the move.
				If Me._tbl_SettingUserControl.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_ParentControlID = value
				Me.SendPropertyChanged("col_ParentControlID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DepartmentID", DbType:="Int")>  _
	Public Property col_DepartmentID() As System.Nullable(Of Integer)
		Get
			Return Me._col_DepartmentID
		End Get
		Set
			If (Me._col_DepartmentID.Equals(value) = false) Then
				If Me._tbl_Department.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_DepartmentID = value
				Me.SendPropertyChanged("col_DepartmentID")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Both ends of the self-association share the same Name, which pairs this child collection
	''' with the tbl_SettingUserControl parent property.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_SettingUserControl_tbl_SettingUserControl", Storage:="_tbl_SettingUserControls", ThisKey:="col_ID", OtherKey:="col_ParentControlID")>  _
	Public Property tbl_SettingUserControls() As EntitySet(Of tbl_SettingUserControl)
		Get
			Return Me._tbl_SettingUserControls
		End Get
		Set
			' Assign copies the given items into the existing set instead of replacing the field,
			' so the callbacks wired in the constructor stay attached.
			Me._tbl_SettingUserControls.Assign(value)
		End Set
	End Property
	
	''' <summary>
	''' Property rows belong to this control when their col_ControlID equals this row's col_ID.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_SettingUserControl_tbl_SettingUserControlProperty", Storage:="_tbl_SettingUserControlProperties", ThisKey:="col_ID", OtherKey:="col_ControlID")>  _
	Public Property tbl_SettingUserControlProperties() As EntitySet(Of tbl_SettingUserControlProperty)
		Get
			Return Me._tbl_SettingUserControlProperties
		End Get
		Set
			Me._tbl_SettingUserControlProperties.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Department_tbl_SettingUserControl", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Department() As tbl_Department
		Get
			Return Me._tbl_Department.Entity
		End Get
		Set
			Dim previousValue As tbl_Department = Me._tbl_Department.Entity
			' The setter runs when the target changes, and also when the reference was never
			' loaded or assigned. The second case lets a first assignment of Nothing on a fresh
			' row still mark the reference as assigned and clear col_DepartmentID.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					' The reference is cleared before this row is removed from the old
					' department's collection. A callback that sets this property back to Nothing
					' then finds nothing left to change and returns.
					Me._tbl_Department.Entity = Nothing
					previousValue.tbl_SettingUserControls.Remove(Me)
				End If
				Me._tbl_Department.Entity = value
				If (Not (value) Is Nothing) Then
					' Entity is set before Add, so a callback that assigns this property again
					' sees the same value and stops. The key is written to the field directly,
					' which bypasses the col_DepartmentID guard.
					value.tbl_SettingUserControls.Add(Me)
					Me._col_DepartmentID = value.col_ID
				Else
					Me._col_DepartmentID = Nothing
				End If
				Me.SendPropertyChanged("tbl_Department")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_SettingUser_tbl_SettingUserControl", Storage:="_tbl_SettingUser", ThisKey:="col_UserSettingID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_SettingUser() As tbl_SettingUser
		Get
			Return Me._tbl_SettingUser.Entity
		End Get
		Set
			Dim previousValue As tbl_SettingUser = Me._tbl_SettingUser.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_SettingUser.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_SettingUser.Entity = Nothing
					previousValue.tbl_SettingUserControls.Remove(Me)
				End If
				Me._tbl_SettingUser.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_SettingUserControls.Add(Me)
					Me._col_UserSettingID = value.col_ID
				Else
					' CType(Nothing, Integer) is 0, so clearing the user setting leaves
					' col_UserSettingID at 0 rather than NULL, because the column is NOT NULL.
					Me._col_UserSettingID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_SettingUser")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_SettingUserControl_tbl_SettingUserControl", Storage:="_tbl_SettingUserControl", ThisKey:="col_ParentControlID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_SettingUserControl() As tbl_SettingUserControl
		Get
			Return Me._tbl_SettingUserControl.Entity
		End Get
		Set
			Dim previousValue As tbl_SettingUserControl = Me._tbl_SettingUserControl.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_SettingUserControl.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				' Example of moving child C from parent A to parent B. First the reference is
				' cleared. Then A.tbl_SettingUserControls.Remove(C) calls
				' detach_tbl_SettingUserControls, which sets C.tbl_SettingUserControl to Nothing;
				' that re-entry finds Entity already Nothing with an assigned value and exits.
				' Finally Entity becomes B, B's set gains C, and _col_ParentControlID takes
				' B.col_ID.
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_SettingUserControl.Entity = Nothing
					previousValue.tbl_SettingUserControls.Remove(Me)
				End If
				Me._tbl_SettingUserControl.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_SettingUserControls.Add(Me)
					Me._col_ParentControlID = value.col_ID
				Else
					' Clearing the parent sets the nullable key to Nothing, which makes this a
					' top-level row.
					Me._col_ParentControlID = Nothing
				End If
				Me.SendPropertyChanged("tbl_SettingUserControl")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_SettingUserControlType_tbl_SettingUserControl", Storage:="_tbl_SettingUserControlType", ThisKey:="col_ControlTypeID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_SettingUserControlType() As tbl_SettingUserControlType
		Get
			Return Me._tbl_SettingUserControlType.Entity
		End Get
		Set
			Dim previousValue As tbl_SettingUserControlType = Me._tbl_SettingUserControlType.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_SettingUserControlType.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_SettingUserControlType.Entity = Nothing
					previousValue.tbl_SettingUserControls.Remove(Me)
				End If
				Me._tbl_SettingUserControlType.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_SettingUserControls.Add(Me)
					Me._col_ControlTypeID = value.col_ID
				Else
					' As with the user setting, this NOT NULL key falls back to 0 when the type is
					' cleared.
					Me._col_ControlTypeID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_SettingUserControlType")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging() 
		' The event is raised only when there is a listener, and the shared empty-name arguments
		' are passed each time.
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, tbl_SettingUserControl.emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String]) 
		' A new arguments object per call carries the member name. For association properties the
		' name is the association's, even though the setter also rewrote the ID field.
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	''' <summary>
	''' Marks this row as changing, then sets the item's tbl_SettingUserControl. That setter removes the item from any
	''' previous row's tbl_SettingUserControls.
	''' </summary>
	Private Sub attach_tbl_SettingUserControls(ByVal entity As tbl_SettingUserControl) 
		' Raising PropertyChanging on this row first lets a tracking DataContext snapshot it
		' before its child collection changes.
		Me.SendPropertyChanging
		entity.tbl_SettingUserControl = Me
	End Sub
	
	Private Sub detach_tbl_SettingUserControls(ByVal entity As tbl_SettingUserControl) 
		Me.SendPropertyChanging
		' Assigning Nothing runs the parent setter, which clears the reference and sets the
		' child's col_ParentControlID to Nothing. The child becomes a top-level row and is not
		' deleted.
		entity.tbl_SettingUserControl = Nothing
	End Sub
	
	Private Sub attach_tbl_SettingUserControlProperties(ByVal entity As tbl_SettingUserControlProperty) 
		Me.SendPropertyChanging
		' This sets the property row's own tbl_SettingUserControl reference to this control, so
		' its link follows the membership just added.
		entity.tbl_SettingUserControl = Me
	End Sub
	
	Private Sub detach_tbl_SettingUserControlProperties(ByVal entity As tbl_SettingUserControlProperty) 
		Me.SendPropertyChanging
		' Detaching clears the property row's reference to this control. The property row itself
		' is not deleted here.
		entity.tbl_SettingUserControl = Nothing
	End Sub
	
End Class
