' LINQ to SQL entity classes map four database tables to objects whose properties read and write
' private backing fields named in each ColumnAttribute's Storage. tbl_TaxGroup owns four child
' collections, and tbl_TaxGroupPeriod holds the reverse reference to its group. Changing either
' end runs callbacks and setters that update the other end and copy the group's key into the
' period's col_TaxGroupID. Every setter compares the new value with the stored one first, so
' writing an unchanged value does nothing. In the notifying classes, each real change raises
' PropertyChanging before the field is written and PropertyChanged after it, while tbl_Temp stores
' values without raising any events.
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_TaxGroup")>  _
Public Class tbl_TaxGroup
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared instance, created once per type, serves every PropertyChanging raise; its
    ''' property name is empty, so a listener learns only that some property of the sender is about
    ''' to change, not which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    ''' <summary>
    ''' Backing field for the identity key; it stays at its default of 0 on a new object until an
    ''' insert assigns the database value.
    ''' </summary>
    Private _col_ID As Integer
    
    Private _col_UserID As Global.System.Nullable(Of Integer)
    
    Private _col_Name As String
    
    ''' <summary>
    ''' Each child collection is an EntitySet whose contents are the rows whose col_TaxGroupID
    ''' equals this group's col_ID, per the AssociationAttribute on the matching property.
    ''' </summary>
    Private _tbl_Accounts As Global.System.Data.Linq.EntitySet(Of tbl_Account)
    
    Private _tbl_InventoryItems As Global.System.Data.Linq.EntitySet(Of tbl_InventoryItem)
    
    Private _tbl_InventoryPurchaseOrderDetails As Global.System.Data.Linq.EntitySet(Of tbl_InventoryPurchaseOrderDetail)
    
    Private _tbl_TaxGroupPeriods As Global.System.Data.Linq.EntitySet(Of tbl_TaxGroupPeriod)
    
    Public Sub New()
        MyBase.New
        ' Each set gets an attach and a detach callback, so adding a child to a set or removing
        ' one also rewrites that child's tbl_TaxGroup reference; the sets must be created here
        ' because the property setters below call Assign on these existing instances.
        Me._tbl_Accounts = New Global.System.Data.Linq.EntitySet(Of tbl_Account)(AddressOf Me.attach_tbl_Accounts, AddressOf Me.detach_tbl_Accounts)
        Me._tbl_InventoryItems = New Global.System.Data.Linq.EntitySet(Of tbl_InventoryItem)(AddressOf Me.attach_tbl_InventoryItems, AddressOf Me.detach_tbl_InventoryItems)
        Me._tbl_InventoryPurchaseOrderDetails = New Global.System.Data.Linq.EntitySet(Of tbl_InventoryPurchaseOrderDetail)(AddressOf Me.attach_tbl_InventoryPurchaseOrderDetails, AddressOf Me.detach_tbl_InventoryPurchaseOrderDetails)
        Me._tbl_TaxGroupPeriods = New Global.System.Data.Linq.EntitySet(Of tbl_TaxGroupPeriod)(AddressOf Me.attach_tbl_TaxGroupPeriods, AddressOf Me.detach_tbl_TaxGroupPeriods)
    End Sub
    
    ''' <summary>
    ''' IsDbGenerated with AutoSync.OnInsert means the database supplies the key and LINQ to SQL
    ''' copies it back into _col_ID after the row is inserted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Setting the same number, for example 7 over 7, skips both notifications and the
            ' write entirely.
            If ((Me._col_ID = value)  _
                        = false) Then
                ' PropertyChanging must be raised before the field changes so a listener can still
                ' see the old value; PropertyChanged follows the write.
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            ' Nullable Equals treats two Nothing values as equal but Nothing and 0 as different,
            ' so clearing a user id of 0 still counts as a change.
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set
            ' String.Equals is ordinal and case-sensitive, so "vat" to "VAT" is a change, and
            ' Nothing versus an empty string also counts as one; the setter does not itself reject
            ' Nothing despite CanBeNull:=false.
            If (String.Equals(Me._col_Name, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_TaxGroup_tbl_Account", Storage:="_tbl_Accounts", ThisKey:="col_ID", OtherKey:="col_TaxGroupID")>  _
    Public Property tbl_Accounts() As Global.System.Data.Linq.EntitySet(Of tbl_Account)
        Get
            Return Me._tbl_Accounts
        End Get
        Set
            ' Assign replaces the contents of the existing EntitySet instead of swapping the
            ' field, so the attach and detach callbacks wired in the constructor run for the items
            ' added and removed.
            Me._tbl_Accounts.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_TaxGroup_tbl_InventoryItem", Storage:="_tbl_InventoryItems", ThisKey:="col_ID", OtherKey:="col_TaxGroupID")>  _
    Public Property tbl_InventoryItems() As Global.System.Data.Linq.EntitySet(Of tbl_InventoryItem)
        Get
            Return Me._tbl_InventoryItems
        End Get
        Set
            Me._tbl_InventoryItems.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_TaxGroup_tbl_InventoryPurchaseOrderDetail", Storage:="_tbl_InventoryPurchaseOrderDetails", ThisKey:="col_ID", OtherKey:="col_TaxGroupID")>  _
    Public Property tbl_InventoryPurchaseOrderDetails() As Global.System.Data.Linq.EntitySet(Of tbl_InventoryPurchaseOrderDetail)
        Get
            Return Me._tbl_InventoryPurchaseOrderDetails
        End Get
        Set
            Me._tbl_InventoryPurchaseOrderDetails.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_TaxGroup_tbl_TaxGroupPeriod", Storage:="_tbl_TaxGroupPeriods", ThisKey:="col_ID", OtherKey:="col_TaxGroupID")>  _
    Public Property tbl_TaxGroupPeriods() As Global.System.Data.Linq.EntitySet(Of tbl_TaxGroupPeriod)
        Get
            Return Me._tbl_TaxGroupPeriods
        End Get
        Set
            Me._tbl_TaxGroupPeriods.Assign(value)
        End Set
    End Property
    
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Raises the event only when at least one handler is attached; with no handlers, a setter just
    ''' writes its field.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Unlike the changing event, each call builds new arguments carrying the name of the property
    ''' that changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
    ''' <summary>
    ''' Runs when a tbl_Account is added to tbl_Accounts; it announces a pending change on this
    ''' group and then points the child's tbl_TaxGroup back at this group.
    ''' </summary>
    Private Sub attach_tbl_Accounts(ByVal entity As tbl_Account)
        Me.SendPropertyChanging
        entity.tbl_TaxGroup = Me
    End Sub
    
    ''' <summary>
    ''' Runs when a child is removed from the set, and clears the child's back-reference by
    ''' assigning Nothing.
    ''' </summary>
    Private Sub detach_tbl_Accounts(ByVal entity As tbl_Account)
        Me.SendPropertyChanging
        entity.tbl_TaxGroup = Nothing
    End Sub
    
    Private Sub attach_tbl_InventoryItems(ByVal entity As tbl_InventoryItem)
        Me.SendPropertyChanging
        entity.tbl_TaxGroup = Me
    End Sub
    
    Private Sub detach_tbl_InventoryItems(ByVal entity As tbl_InventoryItem)
        Me.SendPropertyChanging
        entity.tbl_TaxGroup = Nothing
    End Sub
    
    Private Sub attach_tbl_InventoryPurchaseOrderDetails(ByVal entity As tbl_InventoryPurchaseOrderDetail)
        Me.SendPropertyChanging
        entity.tbl_TaxGroup = Me
    End Sub
    
    Private Sub detach_tbl_InventoryPurchaseOrderDetails(ByVal entity As tbl_InventoryPurchaseOrderDetail)
        Me.SendPropertyChanging
        entity.tbl_TaxGroup = Nothing
    End Sub
    
    ''' <summary>
    ''' Adding a period to this set runs the period's tbl_TaxGroup setter; that setter also copies
    ''' this group's col_ID into the period's col_TaxGroupID, and its re-entrant Add back into this
    ''' set finds the reference already equal.
    ''' </summary>
    Private Sub attach_tbl_TaxGroupPeriods(ByVal entity As tbl_TaxGroupPeriod)
        Me.SendPropertyChanging
        entity.tbl_TaxGroup = Me
    End Sub
    
    ''' <summary>
    ''' Assigning Nothing makes the period's setter reset its col_TaxGroupID to 0.
    ''' </summary>
    Private Sub detach_tbl_TaxGroupPeriods(ByVal entity As tbl_TaxGroupPeriod)
        Me.SendPropertyChanging
        entity.tbl_TaxGroup = Nothing
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_TaxGroupPeriod")>  _
Partial Public Class tbl_TaxGroupPeriod
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Shared empty-name arguments, used the same way as in tbl_TaxGroup.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    ''' <summary>
    ''' Foreign key to tbl_TaxGroup.col_ID; the tbl_TaxGroup setter writes this field directly,
    ''' bypassing the col_TaxGroupID property and its guard.
    ''' </summary>
    Private _col_TaxGroupID As Integer
    
    Private _col_UserID As Global.System.Nullable(Of Integer)
    
    ''' <summary>
    ''' Mapped to Decimal(18,4), so the database keeps four decimal places of the rate.
    ''' </summary>
    Private _col_Rate As Decimal
    
    Private _col_ValidFrom As Date
    
    ''' <summary>
    ''' Nothing here is stored as NULL in the nullable DateTime column.
    ''' </summary>
    Private _col_ValidTo As Global.System.Nullable(Of Date)
    
    ''' <summary>
    ''' Holds the parent group; HasLoadedOrAssignedValue turns True once the group has been assigned
    ''' or loaded, and stays True even if the assigned value is Nothing.
    ''' </summary>
    Private _tbl_TaxGroup As Global.System.Data.Linq.EntityRef(Of tbl_TaxGroup)
    
    Public Sub New()
        MyBase.New
        ' The reference starts empty and unassigned, which is what lets col_TaxGroupID be set
        ' directly on a new period.
        Me._tbl_TaxGroup = New Global.System.Data.Linq.EntityRef(Of tbl_TaxGroup)
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TaxGroupID", DbType:="Int NOT NULL")>  _
    Public Property col_TaxGroupID() As Integer
        Get
            Return Me._col_TaxGroupID
        End Get
        Set
            ' The equality test comes first, so rewriting the same key never throws, even after
            ' the reference is set.
            If ((Me._col_TaxGroupID = value)  _
                        = false) Then
                ' Once the reference holds a loaded or assigned group, the key can only change
                ' through the tbl_TaxGroup property; for example, after assigning a group with
                ' col_ID 3, setting col_TaxGroupID to 4 throws, while setting it to 3 does
                ' nothing.
                If (Me._tbl_TaxGroup.HasLoadedOrAssignedValue = true) Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_TaxGroupID = value
                Me.SendPropertyChanged("col_TaxGroupID")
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Rate", DbType:="Decimal(18,4) NOT NULL")>  _
    Public Property col_Rate() As Decimal
        Get
            Return Me._col_Rate
        End Get
        Set
            ' Decimal equality ignores trailing zeros, so writing 0.2000 over 0.2 raises no
            ' events.
            If ((Me._col_Rate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_Rate = value
                Me.SendPropertyChanged("col_Rate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ValidFrom", DbType:="DateTime NOT NULL")>  _
    Public Property col_ValidFrom() As Date
        Get
            Return Me._col_ValidFrom
        End Get
        Set
            ' Date equality compares ticks and ignores DateTimeKind, so the same instant-value
            ' with a different Kind counts as unchanged.
            If ((Me._col_ValidFrom = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ValidFrom = value
                Me.SendPropertyChanged("col_ValidFrom")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ValidTo", DbType:="DateTime")>  _
    Public Property col_ValidTo() As Global.System.Nullable(Of Date)
        Get
            Return Me._col_ValidTo
        End Get
        Set
            If (Me._col_ValidTo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_ValidTo = value
                Me.SendPropertyChanged("col_ValidTo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' IsForeignKey marks this side as the one that holds the key column, col_TaxGroupID, matched
    ''' to the group's col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_TaxGroup_tbl_TaxGroupPeriod", Storage:="_tbl_TaxGroup", ThisKey:="col_TaxGroupID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_TaxGroup() As tbl_TaxGroup
        Get
            Return Me._tbl_TaxGroup.Entity
        End Get
        Set
            Dim previousValue As tbl_TaxGroup = Me._tbl_TaxGroup.Entity
            ' The second condition lets the first assignment through even when the value equals
            ' the empty reference, such as assigning Nothing to a new period, which marks the
            ' reference as assigned and sets the key to 0.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_TaxGroup.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' The reference is cleared before removing this period from the old group's set,
                ' because that removal runs the detach callback, which assigns Nothing back into
                ' this setter; by then the reference is already Nothing and assigned, so that
                ' nested call finds nothing to change and returns.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_TaxGroup.Entity = Nothing
                    previousValue.tbl_TaxGroupPeriods.Remove(Me)
                End If
                ' The entity is stored before the Add call, so the attach callback's nested
                ' assignment of the same group sees an equal, assigned value and does nothing.
                Me._tbl_TaxGroup.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_TaxGroupPeriods.Add(Me)
                    ' The key is copied at assignment time, so a group that has not been inserted
                    ' yet gives its current col_ID, 0, here.
                    Me._col_TaxGroupID = value.col_ID
                Else
                    ' CType(Nothing, Integer) is 0, so a period detached from any group carries
                    ' key 0.
                    Me._col_TaxGroupID = CType(Nothing, Integer)
                End If
                ' Only "tbl_TaxGroup" is reported, even though col_TaxGroupID may also have
                ' changed, because the key field was written directly.
                Me.SendPropertyChanged("tbl_TaxGroup")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' This class implements neither notification interface and no member is marked IsPrimaryKey; its
