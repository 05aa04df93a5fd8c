' Maps one row of the dbo.tbl_InventoryPurchaseOrder table to an object for LINQ to SQL, with a
' computed IsClosed flag that is true once no detail line is left unfulfilled. Each column
' property reads and writes a private backing field and raises PropertyChanging before the write
' and PropertyChanged after it, so the DataContext change tracker and any bound UI see every edit.
' Five EntityRef links (client, shipping type, warehouse, supplier, responsible user) each pair
' with an integer key column, and their setters keep that key and the parent's child collection in
' step. Two EntitySet collections (movements and detail lines) use attach and detach callbacks to
' set or clear each child's back reference. An integer key whose reference is already loaded or
' assigned cannot be set directly; change the reference property instead.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel

''' <summary>
''' The Table attribute is what lets a DataContext query and save this class against the named
''' table; the Column and Association attributes below supply the per-member mapping.
''' </summary>
<Table(Name:="dbo.tbl_InventoryPurchaseOrder")> _
Public Class tbl_InventoryPurchaseOrder
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Satisfies the EntityBase contract by returning the identity key. For an object not yet
    ''' inserted this is the Integer default 0 until SubmitChanges reads the generated value back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Computed on every read and never stored. An order with no detail lines reports True, because
    ''' the filtered count is zero.
    ''' </summary>
    Public ReadOnly Property IsClosed() As Boolean
        Get
            ' Enumerating the EntitySet can load the detail rows if they have not been loaded yet.
            ' Where and Count then run in memory over those objects, not as SQL.
            Dim activeOrders = tbl_InventoryPurchaseOrderDetails.Where(Function(d) Not d.col_IsFulfilled)

            ' Example: with three lines, two of them fulfilled, one line is still active, so the
            ' count is 1 and the result is False.
            Return activeOrders.Count = 0
        End Get
    End Property

#Region "Primary Key"
	
	''' <summary>
	''' Holds the database-generated identity value.
	''' </summary>
	Private _col_ID As Integer
	
    ''' <summary>
    ''' IsDbGenerated leaves value assignment to SQL Server. AutoSync.OnInsert copies the new
    ''' identity back into this field after the insert, so that child rows keyed on col_ID can be
    ''' linked.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Equal values skip both notifications, so re-assigning the same key neither marks the
            ' object as changed nor raises events.
            If ((Me._col_ID = value)  _
                        = false) Then
                ' Changing is raised before the field is written, so a tracker that snapshots
                ' original values still sees the old value.
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

