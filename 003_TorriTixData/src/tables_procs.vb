''' <summary>
''' LINQ to SQL entity classes that map three tables: login sessions, login log entries and user
''' role assignments. Every property setter first compares the new value with the stored one. Only
''' when the value differs does it raise PropertyChanging, store the value and raise
''' PropertyChanged, so a DataContext change tracker sees each real edit and no repeated ones. Each
''' foreign-key column is paired with an EntityRef association, and the two are kept in step.
''' Assigning the association writes the key field and moves this row between the parents' child
''' collections. Writing the raw key after the association has been loaded or assigned throws
''' instead.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_UserLogin")> _
Public Class tbl_UserLogin
  Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

  ''' <summary>
  ''' One shared, empty-named args object is reused for every changing notification, so handlers
  ''' cannot learn from the args which property is about to change.
  ''' </summary>
  Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

  Private _col_ID As Integer

  Private _col_UserID As System.Nullable(Of Integer)

  Private _col_UserRoleNameID As System.Nullable(Of Integer)

  Private _col_ComputerName As String

  Private _col_LastLogin As System.Nullable(Of Date)

  Private _col_LoggedOut As System.Nullable(Of Date)

  Private _col_UserName As String

  ''' <summary>
  ''' Holds the role-name parent row; _col_UserRoleNameID is the key that must stay equal to this
  ''' entity's col_ID.
  ''' </summary>
  Private _tbl_UserRoleName As System.Data.Linq.EntityRef(Of tbl_UserRoleName)

  Public Sub New()
    MyBase.New()
    ' EntityRef is a structure, so this sets its default state with no entity loaded or assigned;
    ' HasLoadedOrAssignedValue stays False until the association is set or loaded.
    Me._tbl_UserRoleName = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_UserRoleName))
  End Sub

  ''' <summary>
  ''' Identity key filled by the database; AutoSync OnInsert reads it back after insert, so a new
  ''' unsaved row carries 0 here until changes are submitted.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
  Public Property col_ID() As Integer
    Get
      Return Me._col_ID
    End Get
    Set(ByVal value As Integer)
      ' Writing the same number again, for example 5 over 5, raises no events and leaves the row
      ' unmarked.
      If ((Me._col_ID = value) _
            = False) Then
        Me.SendPropertyChanging()
        Me._col_ID = value
        Me.SendPropertyChanged("col_ID")
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
  Public Property col_UserID() As System.Nullable(Of Integer)
    Get
      Return Me._col_UserID
    End Get
    Set(ByVal value As System.Nullable(Of Integer))
      ' Nullable Equals treats two empty values as equal, so writing Nothing over Nothing does
      ' nothing, while Nothing against 3 counts as a change.
      If (Me._col_UserID.Equals(value) = False) Then
        Me.SendPropertyChanging()
        Me._col_UserID = value
        Me.SendPropertyChanged("col_UserID")
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserRoleNameID", DbType:="Int")> _
Public Property col_UserRoleNameID() As System.Nullable(Of Integer)
  Get
    Return Me._col_UserRoleNameID
  End Get
  Set(ByVal value As System.Nullable(Of Integer))
    If (Me._col_UserRoleNameID.Equals(value) = False) Then
      ' Once the association has a loaded or assigned entity, the key may only change through the
      ' tbl_UserRoleName property; writing the same key is still allowed because this check sits
      ' inside the inequality test.
      If Me._tbl_UserRoleName.HasLoadedOrAssignedValue Then
        Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
      End If
      Me.SendPropertyChanging()
      Me._col_UserRoleNameID = value
      Me.SendPropertyChanged("col_UserRoleNameID")
    End If
  End Set