''' setters only store values.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_Temp")>  _
Public Class tbl_Temp
    
    Private _col_1 As String
    
    Private _col_2 As String
    
    Private _col_3 As String
    
    Private _col_4 As String
    
    Private _col_5 As String
    
    Private _col_6 As String
    
    Private _col_7 As String
    
    Private _col_8 As String
    
    Private _col_9 As String
    
    Private _col_10 As String
    
    Private _col_11 As String
    
    Private _col_12 As String
    
    Private _col_13 As String
    
    Private _col_test As String
    
    Private _col_epost As String
    
    Private _col_UserID As Global.System.Nullable(Of Integer)
    
    Private _col_TotalAmount As Global.System.Nullable(Of Decimal)
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' A Char(50) column is fixed-width, so SQL Server pads shorter values with trailing spaces,
    ''' and a value read back may compare unequal to the shorter string originally written.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_1", DbType:="Char(50) NOT NULL", CanBeNull:=false)>  _
    Public Property col_1() As String
        Get
            Return Me._col_1
        End Get
        Set
            ' With no events to raise, this check only skips writing an identical value and has no
            ' effect callers can observe.
            If (String.Equals(Me._col_1, value) = false) Then
                Me._col_1 = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_2", DbType:="Char(50)")>  _
    Public Property col_2() As String
        Get
            Return Me._col_2
        End Get
        Set
            If (String.Equals(Me._col_2, value) = false) Then
                Me._col_2 = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_3", DbType:="Char(50)")>  _
    Public Property col_3() As String
        Get
            Return Me._col_3
        End Get
        Set
            If (String.Equals(Me._col_3, value) = false) Then
                Me._col_3 = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_4", DbType:="Char(50)")>  _
    Public Property col_4() As String
        Get
            Return Me._col_4
        End Get
        Set
            If (String.Equals(Me._col_4, value) = false) Then
                Me._col_4 = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_5", DbType:="Char(50)")>  _
    Public Property col_5() As String
        Get
            Return Me._col_5
        End Get
        Set
            If (String.Equals(Me._col_5, value) = false) Then
                Me._col_5 = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_6", DbType:="Char(50)")>  _
    Public Property col_6() As String
        Get
            Return Me._col_6
        End Get
        Set
            If (String.Equals(Me._col_6, value) = false) Then
                Me._col_6 = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_7", DbType:="Char(50)")>  _
    Public Property col_7() As String
        Get
            Return Me._col_7
        End Get
        Set
            If (String.Equals(Me._col_7, value) = false) Then
                Me._col_7 = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_8", DbType:="Char(50)")>  _
    Public Property col_8() As String
        Get
            Return Me._col_8
        End Get
        Set
            If (String.Equals(Me._col_8, value) = false) Then
                Me._col_8 = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_9", DbType:="Char(50)")>  _
    Public Property col_9() As String
        Get
            Return Me._col_9
        End Get
        Set
            If (String.Equals(Me._col_9, value) = false) Then
                Me._col_9 = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_10", DbType:="Char(50)")>  _
    Public Property col_10() As String
        Get
            Return Me._col_10
        End Get
        Set
            If (String.Equals(Me._col_10, value) = false) Then
                Me._col_10 = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_11", DbType:="Char(50)")>  _
    Public Property col_11() As String
        Get
            Return Me._col_11
        End Get
        Set
            If (String.Equals(Me._col_11, value) = false) Then
                Me._col_11 = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_12", DbType:="Char(50)")>  _
    Public Property col_12() As String
        Get
            Return Me._col_12
        End Get
        Set
            If (String.Equals(Me._col_12, value) = false) Then
                Me._col_12 = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_13", DbType:="Char(50)")>  _
    Public Property col_13() As String
        Get
            Return Me._col_13
        End Get
        Set
            If (String.Equals(Me._col_13, value) = false) Then
                Me._col_13 = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_test", DbType:="NVarChar(50)")>  _
    Public Property col_test() As String
        Get
            Return Me._col_test
        End Get
        Set
            If (String.Equals(Me._col_test, value) = false) Then
                Me._col_test = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' UpdateCheck.Never keeps this Text column out of the optimistic-concurrency comparison that
    ''' LINQ to SQL makes on update and delete.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_epost", DbType:="Text", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
    Public Property col_epost() As String
        Get
            Return Me._col_epost
        End Get
        Set
            If (String.Equals(Me._col_epost, value) = false) Then
                Me._col_epost = value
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
                Me._col_UserID = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The Money column holds four decimal places, and Nothing is written as NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TotalAmount", DbType:="Money")>  _
    Public Property col_TotalAmount() As Global.System.Nullable(Of Decimal)
        Get
            Return Me._col_TotalAmount
        End Get
        Set
            If (Me._col_TotalAmount.Equals(value) = false) Then
                Me._col_TotalAmount = value
            End If
        End Set
    End Property
End Class

''' <summary>
''' Same notifying pattern as the tax classes, but with no associations, so only the three column
''' setters raise events.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_TestComputerName")> _
Public Class tbl_TestComputerName
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_UserID As Global.System.Nullable(Of Integer)

    Private _col_ComputerName As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' An unchanged id skips both events.
            If ((Me._col_ID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ComputerName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_ComputerName() As String
        Get
            Return Me._col_ComputerName
        End Get
        Set(ByVal value As String)
            ' Ordinal, case-sensitive comparison, so changing only the letter case of a name still
            ' raises both events.
            If (String.Equals(Me._col_ComputerName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ComputerName = value
                Me.SendPropertyChanged("col_ComputerName")
            End If
        End Set
    End Property

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Uses the shared empty-name arguments, so listeners cannot tell which property is changing.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Raised only when a handler is attached, with a new argument object naming the property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
