' Maps one row of dbo.tbl_InventoryUnitLocalPermission to a LINQ to SQL entity, with the scalar
' column properties and the object links to its inventory unit, department, two inventory
' locations, clinic permission and movements. Every setter raises PropertyChanging before it
' writes and PropertyChanged after, so a DataContext tracking the object sees the edit. A raw key
' column cannot be changed once its linked entity is loaded or assigned. Setting the link property
' instead updates the related entity's collection or back-reference and copies that entity's
' col_ID into the key field. The movements collection calls attach and detach handlers that keep
' each movement's back-reference pointing at this permission.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_InventoryUnitLocalPermission")>  _
Partial Public Class tbl_InventoryUnitLocalPermission
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' A single shared argument object with an empty property name serves every PropertyChanging
    ''' raise, because the changing notification here never names the property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    ''' <summary>
    ''' Backing field of the identity primary key; the database assigns it and AutoSync.OnInsert
    ''' copies the new value back after an insert.
    ''' </summary>
    Private _col_ID As Integer
    
    Private _col_InventoryUnitID As Integer
    
    ''' <summary>
    ''' Nullable: a row with no department keeps Nothing here, and the other partial file reads that
    ''' as a clinic-level permission.
    ''' </summary>
    Private _col_DepartmentID As System.Nullable(Of Integer)
    
    Private _col_UserID As Integer
    
    Private _col_Active As Boolean
    
    ''' <summary>
    ''' Key of the outgoing location, tied to _tbl_InventoryLocationOut; the incoming key below has
    ''' its own separate reference to the same location table.
    ''' </summary>
    Private _col_InventoryStorageOutID As Integer
    
    Private _col_InventoryStorageInID As Integer
    
    ''' <summary>
    ''' Child movements whose col_InventoryPermissionID equals this row's col_ID; its attach and
    ''' detach callbacks are wired in the constructor.
    ''' </summary>
    Private _tbl_InventoryMovements As EntitySet(Of tbl_InventoryMovement)
    
    ''' <summary>
    ''' One-to-one link matched on col_ID on both sides; this side holds no foreign key column for
    ''' it.
    ''' </summary>
    Private _tbl_InventoryClinicPermission As EntityRef(Of tbl_InventoryClinicPermission)
    
    Private _tbl_Department As EntityRef(Of tbl_Department)
    
    Private _tbl_InventoryLocationOut As EntityRef(Of tbl_InventoryLocation)
    
    Private _tbl_InventoryLocationIn As EntityRef(Of tbl_InventoryLocation)
    
    Private _tbl_InventoryUnit As EntityRef(Of tbl_InventoryUnit)
    
    Partial Private Sub OnCreated()
    End Sub
    
    ''' <summary>
    ''' All relation containers are created before OnCreated runs, so a partial OnCreated handler
    ''' can already use them.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        ' Adding a movement to this set calls attach_tbl_InventoryMovements, and removing one
        ' calls detach_tbl_InventoryMovements, so the movement's own reference follows the
        ' collection.
        Me._tbl_InventoryMovements = New EntitySet(Of tbl_InventoryMovement)(AddressOf Me.attach_tbl_InventoryMovements, AddressOf Me.detach_tbl_InventoryMovements)
        Me._tbl_InventoryClinicPermission = New EntityRef(Of tbl_InventoryClinicPermission)
        Me._tbl_Department = New EntityRef(Of tbl_Department)
        Me._tbl_InventoryLocationOut = New EntityRef(Of tbl_InventoryLocation)
        Me._tbl_InventoryLocationIn = New EntityRef(Of tbl_InventoryLocation)
        Me._tbl_InventoryUnit = New EntityRef(Of tbl_InventoryUnit)
        OnCreated
    End Sub
    
    ''' <summary>
    ''' Because the column is IsDbGenerated, a value set here before insert is replaced by the
    ''' database identity once the row is saved.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Equality guard: assigning the value already held, for example 5 over 5, raises no
            ' events, so no change is recorded.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InventoryUnitID", DbType:="Int NOT NULL")>  _
    Public Property col_InventoryUnitID() As Integer
        Get
            Return Me._col_InventoryUnitID
        End Get
        Set
            If ((Me._col_InventoryUnitID = value)  _
                        = false) Then
                ' Once the linked inventory unit is loaded or assigned, changing the raw key
                ' throws ForeignKeyReferenceAlreadyHasValueException; change the tbl_InventoryUnit
                ' property instead, which writes the field directly.
                If Me._tbl_InventoryUnit.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_InventoryUnitID = value
                Me.SendPropertyChanged("col_InventoryUnitID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DepartmentID", DbType:="Int")>  _
    Public Property col_DepartmentID() As System.Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set
            ' Nullable values are compared with Equals: Nothing against Nothing counts as equal,
            ' while Nothing against 3 counts as a change.
            If (Me._col_DepartmentID.Equals(value) = false) Then
                ' Same rule as the other keys: once the department entity is loaded or assigned,
                ' set tbl_Department rather than this key.
                If Me._tbl_Department.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")>  _
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set
            ' No association guards this column, and the insert path in the other partial file
            ' overwrites it with the current user's id.
            If ((Me._col_UserID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Active", DbType:="Bit NOT NULL")>  _
    Public Property col_Active() As Boolean
        Get
            Return Me._col_Active
        End Get
        Set
            If ((Me._col_Active = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_Active = value
                Me.SendPropertyChanged("col_Active")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InventoryStorageOutID", DbType:="Int NOT NULL")>  _
    Public Property col_InventoryStorageOutID() As Integer
        Get
            Return Me._col_InventoryStorageOutID
        End Get
        Set
            If ((Me._col_InventoryStorageOutID = value)  _
                        = false) Then
                ' Guarded by the outgoing location reference, so once that entity is present the
                ' key must be changed through tbl_InventoryLocationOut.
                If Me._tbl_InventoryLocationOut.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_InventoryStorageOutID = value
                Me.SendPropertyChanged("col_InventoryStorageOutID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InventoryStorageInID", DbType:="Int NOT NULL")>  _
    Public Property col_InventoryStorageInID() As Integer
        Get
            Return Me._col_InventoryStorageInID
        End Get
        Set
            If ((Me._col_InventoryStorageInID = value)  _
                        = false) Then
                ' Guarded by the incoming location reference; change it through
                ' tbl_InventoryLocationIn once that entity is present.
                If Me._tbl_InventoryLocationIn.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_InventoryStorageInID = value
                Me.SendPropertyChanged("col_InventoryStorageInID")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' One-to-many: this row's col_ID is matched against col_InventoryPermissionID on the movement
    ''' rows.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryUnitLocalPermission_tbl_InventoryMovement", Storage:="_tbl_InventoryMovements", ThisKey:="col_ID", OtherKey:="col_InventoryPermissionID")>  _
    Public Property tbl_InventoryMovements() As EntitySet(Of tbl_InventoryMovement)
        Get
            Return Me._tbl_InventoryMovements
        End Get
        Set
            ' Assign refills the existing EntitySet instead of replacing the field, so the attach
            ' and detach callbacks stay in force.
            Me._tbl_InventoryMovements.Assign(value)
        End Set
    End Property
    
    ''' <summary>
    ''' Because IsForeignKey is false, the key lives on the other side and this setter writes no
    ''' column of this row.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryUnitLocalPermission_tbl_InventoryClinicPermission", Storage:="_tbl_InventoryClinicPermission", ThisKey:="col_ID", OtherKey:="col_ID", IsUnique:=true, IsForeignKey:=false)>  _
    Public Property tbl_InventoryClinicPermission() As tbl_InventoryClinicPermission
        Get
            Return Me._tbl_InventoryClinicPermission.Entity
        End Get
        Set
            Dim previousValue As tbl_InventoryClinicPermission = Me._tbl_InventoryClinicPermission.Entity
            ' The setter runs when the entity differs, or when nothing has been loaded or assigned
            ' yet, so a first assignment of Nothing still marks the reference as assigned.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_InventoryClinicPermission.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' This side is cleared before the old partner's back-reference. If the partner's
                ' setter calls back here, this setter finds Nothing already stored and does
                ' nothing more.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_InventoryClinicPermission.Entity = Nothing
                    previousValue.tbl_InventoryUnitLocalPermission = Nothing
                End If
                ' The new partner is stored first, then pointed back at this permission so both
                ' ends agree.
                Me._tbl_InventoryClinicPermission.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryUnitLocalPermission = Me
                End If
                Me.SendPropertyChanged("tbl_InventoryClinicPermission")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Department_tbl_InventoryUnitLocalPermission", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_Department() As tbl_Department
        Get
            Return Me._tbl_Department.Entity
        End Get
        Set
            ' Keeps three things in step: the old department's collection, the new department's
            ' collection and the stored key.
            Dim previousValue As tbl_Department = Me._tbl_Department.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Department.Entity = Nothing
                    ' Removing from the old department's tbl_InventoryUnitLocalPermissions before
                    ' adding to the new one keeps this permission from being listed under two
                    ' departments.
                    previousValue.tbl_InventoryUnitLocalPermissions.Remove(Me)
                End If
                Me._tbl_Department.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryUnitLocalPermissions.Add(Me)
                    ' The key field is written directly, because the col_DepartmentID setter would
                    ' throw now that _tbl_Department holds a value. Example: a department whose
                    ' col_ID is 7 leaves _col_DepartmentID = 7.
                    Me._col_DepartmentID = value.col_ID
                Else
                    ' Clearing the department stores an empty Nullable, so HasValue becomes False
                    ' and the permission reads as clinic-level.
                    Me._col_DepartmentID = New System.Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_Department")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryLocation_tbl_InventoryUnitLocalPermission", Storage:="_tbl_InventoryLocationOut", ThisKey:="col_InventoryStorageOutID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_InventoryLocationOut() As tbl_InventoryLocation
        Get
            Return Me._tbl_InventoryLocationOut.Entity
        End Get
        Set
            Dim previousValue As tbl_InventoryLocation = Me._tbl_InventoryLocationOut.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_InventoryLocationOut.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_InventoryLocationOut.Entity = Nothing
                    ' The outgoing link uses the location's tbl_InventoryUnitLocalPermissions
                    ' collection; the incoming link below uses tbl_InventoryUnitLocalPermissions1.
                    previousValue.tbl_InventoryUnitLocalPermissions.Remove(Me)
                End If
                Me._tbl_InventoryLocationOut.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryUnitLocalPermissions.Add(Me)
                    Me._col_InventoryStorageOutID = value.col_ID
                Else
                    ' In VB, CType(Nothing, Integer) is 0, so clearing the outgoing location
                    ' leaves the NOT NULL key at 0 instead of Nothing.
                    Me._col_InventoryStorageOutID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryLocationOut")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryLocation_tbl_InventoryUnitLocalPermission1", Storage:="_tbl_InventoryLocationIn", ThisKey:="col_InventoryStorageInID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_InventoryLocationIn() As tbl_InventoryLocation
        Get
            Return Me._tbl_InventoryLocationIn.Entity
        End Get
        Set
            Dim previousValue As tbl_InventoryLocation = Me._tbl_InventoryLocationIn.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_InventoryLocationIn.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_InventoryLocationIn.Entity = Nothing
                    ' The separate tbl_InventoryUnitLocalPermissions1 collection is what tells the
                    ' incoming link apart from the outgoing one on the same location.
                    previousValue.tbl_InventoryUnitLocalPermissions1.Remove(Me)
                End If
                Me._tbl_InventoryLocationIn.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryUnitLocalPermissions1.Add(Me)
                    Me._col_InventoryStorageInID = value.col_ID
                Else
                    ' Clearing the incoming location likewise leaves this key at 0.
                    Me._col_InventoryStorageInID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryLocationIn")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryUnit_tbl_InventoryUnitLocalPermission", Storage:="_tbl_InventoryUnit", ThisKey:="col_InventoryUnitID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_InventoryUnit() As tbl_InventoryUnit
        Get
            Return Me._tbl_InventoryUnit.Entity
        End Get
        Set
            Dim previousValue As tbl_InventoryUnit = Me._tbl_InventoryUnit.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_InventoryUnit.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_InventoryUnit.Entity = Nothing
                    previousValue.tbl_InventoryUnitLocalPermissions.Remove(Me)
                End If
                Me._tbl_InventoryUnit.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryUnitLocalPermissions.Add(Me)
                    ' The key is copied straight into the field, because the col_InventoryUnitID
                    ' setter would throw once _tbl_InventoryUnit holds a value.
                    Me._col_InventoryUnitID = value.col_ID
                Else
                    Me._col_InventoryUnitID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryUnit")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field VB creates for the event; with no
        ' subscribers nothing is raised.
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            ' Unlike the changing notification, each changed notification gets its own argument
            ' object that carries the property name.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
    Private Sub attach_tbl_InventoryMovements(ByVal entity As tbl_InventoryMovement)
        ' Raised before the movement's reference is set, so a tracker sees this permission as
        ' about to change when its collection gains a member.
        Me.SendPropertyChanging
        entity.tbl_InventoryUnitLocalPermission = Me
    End Sub
    
    Private Sub detach_tbl_InventoryMovements(ByVal entity As tbl_InventoryMovement)
        Me.SendPropertyChanging
        ' Clears the removed movement's back-reference so it no longer points at this permission.
        entity.tbl_InventoryUnitLocalPermission = Nothing
    End Sub
End Class