End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ComputerName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)> _
  Public Property col_ComputerName() As String
    Get
      Return Me._col_ComputerName
    End Get
    Set(ByVal value As String)
      ' The shared String.Equals accepts Nothing on either side, so comparing against a
      ' not-yet-set name cannot throw.
      If (String.Equals(Me._col_ComputerName, value) = False) Then
        Me.SendPropertyChanging()
        Me._col_ComputerName = value
        Me.SendPropertyChanged("col_ComputerName")
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LastLogin", DbType:="DateTime")> _
  Public Property col_LastLogin() As System.Nullable(Of Date)
    Get
      Return Me._col_LastLogin
    End Get
    Set(ByVal value As System.Nullable(Of Date))
      If (Me._col_LastLogin.Equals(value) = False) Then
        Me.SendPropertyChanging()
        Me._col_LastLogin = value
        Me.SendPropertyChanged("col_LastLogin")
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LoggedOut", DbType:="DateTime")> _
  Public Property col_LoggedOut() As System.Nullable(Of Date)
    Get
      Return Me._col_LoggedOut
    End Get
    Set(ByVal value As System.Nullable(Of Date))
      ' Same compare-then-notify pattern as col_LastLogin; an empty value maps to a NULL column.
      If (Me._col_LoggedOut.Equals(value) = False) Then
        Me.SendPropertyChanging()
        Me._col_LoggedOut = value
        Me.SendPropertyChanged("col_LoggedOut")
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
  Public Property col_UserName() As String
    Get
      Return Me._col_UserName
    End Get
    Set(ByVal value As String)
      If (String.Equals(Me._col_UserName, value) = False) Then
        Me.SendPropertyChanging()
        Me._col_UserName = value
        Me.SendPropertyChanged("col_UserName")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Joins this row's col_UserRoleNameID to col_ID on the role-name row; IsForeignKey marks this
  ''' side as the one holding the key.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_UserRoleName_tbl_UserLogin", Storage:="_tbl_UserRoleName", ThisKey:="col_UserRoleNameID", OtherKey:="col_ID", IsForeignKey:=True)> _
Public Property tbl_UserRoleName() As tbl_UserRoleName
  Get
    Return Me._tbl_UserRoleName.Entity
  End Get
  Set(ByVal value As tbl_UserRoleName)
    Dim previousValue As tbl_UserRoleName = Me._tbl_UserRoleName.Entity
    ' The second test lets the very first assignment through even when it equals the current empty
    ' entity, so assigning Nothing still marks the reference as assigned.
    If (Object.Equals(previousValue, value) = False) _
                OrElse (Me._tbl_UserRoleName.HasLoadedOrAssignedValue = False) Then
      Me.SendPropertyChanging()
      If (previousValue Is Nothing) = False Then
        ' The entity is cleared before the old parent's collection is updated, so any code run
        ' during Remove already sees this row detached.
        Me._tbl_UserRoleName.Entity = Nothing
        previousValue.tbl_UserLogins.Remove(Me)
      End If
      Me._tbl_UserRoleName.Entity = value
      If (value Is Nothing) = False Then
        value.tbl_UserLogins.Add(Me)
        ' The key field is written directly, which bypasses the throw in col_UserRoleNameID and
        ' raises no separate notification for it; assigning a role whose col_ID is 7 leaves the
        ' key at 7.
        Me._col_UserRoleNameID = value.col_ID
      Else
        ' Clearing the association empties the nullable key, so the column is saved as NULL.
        Me._col_UserRoleNameID = New Nullable(Of Integer)
      End If
      Me.SendPropertyChanged("tbl_UserRoleName")
    End If
  End Set
End Property

#Region "INotifyPropertyChanging Members"
  Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
#End Region

#Region "INotifyPropertyChanged Members"
  Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
#End Region

  '''''Send a property changing notification
