' Maps one row of dbo.tbl_UserRoleName to an object for LINQ to SQL and tracks its edits. Each
' column property raises PropertyChanging before it stores a new value and PropertyChanged after,
' so the DataContext can capture original values and bound views can refresh. Six EntitySet
' collections hold the child rows whose foreign keys point at this role's col_ID. The constructor
' wires each set to an attach and detach callback that keeps the child's back-reference in step
' with set membership. CanDuplicate returns False for one reserved role name and True for every
' other name.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_UserRoleName")>
Public Class tbl_UserRoleName
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Reserved role name that CanDuplicate compares against, ignoring case.
    ''' </summary>
    Private Const EnterpriseAdministrator As String = "#Enterprise Administrator"

    ''' <summary>
    ''' One shared instance serves every PropertyChanging event of every row, because the empty
    ''' property name carries nothing specific to a single change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer
    Private _col_ADSecurityGroupID As Nullable(Of Integer)
    Private _col_IsSystemAdministrator As Nullable(Of Integer)
    Private _col_UserRoleName As String
    Private _col_UserID As Nullable(Of Integer)
    Private _col_IsStudent As Integer
    Private _tbl_TaskNotifications As EntitySet(Of tbl_TaskNotification)
    Private _tbl_UserLogins As EntitySet(Of tbl_UserLogin)
    Private _tbl_UserRoles As EntitySet(Of tbl_UserRole)
    Private _tbl_UserRolesFormAccessRights As EntitySet(Of tbl_UserRolesFormAccessRight)
    Private _tbl_Users As EntitySet(Of tbl_User)
    Private _tbl_Tasks As EntitySet(Of tbl_Task)

    ''' <summary>
    ''' Lowercases both sides before comparing, so "#ENTERPRISE ADMINISTRATOR" and "#enterprise
    ''' administrator" both give False and any other name gives True. col_UserRoleName must be set
    ''' first, because calling ToLower on a Nothing name throws NullReferenceException. ToLower
    ''' follows the current culture.
    ''' </summary>
    Public Function CanDuplicate() As Boolean
        Return col_UserRoleName.ToLower <> EnterpriseAdministrator.ToLower()
    End Function

    ''' <summary>
    ''' Exposes the primary key through EntityBase's overridable GetID.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    ''' <summary>
    ''' The sets must exist before LINQ to SQL materializes or attaches children. Each set is paired
    ''' with callbacks that run when an entity is added to it or removed from it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_TaskNotifications = New EntitySet(Of tbl_TaskNotification)(AddressOf Me.attach_tbl_TaskNotifications, AddressOf Me.detach_tbl_TaskNotifications)
        Me._tbl_UserLogins = New EntitySet(Of tbl_UserLogin)(AddressOf Me.attach_tbl_UserLogins, AddressOf Me.detach_tbl_UserLogins)
        Me._tbl_UserRoles = New EntitySet(Of tbl_UserRole)(AddressOf Me.attach_tbl_UserRoles, AddressOf Me.detach_tbl_UserRoles)
        Me._tbl_UserRolesFormAccessRights = New EntitySet(Of tbl_UserRolesFormAccessRight)(AddressOf Me.attach_tbl_UserRolesFormAccessRights, AddressOf Me.detach_tbl_UserRolesFormAccessRights)
        Me._tbl_Users = New EntitySet(Of tbl_User)(AddressOf Me.attach_tbl_Users, AddressOf Me.detach_tbl_Users)
        Me._tbl_Tasks = New EntitySet(Of tbl_Task)(AddressOf Me.attach_tbl_Tasks, AddressOf Me.detach_tbl_Tasks)
    End Sub

    ''' <summary>
    ''' The database generates this identity value. AutoSync.OnInsert copies it back into _col_ID
    ''' after SubmitChanges inserts the row, so a new instance reads 0 until then.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            ' Assigning the same value does nothing. Only a real change raises events, and the
            ' changing event comes first so the tracker can record the old state before it is
            ' overwritten.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ADSecurityGroupID", DbType:="Int")>
    Public Property col_ADSecurityGroupID() As Nullable(Of Integer)
        Get
            Return Me._col_ADSecurityGroupID
        End Get
        Set(value As Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal and compares the values
            ' otherwise, so clearing an already empty ID raises no events.
            If (Me._col_ADSecurityGroupID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ADSecurityGroupID = value
                Me.SendPropertyChanged("col_ADSecurityGroupID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsSystemAdministrator", DbType:="Int")>
    Public Property col_IsSystemAdministrator() As Nullable(Of Integer)
        Get
            Return Me._col_IsSystemAdministrator
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_IsSystemAdministrator.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsSystemAdministrator = value
                Me.SendPropertyChanged("col_IsSystemAdministrator")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserRoleName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_UserRoleName() As String
        Get
            Return Me._col_UserRoleName
        End Get
        Set(value As String)
            ' String.Equals is ordinal and case-sensitive, so changing only the letter case of the
            ' name counts as a change and is tracked.
            If (String.Equals(Me._col_UserRoleName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserRoleName = value
                Me.SendPropertyChanged("col_UserRoleName")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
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

    <Column(Storage:="_col_IsStudent", DbType:="Int NOT NULL")>
    Public Property col_IsStudent() As Integer
        Get
            Return Me._col_IsStudent
        End Get
        Set(value As Integer)
            If ((Me._col_IsStudent = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsStudent = value
                Me.SendPropertyChanged("col_IsStudent")
            End If
        End Set
    End Property

    <Association(Name:="tbl_UserRoleName_tbl_TaskNotification", Storage:="_tbl_TaskNotifications", ThisKey:="col_ID", OtherKey:="col_UserRoleNameID")>
    Public Property tbl_TaskNotifications() As EntitySet(Of tbl_TaskNotification)
        Get
            Return Me._tbl_TaskNotifications
        End Get
        Set(value As EntitySet(Of tbl_TaskNotification))
            ' Assign replaces the contents of the existing set rather than swapping in the given
            ' set object. This keeps the constructor's attach and detach callbacks running for
            ' entities that move in or out.
            Me._tbl_TaskNotifications.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_UserRoleName_tbl_UserLogin", Storage:="_tbl_UserLogins", ThisKey:="col_ID", OtherKey:="col_UserRoleNameID")>
    Public Property tbl_UserLogins() As EntitySet(Of tbl_UserLogin)
        Get
            Return Me._tbl_UserLogins
        End Get
        Set(value As EntitySet(Of tbl_UserLogin))
            Me._tbl_UserLogins.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_UserRoleName_tbl_UserRole", Storage:="_tbl_UserRoles", ThisKey:="col_ID", OtherKey:="col_UserRoleNameID")>
    Public Property tbl_UserRoles() As EntitySet(Of tbl_UserRole)
        Get
            Return Me._tbl_UserRoles
        End Get
        Set(value As EntitySet(Of tbl_UserRole))
            Me._tbl_UserRoles.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other associations here, this one joins on the child's col_UserRoleID column.
    ''' </summary>
    <Association(Name:="tbl_UserRoleName_tbl_UserRolesFormAccessRight", Storage:="_tbl_UserRolesFormAccessRights", ThisKey:="col_ID", OtherKey:="col_UserRoleID")>
    Public Property tbl_UserRolesFormAccessRights() As EntitySet(Of tbl_UserRolesFormAccessRight)
        Get
            Return Me._tbl_UserRolesFormAccessRights
        End Get
        Set(value As EntitySet(Of tbl_UserRolesFormAccessRight))
            Me._tbl_UserRolesFormAccessRights.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_UserRoleName_tbl_User", Storage:="_tbl_Users", ThisKey:="col_ID", OtherKey:="col_UserRoleNameID")>
    Public Property tbl_Users() As EntitySet(Of tbl_User)
        Get
            Return Me._tbl_Users
        End Get
        Set(value As EntitySet(Of tbl_User))
            Me._tbl_Users.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Tasks join on col_AssignedToUserRoleNameID, so this set holds the tasks assigned to this
    ''' role.
    ''' </summary>
    <Association(Name:="tbl_UserRoleName_tbl_Task", Storage:="_tbl_Tasks", ThisKey:="col_ID", OtherKey:="col_AssignedToUserRoleNameID")>
    Public Property tbl_Tasks() As EntitySet(Of tbl_Task)
        Get
            Return Me._tbl_Tasks
        End Get
        Set(value As EntitySet(Of tbl_Task))
            Me._tbl_Tasks.Assign(value)
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Sends the shared empty-name args, so listeners learn only that this entity is about to
    ''' change, not which property. Nothing is raised when there are no handlers.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Builds fresh args carrying the property name, so listeners can react to that one member.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Runs when a notification joins the set. It raises PropertyChanging on this role first, then
    ''' points the child's tbl_UserRoleName at this role so both sides of the relationship agree.
    ''' </summary>
    Private Sub attach_tbl_TaskNotifications(ByVal entity As tbl_TaskNotification)
        Me.SendPropertyChanging()
        entity.tbl_UserRoleName = Me
    End Sub

    ''' <summary>
    ''' Mirrors attach: on removal the child's back-reference is cleared, leaving it with no role
    ''' rather than a stale one.
    ''' </summary>
    Private Sub detach_tbl_TaskNotifications(ByVal entity As tbl_TaskNotification)
        Me.SendPropertyChanging()
        entity.tbl_UserRoleName = Nothing
    End Sub

    ''' <summary>
    ''' The remaining attach and detach pairs repeat the same two steps for their own child sets.
    ''' </summary>
    Private Sub attach_tbl_UserLogins(ByVal entity As tbl_UserLogin)
        Me.SendPropertyChanging()
        entity.tbl_UserRoleName = Me
    End Sub

    Private Sub detach_tbl_UserLogins(ByVal entity As tbl_UserLogin)
        Me.SendPropertyChanging()
        entity.tbl_UserRoleName = Nothing
    End Sub

    Private Sub attach_tbl_UserRoles(ByVal entity As tbl_UserRole)
        Me.SendPropertyChanging()
        entity.tbl_UserRoleName = Me
    End Sub

    Private Sub detach_tbl_UserRoles(ByVal entity As tbl_UserRole)
        Me.SendPropertyChanging()
        entity.tbl_UserRoleName = Nothing
    End Sub

    Private Sub attach_tbl_UserRolesFormAccessRights(ByVal entity As tbl_UserRolesFormAccessRight)
        Me.SendPropertyChanging()
        entity.tbl_UserRoleName = Me
    End Sub

    Private Sub detach_tbl_UserRolesFormAccessRights(ByVal entity As tbl_UserRolesFormAccessRight)
        Me.SendPropertyChanging()
        entity.tbl_UserRoleName = Nothing
    End Sub

    Private Sub attach_tbl_Users(ByVal entity As tbl_User)
        Me.SendPropertyChanging()
        entity.tbl_UserRoleName = Me
    End Sub

    Private Sub detach_tbl_Users(ByVal entity As tbl_User)
        Me.SendPropertyChanging()
        entity.tbl_UserRoleName = Nothing
    End Sub

    ''' <summary>
    ''' A task added here gets this role as its tbl_UserRoleName, the side tied to
    ''' col_AssignedToUserRoleNameID.
    ''' </summary>
    Private Sub attach_tbl_Tasks(ByVal entity As tbl_Task)
        Me.SendPropertyChanging()
        entity.tbl_UserRoleName = Me
    End Sub

    Private Sub detach_tbl_Tasks(ByVal entity As tbl_Task)
        Me.SendPropertyChanging()
        entity.tbl_UserRoleName = Nothing
    End Sub

End Class