#End Region
	
	''' <summary>
	''' Backing fields for the mapped columns follow. The ones for integer key columns are also
	''' written directly by the association setters further down.
	''' </summary>
	Private _col_Date As Date
	
	Private _col_PONumber As String
	
	Private _col_AccountClientID As Integer
	
	Private _col_WarehouseID As Integer
	
	Private _col_ShipToAddress As String
	
	Private _col_ShipViaID As Integer
	
	Private _col_SupplierID As Integer
	
	Private _col_SupplierNameAndAddress As String
	
	Private _col_TermsID As Integer
	
	Private _col_TermsText As String
	
	Private _col_PrintLanguageID As Integer
	
	Private _col_Currency As String
	
	Private _col_SentViaID As Integer
	
	Private _col_UserID As Integer
	
	Private _col_ResponsibleUserID As Integer
	
	Private _col_VatTotal As Decimal
	
	Private _col_OrderTotalExVat As Decimal
	
	Private _col_ApplicableDiscountRate As Decimal
	
	Private _col_DiscountTotal As Decimal
	
	Private _col_TransportCharges As Decimal
	
	Private _col_HandlingCharges As Decimal
	
	Private _col_OrderTotal As Decimal
	
	''' <summary>
	''' Child movement rows whose col_PurchaseOrderID points back at this order's col_ID.
	''' </summary>
	Private _tbl_InventoryMovements As EntitySet(Of tbl_InventoryMovement)
	
	''' <summary>
	''' Detail lines of this order. IsClosed reads their fulfilled flags.
	''' </summary>
	Private _tbl_InventoryPurchaseOrderDetails As EntitySet(Of tbl_InventoryPurchaseOrderDetail)
	
	''' <summary>
	''' Each EntityRef below holds the loaded or assigned parent object for one integer key field.
	''' HasLoadedOrAssignedValue on these refs is what the key setters test.
	''' </summary>
	Private _tbl_AccountClient As EntityRef(Of tbl_AccountClient)
	
	Private _tbl_InventoryShippingType As EntityRef(Of tbl_InventoryShippingType)
	
	Private _tbl_InventoryWarehouse As EntityRef(Of tbl_InventoryWarehouse)
	
	Private _tbl_StoreSupplier As EntityRef(Of tbl_StoreSupplier)
	
	Private _tbl_User As EntityRef(Of tbl_User)

    ''' <summary>
    ''' The two sets are built with this order's attach and detach callbacks, so any Add or Remove
    ''' on them also sets or clears the child's reference to this order. The refs start empty, with
    ''' no value loaded or assigned.
    ''' </summary>
    Public Sub New()
        Me._tbl_InventoryMovements = New EntitySet(Of tbl_InventoryMovement)(AddressOf Me.attach_tbl_InventoryMovements, AddressOf Me.detach_tbl_InventoryMovements)
        Me._tbl_InventoryPurchaseOrderDetails = New EntitySet(Of tbl_InventoryPurchaseOrderDetail)(AddressOf Me.attach_tbl_InventoryPurchaseOrderDetails, AddressOf Me.detach_tbl_InventoryPurchaseOrderDetails)
        Me._tbl_AccountClient = New EntityRef(Of tbl_AccountClient)
        Me._tbl_InventoryShippingType = New EntityRef(Of tbl_InventoryShippingType)
        Me._tbl_InventoryWarehouse = New EntityRef(Of tbl_InventoryWarehouse)
        Me._tbl_StoreSupplier = New EntityRef(Of tbl_StoreSupplier)
        Me._tbl_User = New EntityRef(Of tbl_User)

    End Sub


	
	''' <summary>
	''' Required DateTime column. Date is a value type, so the default is used if it is never set.
	''' </summary>
	<Column(Storage:="_col_Date", DbType:="DateTime NOT NULL")>  _
	Public Property col_Date() As Date
        Get
            Return Me._col_Date
        End Get
        Set(ByVal value As Date)
            If ((Me._col_Date = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_Date = value
                Me.SendPropertyChanged("col_Date")
            End If
        End Set
    End Property
	
	''' <summary>
	''' The shared String.Equals handles Nothing on either side, so comparing against an unset field
	''' does not throw. NOT NULL is enforced only by the database when the row is saved.
	''' </summary>
	<Column(Storage:="_col_PONumber", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_PONumber() As String
        Get
            Return Me._col_PONumber
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PONumber, value) = false) Then
                Me.SendPropertyChanging
                Me._col_PONumber = value
                Me.SendPropertyChanged("col_PONumber")
            End If
        End Set
    End Property
	
	''' <summary>
	''' Key for the client association below.
	''' </summary>
	<Column(Storage:="_col_AccountClientID", DbType:="Int NOT NULL")>  _
	Public Property col_AccountClientID() As Integer
        Get
            Return Me._col_AccountClientID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_AccountClientID = value)  _
                        = false) Then
                ' Once the client object is loaded or assigned, changing only the raw key would
                ' leave the key and the object disagreeing, so the setter throws. Set
                ' tbl_AccountClient instead, which updates both.
                If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_AccountClientID = value
                Me.SendPropertyChanged("col_AccountClientID")
            End If
        End Set
    End Property
	
	''' <summary>
	''' Key for the warehouse association.
	''' </summary>
	<Column(Storage:="_col_WarehouseID", DbType:="Int NOT NULL")>  _
	Public Property col_WarehouseID() As Integer
        Get
            Return Me._col_WarehouseID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_WarehouseID = value)  _
                        = false) Then
                ' The same guard as the client key: after the warehouse object is loaded or
                ' assigned, only the tbl_InventoryWarehouse property may change this value.
                If Me._tbl_InventoryWarehouse.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_WarehouseID = value
                Me.SendPropertyChanged("col_WarehouseID")
            End If
        End Set
    End Property
	
	''' <summary>
	''' Free-text address, limited to 500 characters by the column type.
	''' </summary>
	<Column(Storage:="_col_ShipToAddress", DbType:="NVarChar(500) NOT NULL", CanBeNull:=false)>  _
	Public Property col_ShipToAddress() As String
        Get
            Return Me._col_ShipToAddress
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ShipToAddress, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ShipToAddress = value
                Me.SendPropertyChanged("col_ShipToAddress")
            End If
        End Set
    End Property
	
	''' <summary>
	''' Key for the shipping-type association, so the value is guarded by _tbl_InventoryShippingType
	''' rather than a ref with a matching name.
	''' </summary>
	<Column(Storage:="_col_ShipViaID", DbType:="Int NOT NULL")>  _
	Public Property col_ShipViaID() As Integer
        Get
            Return Me._col_ShipViaID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ShipViaID = value)  _
                        = false) Then
                If Me._tbl_InventoryShippingType.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_ShipViaID = value
                Me.SendPropertyChanged("col_ShipViaID")
            End If
        End Set
    End Property
	
	''' <summary>
	''' Key for the supplier association. The supplier's name and address are also kept as text in
	''' their own column.
	''' </summary>
	<Column(Storage:="_col_SupplierID", DbType:="Int NOT NULL")>  _
	Public Property col_SupplierID() As Integer
        Get
            Return Me._col_SupplierID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_SupplierID = value)  _
                        = false) Then
                ' Throws when the supplier object is already loaded or assigned. Change
                ' tbl_StoreSupplier instead.
                If Me._tbl_StoreSupplier.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_SupplierID = value
                Me.SendPropertyChanged("col_SupplierID")
            End If
        End Set
    End Property
	
	''' <summary>
	''' A stored text copy that is not synchronized with the supplier association. Changing the
	''' supplier leaves this value untouched.
	''' </summary>
	<Column(Storage:="_col_SupplierNameAndAddress", DbType:="NVarChar(500) NOT NULL", CanBeNull:=false)>  _
	Public Property col_SupplierNameAndAddress() As String
        Get
            Return Me._col_SupplierNameAndAddress
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_SupplierNameAndAddress, value) = false) Then
                Me.SendPropertyChanging
                Me._col_SupplierNameAndAddress = value
                Me.SendPropertyChanged("col_SupplierNameAndAddress")
            End If
        End Set
    End Property
	
	''' <summary>
	''' No association is mapped for this key, so it has no foreign-key guard and can be changed
	''' freely.
	''' </summary>
	<Column(Storage:="_col_TermsID", DbType:="Int NOT NULL")>  _
	Public Property col_TermsID() As Integer
        Get
            Return Me._col_TermsID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_TermsID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_TermsID = value
                Me.SendPropertyChanged("col_TermsID")
            End If
        End Set
    End Property
	
	''' <summary>
	''' Stored text, independent of col_TermsID. This class does not keep the two consistent.
	''' </summary>
	<Column(Storage:="_col_TermsText", DbType:="NVarChar(200) NOT NULL", CanBeNull:=false)>  _
	Public Property col_TermsText() As String
        Get
            Return Me._col_TermsText
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_TermsText, value) = false) Then
                Me.SendPropertyChanging
                Me._col_TermsText = value
                Me.SendPropertyChanged("col_TermsText")
            End If
        End Set
    End Property
	
	''' <summary>
	''' An unguarded integer with no mapped association.
	''' </summary>
	<Column(Storage:="_col_PrintLanguageID", DbType:="Int NOT NULL")>  _
	Public Property col_PrintLanguageID() As Integer
        Get
            Return Me._col_PrintLanguageID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_PrintLanguageID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_PrintLanguageID = value
                Me.SendPropertyChanged("col_PrintLanguageID")
            End If
        End Set
    End Property
	
	''' <summary>
	''' The column allows at most five characters. A longer value fails only when the change is
	''' submitted.
	''' </summary>
	<Column(Storage:="_col_Currency", DbType:="NVarChar(5) NOT NULL", CanBeNull:=false)>  _
	Public Property col_Currency() As String
        Get
            Return Me._col_Currency
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Currency, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Currency = value
                Me.SendPropertyChanged("col_Currency")
            End If
        End Set
    End Property
	
	''' <summary>
	''' An unguarded integer with no mapped association.
	''' </summary>
	<Column(Storage:="_col_SentViaID", DbType:="Int NOT NULL")>  _
	Public Property col_SentViaID() As Integer
        Get
            Return Me._col_SentViaID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_SentViaID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_SentViaID = value
                Me.SendPropertyChanged("col_SentViaID")
            End If
        End Set
    End Property
	
	''' <summary>
	''' Not part of any association here, unlike col_ResponsibleUserID. The tbl_User reference
	''' follows the responsible user, not this field.
	''' </summary>
	<Column(Storage:="_col_UserID", DbType:="Int NOT NULL")>  _
	Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_UserID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
	
	''' <summary>
	''' This is the key behind the tbl_User association, so it is guarded by _tbl_User.
	''' </summary>
	<Column(Storage:="_col_ResponsibleUserID", DbType:="Int NOT NULL")>  _
	Public Property col_ResponsibleUserID() As Integer
        Get
            Return Me._col_ResponsibleUserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ResponsibleUserID = value)  _
                        = false) Then
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_ResponsibleUserID = value
                Me.SendPropertyChanged("col_ResponsibleUserID")
            End If
        End Set
    End Property
	
	''' <summary>
	''' Money columns map to Decimal. This class does no arithmetic between the totals, so their
	''' consistency depends on whoever sets them.
	''' </summary>
	<Column(Storage:="_col_VatTotal", DbType:="Money NOT NULL")>  _
	Public Property col_VatTotal() As Decimal
        Get
            Return Me._col_VatTotal
        End Get
        Set(ByVal value As Decimal)
            If ((Me._col_VatTotal = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_VatTotal = value
                Me.SendPropertyChanged("col_VatTotal")
            End If
        End Set
    End Property
	
	<Column(Storage:="_col_OrderTotalExVat", DbType:="Money NOT NULL")>  _
	Public Property col_OrderTotalExVat() As Decimal
        Get
            Return Me._col_OrderTotalExVat
        End Get
        Set(ByVal value As Decimal)
            If ((Me._col_OrderTotalExVat = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_OrderTotalExVat = value
                Me.SendPropertyChanged("col_OrderTotalExVat")
            End If
        End Set
    End Property
	
	''' <summary>
	''' Decimal(3,1) holds two digits before the point and one after, so only values from -99.9 to
	''' 99.9 in steps of 0.1 fit the column, for example 12.5.
	''' </summary>
	<Column(Storage:="_col_ApplicableDiscountRate", DbType:="Decimal(3,1) NOT NULL")>  _
	Public Property col_ApplicableDiscountRate() As Decimal
        Get
            Return Me._col_ApplicableDiscountRate
        End Get
        Set(ByVal value As Decimal)
            If ((Me._col_ApplicableDiscountRate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ApplicableDiscountRate = value
                Me.SendPropertyChanged("col_ApplicableDiscountRate")
            End If
        End Set
    End Property
	
	''' <summary>
	''' Stored independently of col_ApplicableDiscountRate, with no recalculation here.
	''' </summary>
	<Column(Storage:="_col_DiscountTotal", DbType:="Money NOT NULL")>  _
	Public Property col_DiscountTotal() As Decimal
        Get
            Return Me._col_DiscountTotal
        End Get
        Set(ByVal value As Decimal)
            If ((Me._col_DiscountTotal = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_DiscountTotal = value
                Me.SendPropertyChanged("col_DiscountTotal")
            End If
        End Set
    End Property
	
	<Column(Storage:="_col_TransportCharges", DbType:="Money NOT NULL")>  _
	Public Property col_TransportCharges() As Decimal
        Get
            Return Me._col_TransportCharges
        End Get
        Set(ByVal value As Decimal)
            If ((Me._col_TransportCharges = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_TransportCharges = value
                Me.SendPropertyChanged("col_TransportCharges")
            End If
        End Set
    End Property
	
	<Column(Storage:="_col_HandlingCharges", DbType:="Money NOT NULL")>  _
	Public Property col_HandlingCharges() As Decimal
        Get
            Return Me._col_HandlingCharges
        End Get
        Set(ByVal value As Decimal)
            If ((Me._col_HandlingCharges = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_HandlingCharges = value
                Me.SendPropertyChanged("col_HandlingCharges")
            End If
        End Set
    End Property
	
	''' <summary>
	''' A stored total, not derived inside this class from the other amounts.
	''' </summary>
	<Column(Storage:="_col_OrderTotal", DbType:="Money NOT NULL")>  _
	Public Property col_OrderTotal() As Decimal
        Get
            Return Me._col_OrderTotal
        End Get
        Set(ByVal value As Decimal)
            If ((Me._col_OrderTotal = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_OrderTotal = value
                Me.SendPropertyChanged("col_OrderTotal")
            End If
        End Set
    End Property
	
	''' <summary>
	''' One-to-many: this order's col_ID is matched against each movement's col_PurchaseOrderID.
	''' </summary>
	<Association(Name:="tbl_InventoryPurchaseOrder_tbl_InventoryMovement", Storage:="_tbl_InventoryMovements", ThisKey:="col_ID", OtherKey:="col_PurchaseOrderID")>  _
	Public Property tbl_InventoryMovements() As EntitySet(Of tbl_InventoryMovement)
        Get
            Return Me._tbl_InventoryMovements
        End Get
        Set(ByVal value As EntitySet(Of tbl_InventoryMovement))
            ' Assign replaces the contents of the existing set rather than swapping in the new
            ' object, so the attach and detach callbacks still run for the items involved.
            Me._tbl_InventoryMovements.Assign(value)
        End Set
    End Property
	
	''' <summary>
	''' One-to-many link to the detail lines used by IsClosed.
	''' </summary>
	<Association(Name:="tbl_InventoryPurchaseOrder_tbl_InventoryPurchaseOrderDetail", Storage:="_tbl_InventoryPurchaseOrderDetails", ThisKey:="col_ID", OtherKey:="col_PurchaseOrderID")>  _
	Public Property tbl_InventoryPurchaseOrderDetails() As EntitySet(Of tbl_InventoryPurchaseOrderDetail)
        Get
            Return Me._tbl_InventoryPurchaseOrderDetails
        End Get
        Set(ByVal value As EntitySet(Of tbl_InventoryPurchaseOrderDetail))
            Me._tbl_InventoryPurchaseOrderDetails.Assign(value)
        End Set
    End Property
	
	''' <summary>
	''' IsForeignKey marks this side as the one holding the key, col_AccountClientID, which matches
	''' the client's col_ID.
	''' </summary>
	<Association(Name:="tbl_AccountClient_tbl_InventoryPurchaseOrder", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_AccountClient() As tbl_AccountClient
        Get
            Return Me._tbl_AccountClient.Entity
        End Get
        Set(ByVal value As tbl_AccountClient)
            Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
            ' The body runs when the object differs, or when nothing has been loaded or assigned
            ' yet. Even assigning Nothing to an untouched ref therefore records an assigned value.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' Entity is cleared before Remove. If the removal calls back into this setter with
                ' Nothing, the equality check then finds no change and stops instead of recursing.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_AccountClient.Entity = Nothing
                    previousValue.tbl_InventoryPurchaseOrders.Remove(Me)
                End If
                ' The new object is stored before Add, so a callback that sets this reference to
                ' the same client finds it already equal and returns.
                Me._tbl_AccountClient.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryPurchaseOrders.Add(Me)
                    ' The backing field is written directly because the col_AccountClientID setter
                    ' would now throw, since the ref has an assigned value.
                    Me._col_AccountClientID = value.col_ID
                Else
                    ' Nothing assigned to an Integer gives 0, so clearing the client leaves the
                    ' key at 0.
                    Me._col_AccountClientID = Nothing
                End If
                Me.SendPropertyChanged("tbl_AccountClient")
            End If
        End Set
    End Property
	
	''' <summary>
	''' The shipping type is linked through col_ShipViaID.
	''' </summary>
	<Association(Name:="tbl_InventoryShippingType_tbl_InventoryPurchaseOrder", Storage:="_tbl_InventoryShippingType", ThisKey:="col_ShipViaID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_InventoryShippingType() As tbl_InventoryShippingType
        Get
            Return Me._tbl_InventoryShippingType.Entity
        End Get
        Set(ByVal value As tbl_InventoryShippingType)
            ' Keep the previous object so this order can be taken out of its collection.
            Dim previousValue As tbl_InventoryShippingType = Me._tbl_InventoryShippingType.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_InventoryShippingType.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' Detach from the old shipping type, clearing the ref first to break any call back
                ' into this setter.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_InventoryShippingType.Entity = Nothing
                    previousValue.tbl_InventoryPurchaseOrders.Remove(Me)
                End If
                Me._tbl_InventoryShippingType.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryPurchaseOrders.Add(Me)
                    ' Copies the new parent's key directly, avoiding the guarded col_ShipViaID
                    ' setter.
                    Me._col_ShipViaID = value.col_ID
                Else
                    Me._col_ShipViaID = Nothing
                End If
                Me.SendPropertyChanged("tbl_InventoryShippingType")
            End If
        End Set
    End Property
	
	''' <summary>
	''' The warehouse is linked through col_WarehouseID.
	''' </summary>
	<Association(Name:="tbl_InventoryWarehouse_tbl_InventoryPurchaseOrder", Storage:="_tbl_InventoryWarehouse", ThisKey:="col_WarehouseID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_InventoryWarehouse() As tbl_InventoryWarehouse
        Get
            Return Me._tbl_InventoryWarehouse.Entity
        End Get
        Set(ByVal value As tbl_InventoryWarehouse)
            Dim previousValue As tbl_InventoryWarehouse = Me._tbl_InventoryWarehouse.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_InventoryWarehouse.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' The same two-step detach as the other references: clear the ref, then remove
                ' this order from the old warehouse's collection.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_InventoryWarehouse.Entity = Nothing
                    previousValue.tbl_InventoryPurchaseOrders.Remove(Me)
                End If
                Me._tbl_InventoryWarehouse.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryPurchaseOrders.Add(Me)
                    ' Keeps col_WarehouseID equal to the warehouse's col_ID, or 0 once cleared.
                    Me._col_WarehouseID = value.col_ID
                Else
                    Me._col_WarehouseID = Nothing
                End If
                Me.SendPropertyChanged("tbl_InventoryWarehouse")
            End If
        End Set
    End Property
	
	''' <summary>
	''' The supplier is linked through col_SupplierID. Changing it does not update
	''' col_SupplierNameAndAddress.
	''' </summary>
	<Association(Name:="tbl_StoreSupplier_tbl_InventoryPurchaseOrder", Storage:="_tbl_StoreSupplier", ThisKey:="col_SupplierID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_StoreSupplier() As tbl_StoreSupplier
        Get
            Return Me._tbl_StoreSupplier.Entity
        End Get
        Set(ByVal value As tbl_StoreSupplier)
            Dim previousValue As tbl_StoreSupplier = Me._tbl_StoreSupplier.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_StoreSupplier.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' Removes this order from the previous supplier's collection after clearing the
                ' ref.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_StoreSupplier.Entity = Nothing
                    previousValue.tbl_InventoryPurchaseOrders.Remove(Me)
                End If
                Me._tbl_StoreSupplier.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryPurchaseOrders.Add(Me)
                    ' Writes the supplier key to the backing field, avoiding the guarded setter.
                    Me._col_SupplierID = value.col_ID
                Else
                    Me._col_SupplierID = Nothing
                End If
                Me.SendPropertyChanged("tbl_StoreSupplier")
            End If
        End Set
    End Property
	
	''' <summary>
	''' The user reference is keyed on col_ResponsibleUserID, not on col_UserID.
	''' </summary>
	<Association(Name:="tbl_User_tbl_InventoryPurchaseOrder", Storage:="_tbl_User", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set(ByVal value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_User.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' Detaches from the previous user's collection, clearing the ref first as the
                ' other setters do.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_InventoryPurchaseOrders.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryPurchaseOrders.Add(Me)
                    ' Only the responsible-user key follows this reference. col_UserID is left
                    ' unchanged.
                    Me._col_ResponsibleUserID = value.col_ID
                Else
                    Me._col_ResponsibleUserID = Nothing
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property
	
	''' <summary>
	''' The DataContext change tracker can subscribe here to learn that the object is about to
	''' change.
	''' </summary>
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Created once for the class and reused by every PropertyChanging raise, so listeners get the
	''' same args object whichever property is about to change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	''' <summary>
	''' Raising is skipped when there are no subscribers, for example on an object not attached to
	''' any context or view.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging() 
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
	
	''' <summary>
	''' Unlike the changing event, each raise allocates args carrying the specific property name.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String]) 
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
	
	''' <summary>
	''' Runs when a movement is added to this order's set. It marks this order as changing and
	''' points the movement back at this order.
	''' </summary>
	Private Sub attach_tbl_InventoryMovements(ByVal entity As tbl_InventoryMovement) 
        Me.SendPropertyChanging
        entity.tbl_InventoryPurchaseOrder = Me
    End Sub
	
	''' <summary>
	''' Runs when a movement is removed from the set, clearing that movement's reference to this
	''' order.
	''' </summary>
	Private Sub detach_tbl_InventoryMovements(ByVal entity As tbl_InventoryMovement) 
        Me.SendPropertyChanging
        entity.tbl_InventoryPurchaseOrder = Nothing
    End Sub
	
	''' <summary>
	''' Runs on each detail line added to the set, keeping that line's reference in step with the
	''' collection.
	''' </summary>
	Private Sub attach_tbl_InventoryPurchaseOrderDetails(ByVal entity As tbl_InventoryPurchaseOrderDetail) 
        Me.SendPropertyChanging
        entity.tbl_InventoryPurchaseOrder = Me
    End Sub
	
	''' <summary>
	''' Runs on each detail line removed from the set, clearing that line's reference to this order.
	''' </summary>
	Private Sub detach_tbl_InventoryPurchaseOrderDetails(ByVal entity As tbl_InventoryPurchaseOrderDetail) 
        Me.SendPropertyChanging
        entity.tbl_InventoryPurchaseOrder = Nothing
    End Sub
End Class
