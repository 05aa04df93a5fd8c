' Maps two database tables to LINQ to SQL entity classes. One class is a link row joining a
' department to a lab. The other is a lab order line that belongs to an order, points to an enum
' value and may sit under a parent line of the same table. Each mapped column is a property that
' raises PropertyChanging before and PropertyChanged after a real change, so a DataContext can
' track edits. Each foreign key column shares state with its association property: setting the
' association writes the key and updates the other side's collection, and once the association is
' loaded or assigned the key can no longer be set directly.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Link row between one department and one lab. Its primary key comes from GetID, and each side of
''' the link is held both as an integer key and as an entity reference.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_LabDepartment")>
Public Class tbl_LabDepartment
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Returns the identity key for EntityBase callers. Before insert this is the Int32 default of
    ''' 0, and it stays 0 until AutoSync writes back the database value.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every change, so
    ''' PropertyChanging listeners learn only that something on this row is about to change, not
    ''' what.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Int32
    Private _col_DepartmentID As Int32
    Private _col_LabID As Int32
    Private _col_UserID As System.Nullable(Of Int32)

    ''' <summary>
    ''' Holds the department entity for col_DepartmentID. Its HasLoadedOrAssignedValue flag decides
    ''' whether the key column may still be set by hand.
    ''' </summary>
    Private _tbl_Department As EntityRef(Of tbl_Department)

    Private _tbl_Lab As EntityRef(Of tbl_Lab)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        ' The default EntityRef value has no entity and is neither loaded nor assigned, so both
        ' key columns stay freely settable until a reference is filled.
        Me._tbl_Department = CType(Nothing, EntityRef(Of tbl_Department))
        Me._tbl_Lab = CType(Nothing, EntityRef(Of tbl_Lab))

    End Sub

    ''' <summary>
    ''' The database generates this identity primary key, and AutoSync.OnInsert copies it back into
    ''' _col_ID after the row is inserted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Int32
        Get
            Return Me._col_ID
        End Get
        Set(value As Int32)
            ' Skipping the events when the value is unchanged keeps a same-value assignment from
            ' being tracked as an edit.
            If (Me._col_ID <> value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DepartmentID", DbType:="Int NOT NULL")> _
    Public Property col_DepartmentID() As Integer
        Get
            Return Me._col_DepartmentID
        End Get
        Set(value As Integer)
            If ((Me._col_DepartmentID = value) = False) Then
                ' Once the department reference is loaded or assigned, the key must follow it, so
                ' a direct change throws. For example, with a loaded department of col_ID 5,
                ' setting 7 throws and setting 5 does nothing because the equality check comes
                ' first. Change the department through tbl_Department instead.
                If Me._tbl_Department.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LabID", DbType:="Int NOT NULL")> _
    Public Property col_LabID() As Integer
        Get
            Return Me._col_LabID
        End Get
        Set(value As Integer)
            If ((Me._col_LabID = value) = False) Then
                If Me._tbl_Lab.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_LabID = value
                Me.SendPropertyChanged("col_LabID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable user key with no association. Nullable.Equals treats two Nothing values as equal
    ''' and compares the numbers only when both are set.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Int32)
        Get
            Return Me._col_UserID
        End Get
        Set(value As System.Nullable(Of Int32))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Department_tbl_LabDepartment", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Department() As tbl_Department
        Get
            Return Me._tbl_Department.Entity
        End Get
        Set(value As tbl_Department)
            Dim previousValue As tbl_Department = Me._tbl_Department.Entity
            ' Also runs when the values are equal but the reference was never loaded or assigned.
            ' Assigning Nothing first time therefore still marks the reference as assigned, which
            ' locks col_DepartmentID from then on.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' Takes this row out of the old department's tbl_LabDepartments so the old parent
                ' no longer lists it before the new one is attached.
                If (previousValue IsNot Nothing) Then
                    Me._tbl_Department.Entity = Nothing
                    previousValue.tbl_LabDepartments.Remove(Me)
                End If
                Me._tbl_Department.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_LabDepartments.Add(Me)
                    ' Writes the backing field directly rather than calling col_DepartmentID,
                    ' which would throw now that the reference is assigned.
                    Me._col_DepartmentID = value.col_ID
                Else
                    ' Nothing converted to Integer is 0, so clearing the department leaves a key
                    ' of 0 in a NOT NULL column.
                    Me._col_DepartmentID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Department")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as tbl_Department, for the lab side: it keeps _tbl_Lab, col_LabID and the lab's
    ''' tbl_LabDepartments collection in agreement.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Lab_tbl_LabDepartment", Storage:="_tbl_Lab", ThisKey:="col_LabID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Lab() As tbl_Lab
        Get
            Return Me._tbl_Lab.Entity
        End Get
        Set(value As tbl_Lab)
            Dim previousValue As tbl_Lab = Me._tbl_Lab.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Lab.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (previousValue IsNot Nothing) Then
                    Me._tbl_Lab.Entity = Nothing
                    previousValue.tbl_LabDepartments.Remove(Me)
                End If
                Me._tbl_Lab.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_LabDepartments.Add(Me)
                    Me._col_LabID = value.col_ID
                Else
                    ' Clearing the lab likewise leaves col_LabID at 0.
                    Me._col_LabID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Lab")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Called before every field write in the setters. Overridable so a derived type can change or
    ''' extend the notification.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    ''' <summary>
    ''' Unlike the changing event, this passes the real property name, using a new args object on
    ''' each call.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class

''' <summary>
''' One line of a lab order. It points to its order and its enum value, and optionally to a parent
''' line in the same table. Child lines are listed in tbl_LabOrderSubs and matched by their
''' col_ParentID.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_LabOrderSub")>
Public Class tbl_LabOrderSub
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged


    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
    ''' <summary>
    ''' Same shared empty-name args as in tbl_LabDepartment, so changing listeners are not told
    ''' which property changes.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Int32
    Private _col_LabOrderID As Int32
    Private _col_LabProfileAnalysisName As String
    Private _col_ProfileAnalysisEnumID As Int32
    Private _col_ParentID As System.Nullable(Of Int32)
    Private _col_UserID As System.Nullable(Of Int32)
    Private _col_SampleType As String


    ''' <summary>
    ''' Child lines whose col_ParentID equals this line's col_ID. The constructor creates the set
    ''' with callbacks, and the property setter keeps that same instance.
    ''' </summary>
    Private _tbl_LabOrderSubs As EntitySet(Of tbl_LabOrderSub)
    Private _tbl_EnumValue As EntityRef(Of tbl_EnumValue)
    Private _tbl_LabOrder As EntityRef(Of tbl_LabOrder)
    ''' <summary>
    ''' Parent line reference for col_ParentID. Its loaded or assigned state locks col_ParentID.
    ''' </summary>
    Private _tbl_LabOrderSub As EntityRef(Of tbl_LabOrderSub)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        ' The attach and detach callbacks set each child's tbl_LabOrderSub when it is added to or removed
        ' from this set. This keeps both sides of the parent link in step.
        Me._tbl_LabOrderSubs = New EntitySet(Of tbl_LabOrderSub)(AddressOf Me.attach_tbl_LabOrderSubs, AddressOf Me.detach_tbl_LabOrderSubs)
        ' The three references start empty and unassigned, so col_ProfileAnalysisEnumID,
        ' col_LabOrderID and col_ParentID can still be set directly until a reference is filled.
        Me._tbl_EnumValue = CType(Nothing, EntityRef(Of tbl_EnumValue))
        Me._tbl_LabOrder = CType(Nothing, EntityRef(Of tbl_LabOrder))
        Me._tbl_LabOrderSub = CType(Nothing, EntityRef(Of tbl_LabOrderSub))
    End Sub

    ''' <summary>
    ''' The database generates this identity key, and AutoSync.OnInsert copies it back after insert.
    ''' Child lines use it as their col_ParentID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LabOrderID", DbType:="Int NOT NULL")>
    Public Property col_LabOrderID() As Int32
        Get
            Return Me._col_LabOrderID
        End Get
        Set(value As Int32)
            If ((Me._col_LabOrderID = value) = False) Then
                ' Throws once the order reference is loaded or assigned; move a line to another
                ' order through tbl_LabOrder so the key and both collections change together.
                If Me._tbl_LabOrder.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_LabOrderID = value
                Me.SendPropertyChanged("col_LabOrderID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The static String.Equals handles Nothing on either side without throwing. A new instance
    ''' holds Nothing here until set, which the NOT NULL column would refuse on insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LabProfileAnalysisName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property col_LabProfileAnalysisName() As String
        Get
            Return Me._col_LabProfileAnalysisName
        End Get
        Set(value As String)
            If (String.Equals(Me._col_LabProfileAnalysisName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LabProfileAnalysisName = value
                Me.SendPropertyChanged("col_LabProfileAnalysisName")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ProfileAnalysisEnumID", DbType:="Int NOT NULL")>
    Public Property col_ProfileAnalysisEnumID() As Integer
        Get
            Return Me._col_ProfileAnalysisEnumID
        End Get
        Set(value As Integer)
            If ((Me._col_ProfileAnalysisEnumID = value) = False) Then
                ' Locked like the other foreign keys; change it through tbl_EnumValue once that
                ' reference is loaded or assigned.
                If Me._tbl_EnumValue.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ProfileAnalysisEnumID = value
                Me.SendPropertyChanged("col_ProfileAnalysisEnumID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing means a top-level line. This key is locked once tbl_LabOrderSub is loaded or assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ParentID", DbType:="Int")>
    Public Property col_ParentID() As System.Nullable(Of Int32)
        Get
            Return Me._col_ParentID
        End Get
        Set(value As System.Nullable(Of Int32))
            ' Nullable comparison, so going from Nothing to a number, or from a number to Nothing,
            ' counts as a change and raises both events.
            If (Me._col_ParentID.Equals(value) = False) Then
                If Me._tbl_LabOrderSub.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ParentID = value
                Me.SendPropertyChanged("col_ParentID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As System.Nullable(Of Int32)
        Get
            Return Me._col_UserID
        End Get
        Set(value As System.Nullable(Of Int32))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same NOT NULL rule as col_LabProfileAnalysisName: Nothing is the initial value, and
    ''' String.Equals compares without throwing on it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SampleType", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property col_SampleType() As String
        Get
            Return Me._col_SampleType
        End Get
        Set(value As String)
            If (String.Equals(Me._col_SampleType, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SampleType = value
                Me.SendPropertyChanged("col_SampleType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Parent side of the self-reference, with no IsForeignKey flag; this line's col_ID is matched
    ''' against each child's col_ParentID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_LabOrderSub_tbl_LabOrderSub", Storage:="_tbl_LabOrderSubs", ThisKey:="col_ID", OtherKey:="col_ParentID")>
    Public Property tbl_LabOrderSubs() As EntitySet(Of tbl_LabOrderSub)
        Get
            Return Me._tbl_LabOrderSubs
        End Get
        Set(value As EntitySet(Of tbl_LabOrderSub))
            ' Assign replaces the contents of the existing set instead of swapping the reference,
            ' so the attach and detach callbacks wired in the constructor stay in force.
            Me._tbl_LabOrderSubs.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_EnumValue_tbl_LabOrderSub", Storage:="_tbl_EnumValue", ThisKey:="col_ProfileAnalysisEnumID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_EnumValue() As tbl_EnumValue
        Get
            Return Me._tbl_EnumValue.Entity
        End Get
        Set(value As tbl_EnumValue)
            Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue.Entity
            ' Same condition as the other references: a first assignment runs even when it equals
            ' the current empty value, and that marks the reference as assigned.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_EnumValue.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (previousValue IsNot Nothing) Then
                    Me._tbl_EnumValue.Entity = Nothing
                    ' Removes this line from the old enum value's tbl_LabOrderSubs before joining
                    ' the new one.
                    previousValue.tbl_LabOrderSubs.Remove(Me)
                End If
                Me._tbl_EnumValue.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_LabOrderSubs.Add(Me)
                    ' Copies the enum value's current col_ID into the backing field, bypassing the
                    ' locked property setter.
                    Me._col_ProfileAnalysisEnumID = value.col_ID
                Else
                    ' Clearing the enum value leaves 0 in the NOT NULL key.
                    Me._col_ProfileAnalysisEnumID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_EnumValue")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_LabOrder_tbl_LabOrderSub", Storage:="_tbl_LabOrder", ThisKey:="col_LabOrderID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_LabOrder() As tbl_LabOrder
        Get
            Return Me._tbl_LabOrder.Entity
        End Get
        Set(value As tbl_LabOrder)
            Dim previousValue As tbl_LabOrder = Me._tbl_LabOrder.Entity
            ' Moving a line to another order runs through here: it leaves the old order's
            ' tbl_LabOrderSubs, joins the new one, and takes the new order's col_ID as
            ' col_LabOrderID.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_LabOrder.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (previousValue IsNot Nothing) Then
                    Me._tbl_LabOrder.Entity = Nothing
                    previousValue.tbl_LabOrderSubs.Remove(Me)
                End If
                Me._tbl_LabOrder.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_LabOrderSubs.Add(Me)
                    Me._col_LabOrderID = value.col_ID
                Else
                    ' Clearing the order leaves col_LabOrderID at 0.
                    Me._col_LabOrderID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_LabOrder")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Child side of the self-reference: this line's col_ParentID is matched against the parent's
    ''' col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_LabOrderSub_tbl_LabOrderSub", Storage:="_tbl_LabOrderSub", ThisKey:="col_ParentID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_LabOrderSub() As tbl_LabOrderSub
        Get
            Return Me._tbl_LabOrderSub.Entity
        End Get
        Set(value As tbl_LabOrderSub)
            Dim previousValue As tbl_LabOrderSub = Me._tbl_LabOrderSub.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_LabOrderSub.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' Clearing the field before Remove matters here. Remove calls
                ' detach_tbl_LabOrderSubs, which sets tbl_LabOrderSub to Nothing again. Because the
                ' reference is already Nothing and assigned, that inner call changes nothing.
                If (previousValue IsNot Nothing) Then
                    Me._tbl_LabOrderSub.Entity = Nothing
                    previousValue.tbl_LabOrderSubs.Remove(Me)
                End If
                Me._tbl_LabOrderSub.Entity = value
                If (value IsNot Nothing) Then
                    ' Add calls attach_tbl_LabOrderSubs on the parent, which sets tbl_LabOrderSub to the
                    ' same value. That re-entry stops at the equality check because the field
                    ' already holds value.
                    value.tbl_LabOrderSubs.Add(Me)
                    ' The parent key is nullable, so the parent's col_ID is wrapped, and clearing
                    ' the parent stores Nothing rather than the 0 used by the integer keys.
                    Me._col_ParentID = New System.Nullable(Of Int32)(value.col_ID)
                Else
                    Me._col_ParentID = CType(Nothing, System.Nullable(Of Int32))
                End If
                Me.SendPropertyChanged("tbl_LabOrderSub")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Also called by the attach and detach callbacks, so a parent line reports a change when its
    ''' child set changes.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' Runs when a line is added to this set. Assigning Me through the child's tbl_LabOrderSub
    ''' setter also writes the child's key. For example, adding a line to a parent with col_ID 12
    ''' leaves that child with col_ParentID 12.
    ''' </summary>
    Private Sub attach_tbl_LabOrderSubs(ByVal entity As tbl_LabOrderSub)
        Me.SendPropertyChanging()
        entity.tbl_LabOrderSub = Me
    End Sub

    ''' <summary>
    ''' Runs when a line is removed from this set. Clearing the child's parent through its setter
    ''' sets the child's col_ParentID to Nothing, making it a top-level line unless it is added
    ''' elsewhere.
    ''' </summary>
    Private Sub detach_tbl_LabOrderSubs(ByVal entity As tbl_LabOrderSub)
        Me.SendPropertyChanging()
        entity.tbl_LabOrderSub = Nothing
    End Sub

End Class