Protected Overridable Sub SendPropertyChanging()
    ' PropertyChangingEvent is the event's hidden delegate field; when no handler is attached,
    ' nothing is raised.
    If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End If
  End Sub

  '''''Send a property changed notification
Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
    If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
        ' A fresh args object carries the name; for association setters it is the association
        ' name, not the key column's.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class


''' <summary>
''' Maps the login log table; it has no associations, so it has no constructor and col_UserID is a
''' plain column with no foreign-key guard.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_UserLoginLog")> _
Public Class tbl_UserLoginLog
  Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

  Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

  Private _col_ID As Integer

  Private _col_Date As Date

  Private _col_LoginStatus As String

  Private _col_ComputerName As String

  Private _col_UserID As System.Nullable(Of Integer)

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
  Public Property col_ID() As Integer
    Get
      Return Me._col_ID
    End Get
    Set(ByVal value As Integer)
      If ((Me._col_ID = value) _
            = False) Then
        Me.SendPropertyChanging()
        Me._col_ID = value
        Me.SendPropertyChanged("col_ID")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Non-nullable Date, so unlike the login times in tbl_UserLogin a value is always sent with the
  ''' insert.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Date", DbType:="DateTime NOT NULL")> _
  Public Property col_Date() As Date
    Get
      Return Me._col_Date
    End Get
    Set(ByVal value As Date)
      ' Date equality compares the full timestamp, so two values that differ only in seconds still
      ' count as a change.
      If ((Me._col_Date = value) _
            = False) Then
        Me.SendPropertyChanging()
        Me._col_Date = value
        Me.SendPropertyChanged("col_Date")
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LoginStatus", DbType:="NVarChar(250) NOT NULL", CanBeNull:=False)> _
  Public Property col_LoginStatus() As String
    Get
      Return Me._col_LoginStatus
    End Get
    Set(ByVal value As String)
      If (String.Equals(Me._col_LoginStatus, value) = False) Then
        Me.SendPropertyChanging()
        Me._col_LoginStatus = value
        Me.SendPropertyChanged("col_LoginStatus")
      End If
    End Set
  End Property

  ''' <summary>
  ''' This column holds at most 50 characters, while the computer name in tbl_UserLogin allows 100,
  ''' so a name copied between the two must fit the shorter size.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ComputerName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
  Public Property col_ComputerName() As String
    Get
      Return Me._col_ComputerName
    End Get
    Set(ByVal value As String)
      If (String.Equals(Me._col_ComputerName, value) = False) Then
        Me.SendPropertyChanging()
        Me._col_ComputerName = value
        Me.SendPropertyChanged("col_ComputerName")
      End If
    End Set
  End Property

  ''' <summary>
  ''' No EntityRef backs this key, so any number or Nothing may be written at any time without the
  ''' association check.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
  Public Property col_UserID() As System.Nullable(Of Integer)
    Get
      Return Me._col_UserID
    End Get
    Set(ByVal value As System.Nullable(Of Integer))
      If (Me._col_UserID.Equals(value) = False) Then
        Me.SendPropertyChanging()
        Me._col_UserID = value
        Me.SendPropertyChanged("col_UserID")
      End If
    End Set
  End Property

#Region "INotifyPropertyChanging Members"
  Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
#End Region

#Region "INotifyPropertyChanged Members"
  Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
#End Region

  Protected Overridable Sub SendPropertyChanging()
    ' Raises only when at least one handler is attached.
    If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
      RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End If
  End Sub

  Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
    If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
      RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End If
  End Sub
End Class

''' <summary>
''' Maps the user role table, which holds three foreign keys: form name and form group name are
''' nullable, while role name is required.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_UserRole")> _
Public Class tbl_UserRole
  Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

  Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

  Private _col_ID As Integer

  Private _col_FormNameID As System.Nullable(Of Integer)

  Private _col_UserID As System.Nullable(Of Integer)

  Private _col_UserRoleNameID As Integer

  ''' <summary>
  ''' Stored as an Int, not a bit; the setter accepts any integer.
  ''' </summary>
  Private _col_IsFormNameGroup As Integer

  Private _col_ProtectionLevelEnumID As Integer

  Private _col_UserFormGroupNameID As System.Nullable(Of Integer)

  Private _tbl_FormName As System.Data.Linq.EntityRef(Of tbl_FormName)

  Private _tbl_UserFormGroupName As System.Data.Linq.EntityRef(Of tbl_UserFormGroupName)

  Private _tbl_UserRoleName As System.Data.Linq.EntityRef(Of tbl_UserRoleName)

  ''' <summary>
  ''' Sets all three EntityRefs to their empty default, so each association starts neither loaded
  ''' nor assigned.
  ''' </summary>
  Public Sub New()
    MyBase.New()
    Me._tbl_FormName = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_FormName))
    Me._tbl_UserFormGroupName = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_UserFormGroupName))
    Me._tbl_UserRoleName = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_UserRoleName))
  End Sub

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
  Public Property col_ID() As Integer
    Get
      Return Me._col_ID
    End Get
    Set(ByVal value As Integer)
      If ((Me._col_ID = value) _
            = False) Then
        Me.SendPropertyChanging()
        Me._col_ID = value
        Me.SendPropertyChanged("col_ID")
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_FormNameID", DbType:="Int")> _
Public Property col_FormNameID() As System.Nullable(Of Integer)
  Get
    Return Me._col_FormNameID
  End Get
  Set(ByVal value As System.Nullable(Of Integer))
    ' Same guard as the other keys: once tbl_FormName holds a loaded or assigned entity, changing
    ' this raw value throws.
    If (Me._col_FormNameID.Equals(value) = False) Then
      If Me._tbl_FormName.HasLoadedOrAssignedValue Then
        Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
      End If
      Me.SendPropertyChanging()
      Me._col_FormNameID = value
      Me.SendPropertyChanged("col_FormNameID")
    End If
  End Set
End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
  Public Property col_UserID() As System.Nullable(Of Integer)
    Get
      Return Me._col_UserID
    End Get
    Set(ByVal value As System.Nullable(Of Integer))
      If (Me._col_UserID.Equals(value) = False) Then
        Me.SendPropertyChanging()
        Me._col_UserID = value
        Me.SendPropertyChanged("col_UserID")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Required key, so it is a plain Integer and can never hold NULL.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserRoleNameID", DbType:="Int NOT NULL")> _
Public Property col_UserRoleNameID() As Integer
  Get
    Return Me._col_UserRoleNameID
  End Get
  Set(ByVal value As Integer)
    ' Plain integer equality replaces Nullable Equals here; the association guard still applies.
    If ((Me._col_UserRoleNameID = value) _
                = False) Then
      If Me._tbl_UserRoleName.HasLoadedOrAssignedValue Then
        Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
      End If
      Me.SendPropertyChanging()
      Me._col_UserRoleNameID = value
      Me.SendPropertyChanged("col_UserRoleNameID")
    End If
  End Set
End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsFormNameGroup", DbType:="Int NOT NULL")> _
  Public Property col_IsFormNameGroup() As Integer
    Get
      Return Me._col_IsFormNameGroup
    End Get
    Set(ByVal value As Integer)
      If ((Me._col_IsFormNameGroup = value) _
            = False) Then
        Me.SendPropertyChanging()
        Me._col_IsFormNameGroup = value
        Me.SendPropertyChanged("col_IsFormNameGroup")
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ProtectionLevelEnumID", DbType:="Int NOT NULL")> _
  Public Property col_ProtectionLevelEnumID() As Integer
    Get
      Return Me._col_ProtectionLevelEnumID
    End Get
    Set(ByVal value As Integer)
      If ((Me._col_ProtectionLevelEnumID = value) _
            = False) Then
        Me.SendPropertyChanging()
        Me._col_ProtectionLevelEnumID = value
        Me.SendPropertyChanged("col_ProtectionLevelEnumID")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Nullable key for the form group parent; it is guarded against direct change in the same way
  ''' once its association is set.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserFormGroupNameID", DbType:="Int")> _
  Public Property col_UserFormGroupNameID() As System.Nullable(Of Integer)
    Get
      Return Me._col_UserFormGroupNameID
    End Get
    Set(ByVal value As System.Nullable(Of Integer))
      If (Me._col_UserFormGroupNameID.Equals(value) = False) Then
        If Me._tbl_UserFormGroupName.HasLoadedOrAssignedValue Then
          Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
        End If
        Me.SendPropertyChanging()
        Me._col_UserFormGroupNameID = value
        Me.SendPropertyChanged("col_UserFormGroupNameID")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Joins col_FormNameID to the form-name row's col_ID; this row then appears in that parent's
  ''' tbl_UserRoles collection.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_FormName_tbl_UserRole", Storage:="_tbl_FormName", ThisKey:="col_FormNameID", OtherKey:="col_ID", IsForeignKey:=True)> _
Public Property tbl_FormName() As tbl_FormName
  Get
    Return Me._tbl_FormName.Entity
  End Get
  Set(ByVal value As tbl_FormName)
    Dim previousValue As tbl_FormName = Me._tbl_FormName.Entity
    ' As in the other association setters, an unassigned reference is always written, so the first
    ' assignment marks it assigned.
    If (Object.Equals(previousValue, value) = False) _
                OrElse (Me._tbl_FormName.HasLoadedOrAssignedValue = False) Then
      Me.SendPropertyChanging()
      If (previousValue Is Nothing) = False Then
        Me._tbl_FormName.Entity = Nothing
        ' Removes this row from the old form-name parent's tbl_UserRoles before the new parent is
        ' attached, so the row is never listed under two form names.
        previousValue.tbl_UserRoles.Remove(Me)
      End If
      Me._tbl_FormName.Entity = value
      If (value Is Nothing) = False Then
        value.tbl_UserRoles.Add(Me)
        ' The key mirrors the new parent's col_ID; an unsaved parent still has col_ID 0 at this
        ' point.
        Me._col_FormNameID = value.col_ID
      Else
        Me._col_FormNameID = New Nullable(Of Integer)
      End If
      Me.SendPropertyChanged("tbl_FormName")
    End If
  End Set
End Property

  ''' <summary>
  ''' The form-group association is independent of tbl_FormName; a row may hold either, both or
  ''' neither.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_UserFormGroupName_tbl_UserRole", Storage:="_tbl_UserFormGroupName", ThisKey:="col_UserFormGroupNameID", OtherKey:="col_ID", IsForeignKey:=True)> _
  Public Property tbl_UserFormGroupName() As tbl_UserFormGroupName
    Get
      Return Me._tbl_UserFormGroupName.Entity
    End Get
    Set(ByVal value As tbl_UserFormGroupName)
      Dim previousValue As tbl_UserFormGroupName = Me._tbl_UserFormGroupName.Entity
      If (Object.Equals(previousValue, value) = False) _
                  OrElse (Me._tbl_UserFormGroupName.HasLoadedOrAssignedValue = False) Then
        Me.SendPropertyChanging()
        If (previousValue Is Nothing) = False Then
          Me._tbl_UserFormGroupName.Entity = Nothing
          ' Detaches from the old group's tbl_UserRoles after clearing the entity, in the same
          ' order as the form-name setter.
          previousValue.tbl_UserRoles.Remove(Me)
        End If
        Me._tbl_UserFormGroupName.Entity = value
        If (value Is Nothing) = False Then
          value.tbl_UserRoles.Add(Me)
          ' Copies the group's col_ID into the nullable key, bypassing the col_UserFormGroupNameID
          ' setter's throw.
          Me._col_UserFormGroupNameID = value.col_ID
        Else
          Me._col_UserFormGroupNameID = New Nullable(Of Integer)
        End If
        Me.SendPropertyChanged("tbl_UserFormGroupName")
      End If
    End Set
  End Property

