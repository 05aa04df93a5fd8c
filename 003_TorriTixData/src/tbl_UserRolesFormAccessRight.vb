' Maps a LINQ to SQL row that grants a user role an access permission for a named menu group. The
' role link is kept two-sided: the association setter adds the row to the role's
' tbl_UserRolesFormAccessRights, and the duplicate-group check then counts that collection.
' OnSaving stamps col_UserID and flags deletes. OnValidate runs required, length, duplicate-group
' and permission checks in four stages, throwing ValidationException at the first stage with
' errors. Changing col_MenuGroupName re-runs the duplicate check at once.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Security
Imports Torritix.Common.Bll
Imports Torritix.Common.Resources

<Table(Name:="dbo.tbl_UserRolesFormAccessRight")> _
Public Class tbl_UserRolesFormAccessRight
	Inherits EntityBase
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

	''' <summary>
	''' True only after OnSaving sees a delete; OnValidate then returns before any check.
	''' </summary>
	Private m_SuspendValidation As Boolean
	Private _col_ID As Int32
	Private _col_MenuGroupName As String
	Private _col_UserRoleID As Int32
	Private _col_AccessPermissionID As Int32
	Private _col_UserID As Int32
       Private _tbl_UserRoleName As EntityRef(Of tbl_UserRoleName)

       Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
       Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
       Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

       ''' <summary>
       ''' The base runs first. col_UserID takes User.UserId for every action, deletes included,
       ''' because the assignment sits outside the Select.
       ''' </summary>
       Public Overrides Sub OnSaving(ByVal changeAction As System.Data.Linq.ChangeAction)

           MyBase.OnSaving(changeAction)

           Select Case changeAction

               Case Linq.ChangeAction.Delete
                   m_SuspendValidation = True

               Case Linq.ChangeAction.Insert

           End Select

           If changeAction = Linq.ChangeAction.Insert Then
           End If

           col_UserID = User.UserId

       End Sub

       Public Overrides Function GetID() As Integer
           Return col_ID
       End Function

       ''' <summary>
       ''' Counts the rows in the role's in-memory collection that share this row's group name. This
       ''' row is itself in that collection, so a count of 1 is just itself; with two rows named
       ''' "Sales" under one role the count is 2 and the error is added. Without an assigned role
       ''' nothing is checked.
       ''' </summary>
       Private Sub VaidateForDuplicateFormAccessPermissions()

           If Me.tbl_UserRoleName Is Nothing Then Exit Sub

           If Me.tbl_UserRoleName.tbl_UserRolesFormAccessRights.Where(Function(a) a.col_MenuGroupName = col_MenuGroupName).Count() > 1 Then
               AddValidationError(ErrorsRes.NoDuplicateGroup, "col_MenuGroupName")
           End If

       End Sub

       ''' <summary>
       ''' Int32 defaults to 0, so 0 means no permission was set.
       ''' </summary>
       Private Sub ValidateHasValidAccessPermission()

           If _col_AccessPermissionID = 0 Then
               AddValidationError(ErrorsRes.AccessPermissionRequiredOnUserRoleAccessRight, "col_AccessPermissionID")
           End If

       End Sub

       ''' <summary>
       ''' LINQ to SQL calls a method of this name and signature on each changed entity during
       ''' SubmitChanges. Each stage throws on errors before the next one runs, so only the first
       ''' failing stage's messages are reported; for example, a missing required field hides a
       ''' duplicate group.
       ''' </summary>
       Private Sub OnValidate(action As System.Data.Linq.ChangeAction)

           RemoveValidationError()

           If m_SuspendValidation Then
               Exit Sub
           End If

           ValidateRequiredFields()

           If HasErrors Then
               Throw New ValidationException([Error])
           End If

           ValidateFieldLengths()

           If HasErrors Then
               Throw New ValidationException([Error])
           End If

           VaidateForDuplicateFormAccessPermissions()

           If HasErrors Then
               Throw New ValidationException([Error])
           End If

           ValidateHasValidAccessPermission()

           If HasErrors Then
               Throw New ValidationException([Error])
           End If

       End Sub

       ''' <summary>
       ''' Runs after PropertyChanged for a new group name; clearing only the col_MenuGroupName key
       ''' first lets a renamed row drop an old duplicate error while other errors stay.
       ''' </summary>
       Private Sub Oncol_MenuGroupNameChanged()

           RemoveValidationError("col_MenuGroupName")
           VaidateForDuplicateFormAccessPermissions()

       End Sub
	
       ''' <summary>
       ''' Creates the association holder here; tbl_UserRoleName and col_UserRoleID read it, so they
       ''' depend on this constructor having run.
       ''' </summary>
       Public Sub New()
           MyBase.New()
           Me.m_SuspendValidation = False
           Me._tbl_UserRoleName = New EntityRef(Of tbl_UserRoleName)()
       End Sub

       <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
       Public Property col_ID() As Int32
           Get
               Return Me._col_ID
           End Get
           Set(value As Int32)
               If (Me._col_ID <> value) Then
                   Me.SendPropertyChanging()
                   Me._col_ID = value
                   Me.SendPropertyChanged("col_ID")
               End If
           End Set
       End Property
	
	<Column(Storage:="_col_MenuGroupName", DbType:="NVarChar(150) NOT NULL", CanBeNull:=False)> _
       Public Property col_MenuGroupName() As String
           Get
               Return Me._col_MenuGroupName
           End Get
           Set(value As String)
               If (String.Equals(Me._col_MenuGroupName, value) = False) Then
                   Me.SendPropertyChanging()
                   Me._col_MenuGroupName = value
                   Me.SendPropertyChanged("col_MenuGroupName")
                   Me.Oncol_MenuGroupNameChanged()
               End If
           End Set
       End Property
	
	<Column(Storage:="_col_UserRoleID", DbType:="Int NOT NULL")> _
       Public Property col_UserRoleID() As Int32
           Get
               Return Me._col_UserRoleID
           End Get
           Set(value As Int32)
               ' Once tbl_UserRoleName holds a loaded or assigned entity, changing the ID directly
               ' throws; set the association instead.
               If (Me._col_UserRoleID <> value) Then
                   If Me._tbl_UserRoleName.HasLoadedOrAssignedValue Then
                       Throw New ForeignKeyReferenceAlreadyHasValueException
                   End If
                   Me.SendPropertyChanging()
                   Me._col_UserRoleID = value
                   Me.SendPropertyChanged("col_UserRoleID")
               End If
           End Set
       End Property
	
	<Column(Storage:="_col_AccessPermissionID", DbType:="Int NOT NULL")> _
       Public Property col_AccessPermissionID() As Int32
           Get
               Return Me._col_AccessPermissionID
           End Get
           Set(value As Int32)
               If (Me._col_AccessPermissionID <> value) Then
                   Me.SendPropertyChanging()
                   Me._col_AccessPermissionID = value
                   Me.SendPropertyChanged("col_AccessPermissionID")
               End If
           End Set
       End Property
	
	<Column(Storage:="_col_UserID", DbType:="Int NOT NULL")> _
       Public Property col_UserID() As Int32
           Get
               Return Me._col_UserID
           End Get
           Set(value As Int32)
               If (Me._col_UserID <> value) Then
                   Me.SendPropertyChanging()
                   Me._col_UserID = value
                   Me.SendPropertyChanged("col_UserID")
               End If
           End Set
       End Property
	
	''' <summary>
	''' With DeleteOnNull, setting this to Nothing on an attached row makes LINQ to SQL delete the
	''' row at submit. The setter detaches the row from the old role's collection, attaches it to
	''' the new one and copies that role's col_ID into col_UserRoleID, or 0 for Nothing.
	''' </summary>
	<Association(Name:="tbl_UserRoleName_tbl_UserRolesFormAccessRight", Storage:="_tbl_UserRoleName", ThisKey:="col_UserRoleID", OtherKey:="col_ID", IsForeignKey:=True, DeleteRule:="CASCADE", DeleteOnNull:=True)> _
       Public Property tbl_UserRoleName() As tbl_UserRoleName
           Get
               Return Me._tbl_UserRoleName.Entity
           End Get
           Set(value As tbl_UserRoleName)
               Dim previousValue As tbl_UserRoleName = Me._tbl_UserRoleName.Entity
               If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_UserRoleName.HasLoadedOrAssignedValue = False)) Then
                   Me.SendPropertyChanging()
                   If (Not (previousValue) Is Nothing) Then
                       Me._tbl_UserRoleName.Entity = Nothing
                       previousValue.tbl_UserRolesFormAccessRights.Remove(Me)
                   End If
                   Me._tbl_UserRoleName.Entity = value
                   If (Not (value) Is Nothing) Then
                       value.tbl_UserRolesFormAccessRights.Add(Me)
                       Me._col_UserRoleID = value.col_ID
                   Else
                       Me._col_UserRoleID = 0
                   End If
                   Me.SendPropertyChanged("tbl_UserRoleName")
               End If
           End Set
       End Property
	
	''' <summary>
	''' Uses one shared empty-name argument, so listeners are told of a coming change without the
	''' property name.
	''' </summary>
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
End Class
