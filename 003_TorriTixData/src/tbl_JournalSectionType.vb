' Maps rows of dbo.tbl_JournalSectionType to LINQ to SQL entities holding a section name, an
' optional associated-table name and an optional owning user. Setters raise PropertyChanging
' before and PropertyChanged after a real change, so the DataContext can track edits. The nullable
' key col_UserId and the tbl_User reference share state: assigning a user copies its col_ID into
' the key and adds this row to the user's tbl_JournalSectionTypes. Assigning Nothing leaves the
' key empty. Writing the key directly is refused once the reference is loaded or assigned.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.tbl_JournalSectionType")> _
Public Class tbl_JournalSectionType
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	#Region "Private fields for all columns defined in the table tbl_JournalSectionType"
	#Region "Private field col_Id for column col_Id"
	Private _col_Id As Integer
	#End Region
	#Region "Private field col_SectionName for column col_SectionName"
	Private _col_SectionName As String
	#End Region
	#Region "Private field col_AssociatedTable for column col_AssociatedTable"
	Private _col_AssociatedTable As String
	#End Region
	#Region "Private field col_UserId for column col_UserId"
	''' <summary>
	''' Nullable because the user link is optional. An empty value means the row belongs to no user.
	''' </summary>
	Private _col_UserId As Nullable(Of Integer)
	#End Region
	#End Region
	#Region "Private field for EntityRef associations"
	#Region "EntityRef association _tbl_User that stores reference to tbl_User"
	''' <summary>
	''' Holds the optional owning user. Its loaded-or-assigned flag guards the col_UserId setter.
	''' </summary>
	Private _tbl_User As System.Data.Linq.EntityRef(Of tbl_User) = New System.Data.Linq.EntityRef(Of tbl_User)()
	#End Region
	#End Region
	#Region "Column attribs properties for tbl_JournalSectionType"
	#Region "Column col_Id"
	''' <summary>
	''' Filled from the IDENTITY column on insert via AutoSync.OnInsert. It stays 0 before that.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
	Public Property col_Id() As Integer
		Get
			Return Me._col_Id
		End Get
		Set
			If (Me._col_Id <> value) Then
				Me.SendPropertyChanging
				Me._col_Id = value
				Me.SendPropertyChanged("col_Id")
			End If
		End Set
	End Property
	#End Region
	#Region "Column col_SectionName"
	''' <summary>
	''' Not nullable, to match NVarChar(50) NOT NULL.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SectionName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)> _
	Public Property col_SectionName() As String
		Get
			Return Me._col_SectionName
		End Get
		Set
			If (String.Equals(Me._col_SectionName, value) = false) Then
				Me.SendPropertyChanging
				Me._col_SectionName = value
				Me.SendPropertyChanged("col_SectionName")
			End If
		End Set
	End Property
	#End Region
	#Region "Column col_AssociatedTable"
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AssociatedTable", DbType:="NVarChar(50)")> _
	Public Property col_AssociatedTable() As String
		Get
			Return Me._col_AssociatedTable
		End Get
		Set
			If (String.Equals(Me._col_AssociatedTable, value) = false) Then
				Me.SendPropertyChanging
				Me._col_AssociatedTable = value
				Me.SendPropertyChanged("col_AssociatedTable")
			End If
		End Set
	End Property
	#End Region
	#Region "Column col_UserId"
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserId", DbType:="Int")> _
	Public Property col_UserId() As Nullable(Of Integer)
		Get
			Return Me._col_UserId
		End Get
		Set
			' Nullable Equals makes Nothing to Nothing no change, while Nothing to a number is a
			' change.
			If (Me._col_UserId.Equals(value) = false) Then
				' After the user reference is loaded or assigned, the key may only change through
				' tbl_User. Otherwise ForeignKeyReferenceAlreadyHasValueException is thrown.
				If Me._tbl_User.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_UserId = value
				Me.SendPropertyChanged("col_UserId")
			End If
		End Set
	End Property
	#End Region
	#End Region
	#Region "Entity Ref association properties for tbl_JournalSectionType"
	#Region "Property tbl_User"
	''' <summary>
	''' Joins col_UserId to the user's col_ID. No DeleteOnNull is set, so clearing the user keeps
	''' the row and only empties the key.
	''' </summary>
	<Association(Name:="tbl_User_tbl_JournalSectionType", Storage:="_tbl_User", ThisKey:="col_UserId", OtherKey:="col_ID", IsForeignKey:=true)> _
	Public Property tbl_User() As tbl_User
		Get
			Return Me._tbl_User.Entity
		End Get
		Set
			Dim previousValue As tbl_User = Me._tbl_User.Entity
			' Proceeds on a real change or on the first assignment of an unloaded reference, which
			' marks it as assigned.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_User.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					' Clearing before Remove means a re-entrant assignment of Nothing during the
					' removal finds nothing left to change.
					Me._tbl_User.Entity = Nothing
					previousValue.tbl_JournalSectionTypes.Remove(Me)
				End If
				Me._tbl_User.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_JournalSectionTypes.Add(Me)
					' The key is copied into the field, for example user col_ID 5 gives 5. This
					' avoids the key setter's exception. An uninserted user still reports 0 here.
					Me._col_UserId = value.col_ID
				Else
					' Unlike the NOT NULL keys, this one can hold no value, so detaching stores an
					' empty key instead of 0.
					Me._col_UserId = Nothing
				End If
				Me.SendPropertyChanged("tbl_User")
			End If
		End Set
	End Property
	#End Region
	#End Region
	#Region "INotifyPropertyChanging Members"
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	''' <summary>
	''' One shared empty-name argument serves every changing notification, avoiding a new object per
	''' change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	#End Region
	#Region "INotifyPropertyChanged Members"
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	#End Region
	#Region "PropertyChanging and PropertyChanged methods"
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	#End Region
End Class
