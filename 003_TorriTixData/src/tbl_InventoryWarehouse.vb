' Maps one row of dbo.tbl_InventoryWarehouse for LINQ to SQL. It links the row to child
' collections (movement details, purchase orders and shelves, all keyed on col_ID) and to three
' parent references (account client, zip code and responsible user). Each setter raises
' PropertyChanging before and PropertyChanged after a real change, and the change tracker depends
' on these events. Foreign-key integers and their parent references are kept in step: setting a
' parent writes the key, and setting a key after its parent is loaded or assigned throws. On
' insert or update, ContextOnSubmit stamps the current user and reattaches the current account
' client, and WarehouseNameAndAddress builds a four-line label from both parents.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_InventoryWarehouse")> _
Partial Public Class tbl_InventoryWarehouse
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Shared and reused for every PropertyChanging event; the property name is empty, so listeners
    ''' learn only that some property of this entity is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_Name As String

    Private _col_Address As String

    ''' <summary>
    ''' Nullable, so a warehouse may have no responsible user; the tbl_User setter keeps it in step
    ''' with _tbl_User.
    ''' </summary>
    Private _col_ResponsibleUserID As Global.System.Nullable(Of Integer)

    ''' <summary>
    ''' Has no association; ContextOnSubmit fills it with the current user's id on insert and
    ''' update.
    ''' </summary>
    Private _col_UserID As Integer

    Private _col_AccountingEntityID As Integer

    Private _col_IsDefaultSaleStore As Boolean

    Private _col_IsDefaultReturnStore As Boolean

    Private _col_PostalCode As Integer

    ''' <summary>
    ''' The attach and detach callbacks wired in the constructor set or clear each child's
    ''' tbl_InventoryWarehouse, so both sides of the relation agree.
    ''' </summary>
    Private _tbl_InventoryMovementDetails As EntitySet(Of tbl_inventoryMovementDetail)

    Private _tbl_InventoryPurchaseOrders As EntitySet(Of tbl_InventoryPurchaseOrder)

    Private _tbl_InventoryWarehouseShelfs As EntitySet(Of tbl_InventoryWarehouseShelf)

    ''' <summary>
    ''' An empty EntityRef reports HasLoadedOrAssignedValue as False until a value is loaded or
    ''' assigned, and the matching key setter checks that flag.
    ''' </summary>
    Private _tbl_AccountClient As EntityRef(Of tbl_AccountClient)

    Private _tbl_ZipCode As EntityRef(Of tbl_ZipCode)

    Private _tbl_User As EntityRef(Of tbl_User)

#Region "Extensibility Method Definitions"
    Partial Private Sub OnLoaded()
    End Sub
    Partial Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
    End Sub
    Partial Private Sub OnCreated()
    End Sub
#End Region

    Public Sub New()
        MyBase.New()

        ' LINQ to SQL runs the first callback when an item is added to the set and the second when
        ' one is removed.
        Me._tbl_InventoryMovementDetails = New EntitySet(Of tbl_inventoryMovementDetail)(New Action(Of tbl_inventoryMovementDetail)(AddressOf Me.attach_tbl_InventoryMovementDetails), New Action(Of tbl_inventoryMovementDetail)(AddressOf Me.detach_tbl_InventoryMovementDetails))
        Me._tbl_InventoryPurchaseOrders = New EntitySet(Of tbl_InventoryPurchaseOrder)(New Action(Of tbl_InventoryPurchaseOrder)(AddressOf Me.attach_tbl_InventoryPurchaseOrders), New Action(Of tbl_InventoryPurchaseOrder)(AddressOf Me.detach_tbl_InventoryPurchaseOrders))
        Me._tbl_InventoryWarehouseShelfs = New EntitySet(Of tbl_InventoryWarehouseShelf)(New Action(Of tbl_InventoryWarehouseShelf)(AddressOf Me.attach_tbl_InventoryWarehouseShelfs), New Action(Of tbl_InventoryWarehouseShelf)(AddressOf Me.detach_tbl_InventoryWarehouseShelfs))
        ' Empty references make the getters return Nothing until a value is loaded or assigned,
        ' and they leave the key setters free to write.
        Me._tbl_AccountClient = New EntityRef(Of tbl_AccountClient)()
        Me._tbl_ZipCode = New EntityRef(Of tbl_ZipCode)()
        Me._tbl_User = New EntityRef(Of tbl_User)()

        ' Runs the partial OnCreated hook last, after all sets and references exist; with no
        ' implementation the call compiles away.
        Me.OnCreated()
    End Sub

    ''' <summary>
    ''' Identity primary key produced by the database; AutoSync.OnInsert copies the new value back
    ''' after insert, so a new unsaved instance holds 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' The equality check skips notifications, and so needless tracked changes, when the
            ' same value is written again.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(150) NOT NULL", CanBeNull:=False)> _
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set(ByVal value As String)
            ' String.Equals is case-sensitive and treats two Nothing values as equal, so only a
            ' real text change is tracked.
            If (String.Equals(Me._col_Name, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Address", DbType:="NVarChar(500) NOT NULL", CanBeNull:=False)> _
    Public Property col_Address() As String
        Get
            Return Me._col_Address
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Address, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Address = value
                Me.SendPropertyChanged("col_Address")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ResponsibleUserID", DbType:="Int")> _
    Public Property col_ResponsibleUserID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_ResponsibleUserID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            ' Nullable.Equals compares both HasValue and the value, so Nothing to 5 counts as a
            ' change and Nothing to Nothing does not. Once tbl_User is loaded or assigned, writing
            ' the key directly throws, so change the user through tbl_User instead.
            If (Me._col_ResponsibleUserID.Equals(value) = False) Then
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ResponsibleUserID = value
                Me.SendPropertyChanged("col_ResponsibleUserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")> _
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_UserID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountingEntityID", DbType:="Int NOT NULL")> _
    Public Property col_AccountingEntityID() As Integer
        Get
            Return Me._col_AccountingEntityID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_AccountingEntityID = value) = False) Then
                ' Throws once tbl_AccountClient is loaded or assigned; change the client through
                ' that property.
                If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AccountingEntityID = value
                Me.SendPropertyChanged("col_AccountingEntityID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsDefaultSaleStore", DbType:="Bit NOT NULL")> _
    Public Property col_IsDefaultSaleStore() As Boolean
        Get
            Return Me._col_IsDefaultSaleStore
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsDefaultSaleStore = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsDefaultSaleStore = value
                Me.SendPropertyChanged("col_IsDefaultSaleStore")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsDefaultReturnStore", DbType:="Bit NOT NULL")> _
    Public Property col_IsDefaultReturnStore() As Boolean
        Get
            Return Me._col_IsDefaultReturnStore
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsDefaultReturnStore = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsDefaultReturnStore = value
                Me.SendPropertyChanged("col_IsDefaultReturnStore")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PostalCode", DbType:="Int NOT NULL")> _
    Public Property col_PostalCode() As Integer
        Get
            Return Me._col_PostalCode
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_PostalCode = value) = False) Then
                ' Throws once tbl_ZipCode is loaded or assigned; change the zip code through that
                ' property.
                If Me._tbl_ZipCode.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_PostalCode = value
                Me.SendPropertyChanged("col_PostalCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds the movement details whose col_WarehouseID equals this col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryWarehouse_tbl_InventoryMovementDetail", Storage:="_tbl_InventoryMovementDetails", ThisKey:="col_ID", OtherKey:="col_WarehouseID")> _
    Public Property tbl_InventoryMovementDetails() As EntitySet(Of tbl_inventoryMovementDetail)
        Get
            Return Me._tbl_InventoryMovementDetails
        End Get
        Set(ByVal value As EntitySet(Of tbl_inventoryMovementDetail))
            ' Assign replaces the items inside the existing set instead of swapping the set
            ' object, so the attach and detach callbacks still run for each item.
            Me._tbl_InventoryMovementDetails.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryWarehouse_tbl_InventoryPurchaseOrder", Storage:="_tbl_InventoryPurchaseOrders", ThisKey:="col_ID", OtherKey:="col_WarehouseID")> _
    Public Property tbl_InventoryPurchaseOrders() As EntitySet(Of tbl_InventoryPurchaseOrder)
        Get
            Return Me._tbl_InventoryPurchaseOrders
        End Get
        Set(ByVal value As EntitySet(Of tbl_InventoryPurchaseOrder))
            Me._tbl_InventoryPurchaseOrders.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryWarehouse_tbl_InventoryWarehouseShelf", Storage:="_tbl_InventoryWarehouseShelfs", ThisKey:="col_ID", OtherKey:="col_WarehouseID")> _
    Public Property tbl_InventoryWarehouseShelfs() As EntitySet(Of tbl_InventoryWarehouseShelf)
        Get
            Return Me._tbl_InventoryWarehouseShelfs
        End Get
        Set(ByVal value As EntitySet(Of tbl_InventoryWarehouseShelf))
            Me._tbl_InventoryWarehouseShelfs.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_InventoryWarehouse", Storage:="_tbl_AccountClient", ThisKey:="col_AccountingEntityID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_AccountClient() As tbl_AccountClient
        Get
            Return Me._tbl_AccountClient.Entity
        End Get
        Set(ByVal value As tbl_AccountClient)
            Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
            ' Proceeds when the entity differs, or when the reference was never loaded or
            ' assigned. This means a first assignment of Nothing still marks the reference as
            ' assigned.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The reference is cleared before the old parent's collection drops this
                ' warehouse, so a call back into this setter during Remove finds no previous value
                ' left to undo.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_AccountClient.Entity = Nothing
                    previousValue.tbl_InventoryWarehouses.Remove(Me)
                End If
                Me._tbl_AccountClient.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryWarehouses.Add(Me)
                    ' Writes the field, not col_AccountingEntityID, because that setter would
                    ' throw now that the reference is assigned.
                    Me._col_AccountingEntityID = value.col_ID
                Else
                    ' With no client the key becomes 0, the Integer default.
                    Me._col_AccountingEntityID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_AccountClient")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ZipCode_tbl_InventoryWarehouse", Storage:="_tbl_ZipCode", ThisKey:="col_PostalCode", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_ZipCode() As tbl_ZipCode
        Get
            Return Me._tbl_ZipCode.Entity
        End Get
        Set(ByVal value As tbl_ZipCode)
            Dim previousValue As tbl_ZipCode = Me._tbl_ZipCode.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_ZipCode.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_ZipCode.Entity = Nothing
                    previousValue.tbl_InventoryWarehouses.Remove(Me)
                End If
                Me._tbl_ZipCode.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryWarehouses.Add(Me)
                    ' Copies the zip code's col_ID into the field, bypassing the col_PostalCode
                    ' setter for the same reason as the account client key.
                    Me._col_PostalCode = value.col_ID
                Else
                    ' With no zip code the postal code becomes 0.
                    Me._col_PostalCode = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_ZipCode")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_InventoryWarehouse", Storage:="_tbl_User", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set(ByVal value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_InventoryWarehouses.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryWarehouses.Add(Me)
                    ' Copies the user's col_ID into the nullable field, bypassing the
                    ' col_ResponsibleUserID setter, which would throw here.
                    Me._col_ResponsibleUserID = value.col_ID
                Else
                    ' Clearing the user leaves the key without a value, so the column is written
                    ' as NULL.
                    Me._col_ResponsibleUserID = CType(Nothing, Global.System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Every setter and child callback calls this before it changes anything, and the tracker needs
    ''' that ordering to keep a copy of the original values.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Callers pass the column property's name, or the association property's name when a parent
    ''' reference changes.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Raises PropertyChanging on this warehouse because its collection is changing, then points
    ''' the added item at this warehouse.
    ''' </summary>
    Private Sub attach_tbl_InventoryMovementDetails(ByVal entity As tbl_inventoryMovementDetail)
        Me.SendPropertyChanging()
        entity.tbl_InventoryWarehouse = Me
    End Sub

    ''' <summary>
    ''' Clears the removed item's warehouse reference after raising PropertyChanging on this
    ''' warehouse.
    ''' </summary>
    Private Sub detach_tbl_InventoryMovementDetails(ByVal entity As tbl_inventoryMovementDetail)
        Me.SendPropertyChanging()
        entity.tbl_InventoryWarehouse = Nothing
    End Sub

    Private Sub attach_tbl_InventoryPurchaseOrders(ByVal entity As tbl_InventoryPurchaseOrder)
        Me.SendPropertyChanging()
        entity.tbl_InventoryWarehouse = Me
    End Sub

    Private Sub detach_tbl_InventoryPurchaseOrders(ByVal entity As tbl_InventoryPurchaseOrder)
        Me.SendPropertyChanging()
        entity.tbl_InventoryWarehouse = Nothing
    End Sub

    Private Sub attach_tbl_InventoryWarehouseShelfs(ByVal entity As tbl_InventoryWarehouseShelf)
        Me.SendPropertyChanging()
        entity.tbl_InventoryWarehouse = Me
    End Sub

    Private Sub detach_tbl_InventoryWarehouseShelfs(ByVal entity As tbl_InventoryWarehouseShelf)
        Me.SendPropertyChanging()
        entity.tbl_InventoryWarehouse = Nothing
    End Sub

    ''' <summary>
    ''' Returns the identity key, which stays 0 until the row has been inserted.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Acts only on Insert and Update: it stamps col_UserID with the current user's id and points
    ''' tbl_AccountClient at the client matching the current user's AccountClientId. Every other
    ''' change action leaves the entity untouched.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, ByVal changeAction As System.Data.Linq.ChangeAction)

        Select Case changeAction
            Case System.Data.Linq.ChangeAction.Insert, System.Data.Linq.ChangeAction.Update
                ' Implicit conversion. A context that is not a TorriTixDataContext throws
                ' InvalidCastException here.
                Dim _dataContext As TorriTixDataContext = pContext
                Me.col_UserID = Torritix.Security.User.UserId
                ' FirstOrDefault yields Nothing when no client matches; the setter then clears the
                ' reference and sets col_AccountingEntityID to 0. Assigning through the property
                ' rather than the key avoids the exception the key setter throws once the
                ' reference is loaded.
                Me.tbl_AccountClient = (From c In _dataContext.tbl_AccountClients Where c.col_ID = Torritix.Security.User.AccountClientId).FirstOrDefault
        End Select
    End Sub

    ''' <summary>
    ''' Joins four lines with vbNewLine: the client's invoice name, col_Name, col_Address and the
    ''' zip code's city. Both tbl_AccountClient and tbl_ZipCode must be set, or the getter throws
    ''' NullReferenceException.
    ''' </summary>
    Public ReadOnly Property WarehouseNameAndAddress() As String
        Get
            Return Me.tbl_AccountClient.col_InvoiceName + vbNewLine + _
                                col_Name + vbNewLine + col_Address + vbNewLine + _
                                 Me.tbl_ZipCode.col_ZipCodeCity
        End Get
    End Property

End Class
