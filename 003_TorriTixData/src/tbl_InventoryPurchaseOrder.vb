' Maps the dbo.tbl_InventoryPurchaseOrder table as a LINQ to SQL entity. Each column property
' keeps its value in a private field and raises PropertyChanging before the write and
' PropertyChanged after it, but only when the value actually differs. The three foreign-key IDs
' are kept in step with their navigation references: each reference setter writes the ID field
' directly, and each ID setter refuses a change once its reference is loaded or assigned. The two
' child EntitySets call back on add and remove to set or clear the child's reference to this
' order. ContextOnSubmit adds insert-time defaults taken from User.
Imports Torritix.Security
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<TableAttribute(Name:="dbo.tbl_InventoryPurchaseOrder")>
Partial Public Class tbl_InventoryPurchaseOrder
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_OrderBarcode As String
    Private _col_SupplierID As Integer
    Private _col_AccountClientID As Integer
    Private _col_LocationDestinationID As Integer
    Private _col_CreatedDate As Nullable(Of DateTime)
    Private _col_ApprovedDate As Nullable(Of DateTime)
    Private _col_SupplierConfirmedDate As Nullable(Of DateTime)
    Private _col_SentDate As Nullable(Of DateTime)
    Private _col_SentBy As String
    Private _col_SupplierInvoiceNo As String
    Private _col_Memo As String
    Private _col_Terms As String
    Private _col_ExpectedDate As Nullable(Of DateTime)
    Private _col_OrderTotal As Nullable(Of Decimal)
    Private _col_ApprovedByID As Nullable(Of Integer)
    Private _col_UserID As Nullable(Of Integer)
    Private _col_OrderPrefix As String
    Private _col_OrderYear As Nullable(Of Integer)
    Private _col_OrderNo As Nullable(Of Integer)
    Private _col_Currency As String
    Private _col_OrderNoDisplayed As String
    Private _col_Status As Integer
    ''' <summary>
    ''' Both EntitySets are built in the constructor with attach and detach callbacks, so adding or
    ''' removing a child also updates that child's back-reference.
    ''' </summary>
    Private _tbl_InventoryOrderDeliveries As EntitySet(Of tbl_InventoryOrderDelivery)
    Private _tbl_InventoryPurchaseOrderDetails As EntitySet(Of tbl_InventoryPurchaseOrderDetail)
    ''' <summary>
    ''' These EntityRef fields start in their default state, with HasLoadedOrAssignedValue False.
    ''' That state is what lets the matching ID setters accept changes.
    ''' </summary>
    Private _tbl_AccountClient As EntityRef(Of tbl_AccountClient)
    Private _tbl_InventorySupplier As EntityRef(Of tbl_InventorySupplier)
    Private _tbl_InventoryLocation As EntityRef(Of tbl_InventoryLocation)

    ''' <summary>
    ''' One shared instance is reused for every PropertyChanging raise, so every raise carries the
    ''' same args whichever property is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' The base handling runs first. Only ChangeAction.Insert adds anything, so updates and deletes
    ''' leave every field as it was.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, changeAction As System.Data.Linq.ChangeAction)
        MyBase.ContextOnSubmit(pContext, changeAction)


        Select Case changeAction
            Case ChangeAction.Insert
                ' This overwrites any prefix the caller set. col_OrderPrefix maps to a NOT NULL
                ' column, so a new row always gets a value this way.
                Me.col_OrderPrefix = "PO"
                ' This replaces any col_UserID set before submit with User.UserId.
                Me.col_UserID = User.UserId
                ' The test looks at the navigation reference, not col_AccountClientID. A client
                ' that is already assigned is kept, even one that differs from
                ' User.AccountClientId.
                If Me.tbl_AccountClient Is Nothing Then
                    ' DirectCast throws InvalidCastException when the context is not a
                    ' TorriTixDataContext. Going through the navigation setter also overwrites
                    ' col_AccountClientID. If no client row matches, the reference stays Nothing
                    ' and the ID becomes 0.
                    Me.tbl_AccountClient = DirectCast(pContext, TorriTixDataContext).tbl_AccountClients.FirstOrDefault(Function(a) a.col_ID = User.AccountClientId)
                End If
        End Select


    End Sub

    ''' <summary>
    ''' The value is the identity key. It stays 0 (the Integer default) until an insert syncs back
    ''' the generated value, unless it is set by hand.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' The EntityRef fields are reset to their default, meaning nothing is loaded or assigned yet.
    ''' In that state the foreign-key ID setters can be written without throwing
    ''' ForeignKeyReferenceAlreadyHasValueException.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_InventoryOrderDeliveries = New EntitySet(Of tbl_InventoryOrderDelivery)(AddressOf Me.attach_tbl_InventoryOrderDeliveries, AddressOf Me.detach_tbl_InventoryOrderDeliveries)
        Me._tbl_InventoryPurchaseOrderDetails = New EntitySet(Of tbl_InventoryPurchaseOrderDetail)(AddressOf Me.attach_tbl_InventoryPurchaseOrderDetails, AddressOf Me.detach_tbl_InventoryPurchaseOrderDetails)
        Me._tbl_AccountClient = CType(Nothing, EntityRef(Of tbl_AccountClient))
        Me._tbl_InventorySupplier = CType(Nothing, EntityRef(Of tbl_InventorySupplier))
        Me._tbl_InventoryLocation = CType(Nothing, EntityRef(Of tbl_InventoryLocation))
    End Sub

    ''' <summary>
    ''' The key is generated by the database. AutoSync.OnInsert makes LINQ to SQL read the new
    ''' identity back through this property after the insert, which raises the change events.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            ' Every setter compares before notifying. Assigning the current value raises no
            ' events, so the change tracker sees no modification.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_OrderBarcode", DbType:="NVarChar(500)")>
    Public Property col_OrderBarcode() As String
        Get
            Return Me._col_OrderBarcode
        End Get
        Set(value As String)
            ' The shared String.Equals accepts Nothing on either side. Nothing equals Nothing, but
            ' Nothing and an empty string count as different and raise the events.
            If (String.Equals(Me._col_OrderBarcode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_OrderBarcode = value
                Me.SendPropertyChanged("col_OrderBarcode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The ID can only change while tbl_InventorySupplier is neither loaded nor assigned; otherwise
    ''' change the supplier through that reference. For example, with supplier 5 assigned, setting 5
    ''' is a no-op and setting 7 throws. The check sits inside the inequality test, which is why
    ''' setting 5 does not throw.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_SupplierID", DbType:="Int NOT NULL")>
    Public Property col_SupplierID() As Integer
        Get
            Return Me._col_SupplierID
        End Get
        Set(value As Integer)
            If ((Me._col_SupplierID = value) = False) Then
                If Me._tbl_InventorySupplier.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_SupplierID = value
                Me.SendPropertyChanged("col_SupplierID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same guard applies here: once tbl_AccountClient is loaded or assigned, a different ID
    ''' throws. ContextOnSubmit therefore sets the client through the reference rather than this
    ''' property.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_AccountClientID", DbType:="Int NOT NULL")>
    Public Property col_AccountClientID() As Integer
        Get
            Return Me._col_AccountClientID
        End Get
        Set(value As Integer)
            If ((Me._col_AccountClientID = value) = False) Then
                If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AccountClientID = value
                Me.SendPropertyChanged("col_AccountClientID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The guard here uses tbl_InventoryLocation. Change the destination through that reference
    ''' once it is loaded or assigned.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_LocationDestinationID", DbType:="Int NOT NULL")>
    Public Property col_LocationDestinationID() As Integer
        Get
            Return Me._col_LocationDestinationID
        End Get
        Set(value As Integer)
            If ((Me._col_LocationDestinationID = value) = False) Then
                If Me._tbl_InventoryLocation.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_LocationDestinationID = value
                Me.SendPropertyChanged("col_LocationDestinationID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_CreatedDate", DbType:="DateTime")>
    Public Property col_CreatedDate() As Nullable(Of DateTime)
        Get
            Return Me._col_CreatedDate
        End Get
        Set(value As Nullable(Of DateTime))
            ' Nullable Equals treats two Nothings as equal. Clearing a date that has a value
            ' counts as a change, and so does setting one that was Nothing.
            If (Me._col_CreatedDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CreatedDate = value
                Me.SendPropertyChanged("col_CreatedDate")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_ApprovedDate", DbType:="DateTime")>
    Public Property col_ApprovedDate() As Nullable(Of DateTime)
        Get
            Return Me._col_ApprovedDate
        End Get
        Set(value As Nullable(Of DateTime))
            If (Me._col_ApprovedDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ApprovedDate = value
                Me.SendPropertyChanged("col_ApprovedDate")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_SupplierConfirmedDate", DbType:="DateTime")>
    Public Property col_SupplierConfirmedDate() As Nullable(Of DateTime)
        Get
            Return Me._col_SupplierConfirmedDate
        End Get
        Set(value As Nullable(Of DateTime))
            If (Me._col_SupplierConfirmedDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SupplierConfirmedDate = value
                Me.SendPropertyChanged("col_SupplierConfirmedDate")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_SentDate", DbType:="DateTime")>
    Public Property col_SentDate() As Nullable(Of DateTime)
        Get
            Return Me._col_SentDate
        End Get
        Set(value As Nullable(Of DateTime))
            If (Me._col_SentDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SentDate = value
                Me.SendPropertyChanged("col_SentDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter does not check length against the 10-character column. An over-long value is only
    ''' met at the database on submit.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_SentBy", DbType:="NVarChar(10)")>
    Public Property col_SentBy() As String
        Get
            Return Me._col_SentBy
        End Get
        Set(value As String)
            If (String.Equals(Me._col_SentBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SentBy = value
                Me.SendPropertyChanged("col_SentBy")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_SupplierInvoiceNo", DbType:="NVarChar(250)")>
    Public Property col_SupplierInvoiceNo() As String
        Get
            Return Me._col_SupplierInvoiceNo
        End Get
        Set(value As String)
            If (String.Equals(Me._col_SupplierInvoiceNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SupplierInvoiceNo = value
                Me.SendPropertyChanged("col_SupplierInvoiceNo")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_Memo", DbType:="NVarChar(MAX)")>
    Public Property col_Memo() As String
        Get
            Return Me._col_Memo
        End Get
        Set(value As String)
            If (String.Equals(Me._col_Memo, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Memo = value
                Me.SendPropertyChanged("col_Memo")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_Terms", DbType:="NVarChar(50)")>
    Public Property col_Terms() As String
        Get
            Return Me._col_Terms
        End Get
        Set(value As String)
            If (String.Equals(Me._col_Terms, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Terms = value
                Me.SendPropertyChanged("col_Terms")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_ExpectedDate", DbType:="DateTime")>
    Public Property col_ExpectedDate() As Nullable(Of DateTime)
        Get
            Return Me._col_ExpectedDate
        End Get
        Set(value As Nullable(Of DateTime))
            If (Me._col_ExpectedDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ExpectedDate = value
                Me.SendPropertyChanged("col_ExpectedDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal comparison is by value, so changing 1.5 to 1.50 raises no events. The setter does no
    ''' rounding to the column's two decimal places.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_OrderTotal", DbType:="Decimal(18,2)")>
    Public Property col_OrderTotal() As Nullable(Of Decimal)
        Get
            Return Me._col_OrderTotal
        End Get
        Set(value As Nullable(Of Decimal))
            If (Me._col_OrderTotal.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_OrderTotal = value
                Me.SendPropertyChanged("col_OrderTotal")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_ApprovedByID", DbType:="Int")>
    Public Property col_ApprovedByID() As Nullable(Of Integer)
        Get
            Return Me._col_ApprovedByID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_ApprovedByID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ApprovedByID = value
                Me.SendPropertyChanged("col_ApprovedByID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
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

    ''' <summary>
    ''' CanBeNull False marks Nothing as invalid for this column. ContextOnSubmit fills it on
    ''' insert, so new rows do not depend on the caller setting it.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_OrderPrefix", DbType:="NVarChar(10) NOT NULL", CanBeNull:=False)>
    Public Property col_OrderPrefix() As String
        Get
            Return Me._col_OrderPrefix
        End Get
        Set(value As String)
            If (String.Equals(Me._col_OrderPrefix, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_OrderPrefix = value
                Me.SendPropertyChanged("col_OrderPrefix")
            End If
        End Set
    End Property

    ''' <summary>
    ''' col_OrderYear and col_OrderNo are plain nullable columns. Nothing in this class fills them.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_OrderYear", DbType:="Int")>
    Public Property col_OrderYear() As Nullable(Of Integer)
        Get
            Return Me._col_OrderYear
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_OrderYear.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_OrderYear = value
                Me.SendPropertyChanged("col_OrderYear")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_OrderNo", DbType:="Int")>
    Public Property col_OrderNo() As Nullable(Of Integer)
        Get
            Return Me._col_OrderNo
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_OrderNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_OrderNo = value
                Me.SendPropertyChanged("col_OrderNo")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_Currency", DbType:="NVarChar(3)")>
    Public Property col_Currency() As String
        Get
            Return Me._col_Currency
        End Get
        Set(value As String)
            If (String.Equals(Me._col_Currency, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Currency = value
                Me.SendPropertyChanged("col_Currency")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The database generates this value, so LINQ to SQL leaves it out of inserts and updates.
    ''' AutoSync.Always reloads it after each insert and update, replacing anything assigned in
    ''' code. UpdateCheck.Never keeps it out of the optimistic concurrency check.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_OrderNoDisplayed", AutoSync:=AutoSync.Always, DbType:="VarChar(152)", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)>
    Public Property col_OrderNoDisplayed() As String
        Get
            Return Me._col_OrderNoDisplayed
        End Get
        Set(value As String)
            If (String.Equals(Me._col_OrderNoDisplayed, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_OrderNoDisplayed = value
                Me.SendPropertyChanged("col_OrderNoDisplayed")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a NOT NULL integer, so a new instance carries 0 until something sets it.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_Status", DbType:="Int NOT NULL")>
    Public Property col_Status() As Integer
        Get
            Return Me._col_Status
        End Get
        Set(value As Integer)
            If ((Me._col_Status = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Status = value
                Me.SendPropertyChanged("col_Status")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Children match when their col_OrderID equals this col_ID. The setter calls Assign, which
    ''' keeps the same EntitySet object and replaces its contents, so the attach and detach
    ''' callbacks run for each item.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_InventoryPurchaseOrder_tbl_InventoryOrderDelivery", Storage:="_tbl_InventoryOrderDeliveries", ThisKey:="col_ID", OtherKey:="col_OrderID")>
    Public Property tbl_InventoryOrderDeliveries() As EntitySet(Of tbl_InventoryOrderDelivery)
        Get
            Return Me._tbl_InventoryOrderDeliveries
        End Get
        Set(value As EntitySet(Of tbl_InventoryOrderDelivery))
            Me._tbl_InventoryOrderDeliveries.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Detail rows match on col_PurchaseOrderID = col_ID. As with deliveries, Assign reuses the
    ''' existing set so the callbacks fire.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_InventoryPurchaseOrder_tbl_InventoryPurchaseOrderDetail", Storage:="_tbl_InventoryPurchaseOrderDetails", ThisKey:="col_ID", OtherKey:="col_PurchaseOrderID")>
    Public Property tbl_InventoryPurchaseOrderDetails() As EntitySet(Of tbl_InventoryPurchaseOrderDetail)
        Get
            Return Me._tbl_InventoryPurchaseOrderDetails
        End Get
        Set(value As EntitySet(Of tbl_InventoryPurchaseOrderDetail))
            Me._tbl_InventoryPurchaseOrderDetails.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' The condition also runs when the same value is assigned while nothing is loaded or assigned
    ''' yet. So a first assignment of Nothing still marks the reference as assigned and sets
    ''' col_AccountClientID to 0.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_AccountClient_tbl_InventoryPurchaseOrder", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AccountClient() As tbl_AccountClient
        Get
            Return Me._tbl_AccountClient.Entity
        End Get
        Set(value As tbl_AccountClient)
            Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The old client is detached first: the reference is cleared, then this order is
                ' removed from that client's collection. The new client is set before being added,
                ' so both sides agree once the setter ends.
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_AccountClient.Entity = Nothing
                    previousValue.tbl_InventoryPurchaseOrders.Remove(Me)
                End If
                Me._tbl_AccountClient.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_InventoryPurchaseOrders.Add(Me)
                    ' The key is written to the field directly, bypassing the col_AccountClientID
                    ' setter and its guard, so only "tbl_AccountClient" is announced as changed.
                    ' For example, assigning a client whose col_ID is 12 stores 12. A client not
                    ' yet inserted may still have col_ID 0 at that moment.
                    Me._col_AccountClientID = value.col_ID
                Else
                    ' Clearing the reference sets the ID to 0 rather than leaving the old key
                    ' behind.
                    Me._col_AccountClientID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_AccountClient")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This works like tbl_AccountClient: it unlinks the old supplier, links the new one, and
    ''' copies its col_ID into _col_SupplierID, or 0 for Nothing.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_InventorySupplier_tbl_InventoryPurchaseOrder", Storage:="_tbl_InventorySupplier", ThisKey:="col_SupplierID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_InventorySupplier() As tbl_InventorySupplier
        Get
            Return Me._tbl_InventorySupplier.Entity
        End Get
        Set(value As tbl_InventorySupplier)
            Dim previousValue As tbl_InventorySupplier = Me._tbl_InventorySupplier.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_InventorySupplier.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_InventorySupplier.Entity = Nothing
                    previousValue.tbl_InventoryPurchaseOrders.Remove(Me)
                End If
                Me._tbl_InventorySupplier.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_InventoryPurchaseOrders.Add(Me)
                    Me._col_SupplierID = value.col_ID
                Else
                    Me._col_SupplierID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_InventorySupplier")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This works like the other references, keeping _col_LocationDestinationID in step. Assigning
    ''' Nothing sets the ID to 0.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_InventoryLocation_tbl_InventoryPurchaseOrder", Storage:="_tbl_InventoryLocation", ThisKey:="col_LocationDestinationID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_InventoryLocation() As tbl_InventoryLocation
        Get
            Return Me._tbl_InventoryLocation.Entity
        End Get
        Set(value As tbl_InventoryLocation)
            Dim previousValue As tbl_InventoryLocation = Me._tbl_InventoryLocation.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_InventoryLocation.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_InventoryLocation.Entity = Nothing
                    previousValue.tbl_InventoryPurchaseOrders.Remove(Me)
                End If
                Me._tbl_InventoryLocation.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_InventoryPurchaseOrders.Add(Me)
                    Me._col_LocationDestinationID = value.col_ID
                Else
                    Me._col_LocationDestinationID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryLocation")
            End If
        End Set
    End Property

    ''' <summary>
    ''' LINQ to SQL subscribes to PropertyChanging to detect edits, so the events are raised even
    ''' though no handler is declared here.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' This is raised before the field is overwritten, so a subscriber such as the DataContext
    ''' change tracker can record the old state. It is skipped when nothing has subscribed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent) Is Nothing) = False Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new args object carries the property name on each raise. For navigation properties the
    ''' name is the reference's, not the key column's, even though the key field changed too.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent) Is Nothing) = False Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' This runs when a delivery is added to tbl_InventoryOrderDeliveries. It raises
    ''' PropertyChanging on this order, then points the child's reference at this order.
    ''' </summary>
    Private Sub attach_tbl_InventoryOrderDeliveries(ByVal entity As tbl_InventoryOrderDelivery)
        Me.SendPropertyChanging()
        entity.tbl_InventoryPurchaseOrder = Me
    End Sub

    ''' <summary>
    ''' This runs when a delivery is removed from the set, and clears the child's reference to this
    ''' order.
    ''' </summary>
    Private Sub detach_tbl_InventoryOrderDeliveries(ByVal entity As tbl_InventoryOrderDelivery)
        Me.SendPropertyChanging()
        entity.tbl_InventoryPurchaseOrder = Nothing
    End Sub

    ''' <summary>
    ''' This does the same for detail rows added to tbl_InventoryPurchaseOrderDetails: it raises
    ''' PropertyChanging here, then links the child back.
    ''' </summary>
    Private Sub attach_tbl_InventoryPurchaseOrderDetails(ByVal entity As tbl_InventoryPurchaseOrderDetail)
        Me.SendPropertyChanging()
        entity.tbl_InventoryPurchaseOrder = Me
    End Sub

    ''' <summary>
    ''' This runs when a detail row leaves the set, and clears its reference to this order.
    ''' </summary>
    Private Sub detach_tbl_InventoryPurchaseOrderDetails(ByVal entity As tbl_InventoryPurchaseOrderDetail)
        Me.SendPropertyChanging()
        entity.tbl_InventoryPurchaseOrder = Nothing
    End Sub

End Class
