' Maps one row of dbo.tbl_JournalStructureDepartment for LINQ to SQL, linking a department to a
' journal structure node and recording a user. Each foreign key is held twice: as an integer
' column and as an EntityRef association. The association setters keep both in step and update the
' parent's child collection. Every setter raises PropertyChanging before a write and
' PropertyChanged after it. OnSaving writes the current user's id into col_UserId when the row is
' inserted.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel

<Table([Name]:="dbo.tbl_JournalStructureDepartment")>
Public Class tbl_JournalStructureDepartment
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance is reused for every PropertyChanging raise, so setters don't allocate
    ''' new event args each time.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Overrides Function GetID() As Integer
        Return col_Id
    End Function

    ''' <summary>
    ''' Calls the base first. Only Insert writes col_UserId; Update and Delete leave it unchanged.
    ''' The write goes through the property setter, which throws
    ''' ForeignKeyReferenceAlreadyHasValueException if tbl_User has already been loaded or assigned.
    ''' </summary>
    Public Overrides Sub OnSaving(pChangeAction As ChangeAction)
        MyBase.OnSaving(pChangeAction)

        Select Case pChangeAction
            Case ChangeAction.Insert
                Me.col_UserId = Torritix.Security.User.UserId
        End Select
    End Sub

	''' <summary>
	''' Each EntityRef starts at its default, with no entity loaded or assigned, so
	''' HasLoadedOrAssignedValue is False until an association is read or set.
	''' </summary>
	Public Sub New()
		Me._tbl_Department = CType(Nothing, EntityRef(Of tbl_Department))
		Me._tbl_JournalStructureNode = CType(Nothing, EntityRef(Of tbl_JournalStructureNode))
		Me._tbl_User = CType(Nothing, EntityRef(Of tbl_User))
	End Sub

	Private _col_Id As Integer

	''' <summary>
	''' The database generates the identity value, and AutoSync.OnInsert copies it back after the
	''' insert. Until then the value is 0, so GetID returns 0 for a new row.
	''' </summary>
	<Column(Storage:="_col_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
	Public Property col_Id() As Integer
		Get
			Return Me._col_Id
		End Get
		Set(value As Integer)
			' Notifications fire only on a real change, so setting the same value twice does not
			' mark the entity as changed.
			If ((Me._col_Id = value) = False) Then
				Me.SendPropertyChanging()
				Me._col_Id = value
				Me.SendPropertyChanged("col_Id")
			End If
		End Set
	End Property

	Private _col_DepartmentId As Integer

	<Column(Storage:="_col_DepartmentId", DbType:="Int NOT NULL")>
	Public Property col_DepartmentId() As Integer
		Get
			Return Me._col_DepartmentId
		End Get
		Set(value As Integer)
			If ((Me._col_DepartmentId = value) = False) Then
				' Once the department entity is loaded or assigned, the key can only change
				' through the tbl_Department property. Changing it here would make the integer
				' disagree with the referenced entity.
				If Me._tbl_Department.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging()
				Me._col_DepartmentId = value
				Me.SendPropertyChanged("col_DepartmentId")
			End If
		End Set
	End Property

	Private _col_JournalSchemaNodeId As Integer

	<Column(Storage:="_col_JournalSchemaNodeId", DbType:="Int NOT NULL")>
	Public Property col_JournalSchemaNodeId() As Integer
		Get
			Return Me._col_JournalSchemaNodeId
		End Get
		Set(value As Integer)
			If ((Me._col_JournalSchemaNodeId = value) = False) Then
				If Me._tbl_JournalStructureNode.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging()
				Me._col_JournalSchemaNodeId = value
				Me.SendPropertyChanged("col_JournalSchemaNodeId")
			End If
		End Set
	End Property

	Private _col_UserId As Integer

	<Column(Storage:="_col_UserId", DbType:="Int NOT NULL")>
	Public Property col_UserId() As Integer
		Get
			Return Me._col_UserId
		End Get
		Set(value As Integer)
			If ((Me._col_UserId = value) = False) Then
				If Me._tbl_User.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging()
				Me._col_UserId = value
				Me.SendPropertyChanged("col_UserId")
			End If
		End Set
	End Property

	Private _tbl_Department As EntityRef(Of tbl_Department)

	<Association([Name]:="tbl_Department_tbl_JournalStructureDepartment", Storage:="_tbl_Department", ThisKey:="col_DepartmentId", OtherKey:="col_ID", IsForeignKey:=True)>
	Public Property tbl_Department() As tbl_Department
		Get
			Return Me._tbl_Department.Entity
		End Get
		Set(value As tbl_Department)
			Dim previousValue As tbl_Department = Me._tbl_Department.Entity
			' The setter also runs when the values are equal if nothing has been loaded yet, so
			' the first assignment is always recorded. Example: moving from department A to
			' department B removes this row from A's collection, adds it to B's, and sets
			' col_DepartmentId to B.col_ID.
			If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = False)) Then
				Me.SendPropertyChanging()
				' The old reference is cleared before the row leaves the old parent's collection,
				' so the row never points at a parent that no longer lists it.
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_Department.Entity = Nothing
					previousValue.tbl_JournalStructureDepartments.Remove(Me)
				End If
				Me._tbl_Department.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_JournalStructureDepartments.Add(Me)
					Me._col_DepartmentId = value.col_ID
				Else
					' Nothing assigned to an Integer gives 0.
					Me._col_DepartmentId = Nothing
				End If
				Me.SendPropertyChanged("tbl_Department")
			End If
		End Set
	End Property

	Private _tbl_JournalStructureNode As EntityRef(Of tbl_JournalStructureNode)

	''' <summary>
	''' With DeleteOnNull, setting this property to Nothing marks the row for deletion on submit,
	''' because the row cannot exist without its node.
	''' </summary>
	<Association([Name]:="tbl_JournalStructureNode_tbl_JournalStructureDepartment", Storage:="_tbl_JournalStructureNode", ThisKey:="col_JournalSchemaNodeId", OtherKey:="col_Id", IsForeignKey:=True, DeleteRule:="CASCADE", DeleteOnNull:=True)>
	Public Property tbl_JournalStructureNode() As tbl_JournalStructureNode
		Get
			Return Me._tbl_JournalStructureNode.Entity
		End Get
		Set(value As tbl_JournalStructureNode)
			Dim previousValue As tbl_JournalStructureNode = Me._tbl_JournalStructureNode.Entity
			If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_JournalStructureNode.HasLoadedOrAssignedValue = False)) Then
				Me.SendPropertyChanging()
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_JournalStructureNode.Entity = Nothing
					previousValue.tbl_JournalStructureDepartments.Remove(Me)
				End If
				Me._tbl_JournalStructureNode.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_JournalStructureDepartments.Add(Me)
					Me._col_JournalSchemaNodeId = value.col_Id
				Else
					Me._col_JournalSchemaNodeId = Nothing
				End If
				Me.SendPropertyChanged("tbl_JournalStructureNode")
			End If
		End Set
	End Property

	Private _tbl_User As EntityRef(Of tbl_User)

	<Association([Name]:="tbl_User_tbl_JournalStructureDepartment", Storage:="_tbl_User", ThisKey:="col_UserId", OtherKey:="col_ID", IsForeignKey:=True)>
	Public Property tbl_User() As tbl_User
		Get
			Return Me._tbl_User.Entity
		End Get
		Set(value As tbl_User)
			Dim previousValue As tbl_User = Me._tbl_User.Entity
			' Follows the same pattern as the department setter, keeping col_UserId in step with
			' the assigned user and that user's collection.
			If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
				Me.SendPropertyChanging()
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_User.Entity = Nothing
					previousValue.tbl_JournalStructureDepartments.Remove(Me)
				End If
				Me._tbl_User.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_JournalStructureDepartments.Add(Me)
					Me._col_UserId = value.col_ID
				Else
					Me._col_UserId = Nothing
				End If
				Me.SendPropertyChanged("tbl_User")
			End If
		End Set
	End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' The event is raised only when a handler is attached. It runs before the field is
        ' written, so listeners can capture the original state.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, tbl_JournalStructureDepartment.emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        ' A new args object carries the property name, because listeners need to know which member
        ' changed.
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