''' <summary>
''' Required association: its key column is NOT NULL, which changes how clearing it is handled
''' below.
''' </summary>
<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_UserRoleName_tbl_UserRole", Storage:="_tbl_UserRoleName", ThisKey:="col_UserRoleNameID", OtherKey:="col_ID", IsForeignKey:=True)> _
Public Property tbl_UserRoleName() As tbl_UserRoleName
  Get
    Return Me._tbl_UserRoleName.Entity
  End Get
  Set(ByVal value As tbl_UserRoleName)
    Dim previousValue As tbl_UserRoleName = Me._tbl_UserRoleName.Entity
    If (Object.Equals(previousValue, value) = False) _
                OrElse (Me._tbl_UserRoleName.HasLoadedOrAssignedValue = False) Then
      Me.SendPropertyChanging()
      If (previousValue Is Nothing) = False Then
        Me._tbl_UserRoleName.Entity = Nothing
        ' The old role-name parent drops this row from its tbl_UserRoles before the new one is
        ' attached.
        previousValue.tbl_UserRoles.Remove(Me)
      End If
      Me._tbl_UserRoleName.Entity = value
      If (value Is Nothing) = False Then
        value.tbl_UserRoles.Add(Me)
        Me._col_UserRoleNameID = value.col_ID
      Else
        ' The key is a non-nullable Integer, so clearing the association sets it to 0 rather than
        ' NULL; assigning Nothing after a role with col_ID 4 leaves col_UserRoleNameID at 0.
        Me._col_UserRoleNameID = CType(Nothing, Integer)
      End If
      Me.SendPropertyChanged("tbl_UserRoleName")
    End If
  End Set
End Property

#Region "INotifyPropertyChanging Members"
  Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
#End Region

#Region "INotifyPropertyChanged Members"
  Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
#End Region

  Protected Overridable Sub SendPropertyChanging()
    ' Skips raising when no handler is attached; the shared empty args are reused for every
    ' property.
    If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
      RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End If
  End Sub

  Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
    ' Each call builds new args naming the changed property or association.
    If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
      RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End If
  End Sub
End Class
