''' <summary>
''' Represents one row of dbo.tbl_WorkTime as an object that LINQ to SQL can track. Scalar columns
''' sit in private fields behind properties. Three EntityRef fields hold the related department,
''' work-time template and user rows. A setter that really changes a value raises PropertyChanging
''' before the write and PropertyChanged after it, which is how the data context notices edits. Each
''' foreign-key column is kept in step with its association property: assigning the association
''' writes the key field directly, while writing the key throws once the association has been loaded
''' or assigned.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_WorkTime")>  _
Public Class tbl_WorkTime
	Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' One shared args object with an empty property name serves every PropertyChanging raise, so
	''' nothing is allocated per change. Handlers therefore cannot learn from these args which
	''' property is about to change.
	''' </summary>
	Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	''' <summary>
	''' Identity primary key. It stays at the Integer default of 0 on a new object until the insert,
	''' when AutoSync.OnInsert copies the database-generated value back into this field.
	''' </summary>
	Private _col_ID As Integer
	
	Private _col_DepartmentID As Global.System.Nullable(Of Integer)
	
	''' <summary>
	''' Key column behind the tbl_User association (its ThisKey). It is guarded by _tbl_User in its
	''' setter, unlike _col_UserID, which has no association and can always be set.
	''' </summary>
	Private _col_WorkTimeUserID As Global.System.Nullable(Of Integer)
	
	Private _col_UserID As Global.System.Nullable(Of Integer)
	
	Private _col_DateEnd As Global.System.Nullable(Of Date)
	
	Private _col_DateStart As Global.System.Nullable(Of Date)
	
	''' <summary>
	''' Non-nullable key to the template. It has no empty state, so clearing the template
	''' association leaves 0 here rather than null.
	''' </summary>
	Private _col_WorkTimeTemplateID As Integer
	
	''' <summary>
	''' A new EntityRef has no loaded or assigned value. HasLoadedOrAssignedValue becomes true once
	''' the department is loaded or assigned, and from then on col_DepartmentID can no longer be set
	''' directly.
	''' </summary>
	Private _tbl_Department As Global.System.Data.Linq.EntityRef(Of tbl_Department) = New Global.System.Data.Linq.EntityRef(Of tbl_Department)
	
	Private _tbl_WorkTimeTemplate As Global.System.Data.Linq.EntityRef(Of tbl_WorkTimeTemplate) = New Global.System.Data.Linq.EntityRef(Of tbl_WorkTimeTemplate)
	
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
			' Events fire only on a real change, so writing back the same number does not mark the
			' entity as modified.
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
			' Nullable Equals treats two empty values as equal and treats empty versus 5 as
			' different, so Nothing to 5 raises both events.
			If (Me._col_DepartmentID.Equals(value) = false) Then
				' Once the department object is present, the key may only change through
				' tbl_Department; otherwise the key and the referenced row could disagree.
				If Me._tbl_Department.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_DepartmentID = value
				Me.SendPropertyChanged("col_DepartmentID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_WorkTimeUserID", DbType:="Int")>  _
	Public Property col_WorkTimeUserID() As Global.System.Nullable(Of Integer)
		Get
			Return Me._col_WorkTimeUserID
		End Get
		Set
			If (Me._col_WorkTimeUserID.Equals(value) = false) Then
				If Me._tbl_User.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_WorkTimeUserID = value
				Me.SendPropertyChanged("col_WorkTimeUserID")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DateEnd", DbType:="DateTime")>  _
	Public Property col_DateEnd() As Global.System.Nullable(Of Date)
		Get
			Return Me._col_DateEnd
		End Get
		Set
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_WorkTimeTemplateID", DbType:="Int NOT NULL")>  _
	Public Property col_WorkTimeTemplateID() As Integer
		Get
			Return Me._col_WorkTimeTemplateID
		End Get
		Set
			If ((Me._col_WorkTimeTemplateID = value)  _
						= false) Then
				' The same guard applies to the template: once _tbl_WorkTimeTemplate holds a
				' value, change the key through tbl_WorkTimeTemplate instead.
				If Me._tbl_WorkTimeTemplate.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_WorkTimeTemplateID = value
				Me.SendPropertyChanged("col_WorkTimeTemplateID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Department_tbl_WorkTime", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Department() As tbl_Department
		Get
			Return Me._tbl_Department.Entity
		End Get
		Set
			Dim previousValue As tbl_Department = Me._tbl_Department.Entity
			' The body also runs when the old and new values are equal but the ref has never been
			' loaded or assigned. For example, assigning Nothing on a fresh object still marks the
			' ref assigned, clears the key and raises events.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					' The old link is cut first and this row is removed from the old department's
					' tbl_WorkTimes, so that collection no longer lists a row that now points
					' elsewhere.
					Me._tbl_Department.Entity = Nothing
					previousValue.tbl_WorkTimes.Remove(Me)
				End If
				Me._tbl_Department.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_WorkTimes.Add(Me)
					' The key is written to the field rather than through col_DepartmentID,
					' because that setter would throw now that the ref holds a value. Assigning a
					' department whose col_ID is 7 leaves _col_DepartmentID at 7.
					Me._col_DepartmentID = value.col_ID
				Else
					Me._col_DepartmentID = CType(Nothing,Global.System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_Department")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_WorkTimeTemplate_tbl_WorkTime", Storage:="_tbl_WorkTimeTemplate", ThisKey:="col_WorkTimeTemplateID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_WorkTimeTemplate() As tbl_WorkTimeTemplate
		Get
			Return Me._tbl_WorkTimeTemplate.Entity
		End Get
		Set
			Dim previousValue As tbl_WorkTimeTemplate = Me._tbl_WorkTimeTemplate.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_WorkTimeTemplate.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_WorkTimeTemplate.Entity = Nothing
					previousValue.tbl_WorkTimes.Remove(Me)
				End If
				Me._tbl_WorkTimeTemplate.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_WorkTimes.Add(Me)
					Me._col_WorkTimeTemplateID = value.col_ID
				Else
					' CType(Nothing, Integer) is 0, so removing the template sets the NOT NULL key
					' to 0.
					Me._col_WorkTimeTemplateID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_WorkTimeTemplate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_WorkTime", Storage:="_tbl_User", ThisKey:="col_WorkTimeUserID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_User() As tbl_User
		Get
			Return Me._tbl_User.Entity
		End Get
		Set
			Dim previousValue As tbl_User = Me._tbl_User.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_User.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_User.Entity = Nothing
					previousValue.tbl_WorkTimes.Remove(Me)
				End If
				Me._tbl_User.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_WorkTimes.Add(Me)
					Me._col_WorkTimeUserID = value.col_ID
				Else
					Me._col_WorkTimeUserID = CType(Nothing,Global.System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_User")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		' PropertyChangingEvent is the event's hidden backing delegate; with no handler attached,
		' nothing is raised.
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' A fresh args object is created per call and carries the column or association name that just
	''' changed.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
