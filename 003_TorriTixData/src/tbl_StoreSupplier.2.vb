' Maps one row of dbo.tbl_StoreSupplier to a LINQ to SQL entity whose scalar properties mirror the
' table's columns and whose collections and zip-code reference mirror its foreign-key relations.
' Every setter compares the new value with the stored one and, only on a real change, raises
' PropertyChanging, writes the field and raises PropertyChanged, so listeners see each edit. The
' child collections are EntitySets whose attach and detach callbacks keep each child's
' tbl_StoreSupplier back reference in step with membership. The tbl_ZipCode setter keeps both ends
' of the zip-code relation and col_ZipCodeID consistent.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_StoreSupplier")>  _
Partial Public Class tbl_StoreSupplier
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    ''' <summary>
    ''' Shared by every instance and every PropertyChanging raise; its property name is empty, so
    ''' listeners learn that the entity is about to change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _tbl_InventoryPurchaseOrders As EntitySet(Of tbl_InventoryPurchaseOrder)
    
    
    ''' <summary>
    ''' Each EntitySet is given this class's attach and detach callbacks, so adding a child to a
    ''' collection points the child at this supplier and removing it clears that link; the zip-code
    ''' EntityRef starts with nothing loaded or assigned, which is what lets col_ZipCodeID be set
    ''' directly until a zip code is loaded or assigned.
    ''' </summary>
    Sub New()
        Me._tbl_ContactStoreSuppliers = New EntitySet(Of tbl_ContactStoreSupplier)(AddressOf Me.attach_tbl_ContactStoreSuppliers, AddressOf Me.detach_tbl_ContactStoreSuppliers)
        Me._tbl_InventoryPurchaseOrders = New EntitySet(Of tbl_InventoryPurchaseOrder)(AddressOf Me.attach_tbl_InventoryPurchaseOrders, AddressOf Me.detach_tbl_InventoryPurchaseOrders)
        Me._tbl_SaleItems = New EntitySet(Of tbl_SaleItem)(AddressOf Me.attach_tbl_SaleItems, AddressOf Me.detach_tbl_SaleItems)
        Me._tbl_StoreOrders = New EntitySet(Of tbl_StoreOrder)(AddressOf Me.attach_tbl_StoreOrders, AddressOf Me.detach_tbl_StoreOrders)
        Me._tbl_StoreSupplierBarcodes = New EntitySet(Of tbl_StoreSupplierBarcode)(AddressOf Me.attach_tbl_StoreSupplierBarcodes, AddressOf Me.detach_tbl_StoreSupplierBarcodes)
        Me._tbl_ZipCode = New EntityRef(Of tbl_ZipCode)
    End Sub

    ''' <summary>
    ''' The key comes from the database identity column and, through AutoSync.OnInsert, is written
    ''' back into this property after the row is inserted, so a new row's value here is replaced by
    ''' the database value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Equal values short-circuit, so reassigning the current ID raises no events.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            ' Nullable Equals treats two Nothing values as equal and Nothing versus a number as
            ' different, so setting Nothing twice raises events only the first time.
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ZipCodeID", DbType:="Int")>  _
    Public Property col_ZipCodeID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ZipCodeID
        End Get
        Set
            If (Me._col_ZipCodeID.Equals(value) = false) Then
                ' Once the zip-code reference has been loaded or assigned, changing the key
                ' directly throws; change tbl_ZipCode instead, which updates this field itself.
                ' Setting the same value never reaches this check.
                If Me._tbl_ZipCode.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_ZipCodeID = value
                Me.SendPropertyChanged("col_ZipCodeID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Address", DbType:="NVarChar(50)")>  _
    Public Property col_Address() As String
        Get
            Return Me._col_Address
        End Get
        Set
            ' The shared String.Equals is ordinal, case-sensitive and accepts Nothing, so changing
            ' "abc" to "ABC" counts as a change and Nothing to Nothing does not, while Nothing and
            ' an empty string count as different.
            If (String.Equals(Me._col_Address, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Address = value
                Me.SendPropertyChanged("col_Address")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>  _
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set
            If (String.Equals(Me._col_Comment, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DeliveredKey", DbType:="Int")>  _
    Public Property col_DeliveredKey() As System.Nullable(Of Integer)
        Get
            Return Me._col_DeliveredKey
        End Get
        Set
            If (Me._col_DeliveredKey.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_DeliveredKey = value
                Me.SendPropertyChanged("col_DeliveredKey")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Mapped NOT NULL with CanBeNull false, so the column rejects Nothing when the row is saved
    ''' even though this setter accepts it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set
            If (String.Equals(Me._col_Name, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NumOfDeliveredLines", DbType:="Int")>  _
    Public Property col_NumOfDeliveredLines() As System.Nullable(Of Integer)
        Get
            Return Me._col_NumOfDeliveredLines
        End Get
        Set
            If (Me._col_NumOfDeliveredLines.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_NumOfDeliveredLines = value
                Me.SendPropertyChanged("col_NumOfDeliveredLines")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NumOfOrderedLines", DbType:="Int")>  _
    Public Property col_NumOfOrderedLines() As System.Nullable(Of Integer)
        Get
            Return Me._col_NumOfOrderedLines
        End Get
        Set
            If (Me._col_NumOfOrderedLines.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_NumOfOrderedLines = value
                Me.SendPropertyChanged("col_NumOfOrderedLines")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_OrderKey", DbType:="Int")>  _
    Public Property col_OrderKey() As System.Nullable(Of Integer)
        Get
            Return Me._col_OrderKey
        End Get
        Set
            If (Me._col_OrderKey.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_OrderKey = value
                Me.SendPropertyChanged("col_OrderKey")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DeliveryTerms", DbType:="NVarChar(150)")>  _
    Public Property col_DeliveryTerms() As String
        Get
            Return Me._col_DeliveryTerms
        End Get
        Set
            If (String.Equals(Me._col_DeliveryTerms, value) = false) Then
                Me.SendPropertyChanging
                Me._col_DeliveryTerms = value
                Me.SendPropertyChanged("col_DeliveryTerms")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Money column carried as a nullable Decimal; Nothing is stored as SQL NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_FreeFreightLimit", DbType:="Money")>  _
    Public Property col_FreeFreightLimit() As System.Nullable(Of Decimal)
        Get
            Return Me._col_FreeFreightLimit
        End Get
        Set
            If (Me._col_FreeFreightLimit.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_FreeFreightLimit = value
                Me.SendPropertyChanged("col_FreeFreightLimit")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PaymentTerms", DbType:="Int")>  _
    Public Property col_PaymentTerms() As System.Nullable(Of Integer)
        Get
            Return Me._col_PaymentTerms
        End Get
        Set
            If (Me._col_PaymentTerms.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_PaymentTerms = value
                Me.SendPropertyChanged("col_PaymentTerms")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Children are matched where their col_SupplierID equals this col_ID; the setter calls Assign,
    ''' which replaces the set's contents with the given items, running the detach and attach
    ''' callbacks for the items removed and added.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_StoreSupplier_tbl_ContactStoreSupplier", Storage:="_tbl_ContactStoreSuppliers", ThisKey:="col_ID", OtherKey:="col_SupplierID")>  _
    Public Property tbl_ContactStoreSuppliers() As EntitySet(Of tbl_ContactStoreSupplier)
        Get
            Return Me._tbl_ContactStoreSuppliers
        End Get
        Set
            Me._tbl_ContactStoreSuppliers.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_StoreSupplier_tbl_InventoryPurchaseOrder", Storage:="_tbl_InventoryPurchaseOrders", ThisKey:="col_ID", OtherKey:="col_SupplierID")>  _
    Public Property tbl_InventoryPurchaseOrders() As EntitySet(Of tbl_InventoryPurchaseOrder)
        Get
            Return Me._tbl_InventoryPurchaseOrders
        End Get
        Set
            Me._tbl_InventoryPurchaseOrders.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_StoreSupplier_tbl_SaleItem", Storage:="_tbl_SaleItems", ThisKey:="col_ID", OtherKey:="col_SupplierID")>  _
    Public Property tbl_SaleItems() As EntitySet(Of tbl_SaleItem)
        Get
            Return Me._tbl_SaleItems
        End Get
        Set
            Me._tbl_SaleItems.Assign(value)
        End Set
    End Property
    
    ''' <summary>
    ''' Store orders and barcodes join on col_StoreSupplierID rather than the col_SupplierID used by
    ''' the three sets above.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_StoreSupplier_tbl_StoreOrder", Storage:="_tbl_StoreOrders", ThisKey:="col_ID", OtherKey:="col_StoreSupplierID")>  _
    Public Property tbl_StoreOrders() As EntitySet(Of tbl_StoreOrder)
        Get
            Return Me._tbl_StoreOrders
        End Get
        Set
            Me._tbl_StoreOrders.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_StoreSupplier_tbl_StoreSupplierBarcode", Storage:="_tbl_StoreSupplierBarcodes", ThisKey:="col_ID", OtherKey:="col_StoreSupplierID")>  _
    Public Property tbl_StoreSupplierBarcodes() As EntitySet(Of tbl_StoreSupplierBarcode)
        Get
            Return Me._tbl_StoreSupplierBarcodes
        End Get
        Set
            Me._tbl_StoreSupplierBarcodes.Assign(value)
        End Set
    End Property
    
    ''' <summary>
    ''' Foreign-key side of the relation: col_ZipCodeID on this row refers to tbl_ZipCode.col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ZipCode_tbl_StoreSupplier", Storage:="_tbl_ZipCode", ThisKey:="col_ZipCodeID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_ZipCode() As tbl_ZipCode
        Get
            Return Me._tbl_ZipCode.Entity
        End Get
        Set
            Dim previousValue As tbl_ZipCode = Me._tbl_ZipCode.Entity
            ' The second condition lets the first assignment through even when it matches the
            ' current Entity, for example Nothing onto a never-loaded reference, so the reference
            ' becomes marked as assigned.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_ZipCode.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    ' Clearing Entity before removing this supplier from the old zip code's
                    ' collection means that any call back into this setter from that removal finds
                    ' the value already Nothing and changes nothing.
                    Me._tbl_ZipCode.Entity = Nothing
                    previousValue.tbl_StoreSuppliers.Remove(Me)
                End If
                Me._tbl_ZipCode.Entity = value
                If (Not (value) Is Nothing) Then
                    ' Entity is set before the Add, so a call back into this setter with the same
                    ' zip code finds no change; the key is then copied into the field directly,
                    ' bypassing col_ZipCodeID's setter, which would throw now that a reference is
                    ' assigned. Example: assigning a zip code whose col_ID is 42 leaves
                    ' _col_ZipCodeID at 42.
                    value.tbl_StoreSuppliers.Add(Me)
                    Me._col_ZipCodeID = value.col_ID
                Else
                    ' Removing the zip code clears the key to Nothing.
                    Me._col_ZipCodeID = CType(Nothing,Nullable(Of Integer))
                End If
                ' Only tbl_ZipCode is announced; no PropertyChanged is raised for col_ZipCodeID
                ' although its value changed.
                Me.SendPropertyChanged("tbl_ZipCode")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Overridable hooks through which every setter and callback reports changes; each raises only
    ''' when at least one handler is attached.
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
    
    ''' <summary>
    ''' Called by the contact set when an item is added: PropertyChanging is raised on this supplier
    ''' first, then the child is pointed back at it, so the relation agrees from both sides. The
    ''' other attach and detach pairs follow the same steps for their own sets.
    ''' </summary>
    Private Sub attach_tbl_ContactStoreSuppliers(ByVal entity As tbl_ContactStoreSupplier)
        Me.SendPropertyChanging
        entity.tbl_StoreSupplier = Me
    End Sub
    
    ''' <summary>
    ''' Called on removal; setting the child's reference to Nothing leaves that child without a
    ''' supplier rather than moving it elsewhere.
    ''' </summary>
    Private Sub detach_tbl_ContactStoreSuppliers(ByVal entity As tbl_ContactStoreSupplier)
        Me.SendPropertyChanging
        entity.tbl_StoreSupplier = Nothing
    End Sub
    
    Private Sub attach_tbl_InventoryPurchaseOrders(ByVal entity As tbl_InventoryPurchaseOrder)
        Me.SendPropertyChanging
        entity.tbl_StoreSupplier = Me
    End Sub
    
    Private Sub detach_tbl_InventoryPurchaseOrders(ByVal entity As tbl_InventoryPurchaseOrder)
        Me.SendPropertyChanging
        entity.tbl_StoreSupplier = Nothing
    End Sub
    
    Private Sub attach_tbl_SaleItems(ByVal entity As tbl_SaleItem)
        Me.SendPropertyChanging
        entity.tbl_StoreSupplier = Me
    End Sub
    
    Private Sub detach_tbl_SaleItems(ByVal entity As tbl_SaleItem)
        Me.SendPropertyChanging
        entity.tbl_StoreSupplier = Nothing
    End Sub
    
    Private Sub attach_tbl_StoreOrders(ByVal entity As tbl_StoreOrder)
        Me.SendPropertyChanging
        entity.tbl_StoreSupplier = Me
    End Sub
    
    Private Sub detach_tbl_StoreOrders(ByVal entity As tbl_StoreOrder)
        Me.SendPropertyChanging
        entity.tbl_StoreSupplier = Nothing
    End Sub
    
    Private Sub attach_tbl_StoreSupplierBarcodes(ByVal entity As tbl_StoreSupplierBarcode)
        Me.SendPropertyChanging
        entity.tbl_StoreSupplier = Me
    End Sub
    
    Private Sub detach_tbl_StoreSupplierBarcodes(ByVal entity As tbl_StoreSupplierBarcode)
        Me.SendPropertyChanging
        entity.tbl_StoreSupplier = Nothing
    End Sub
End Class
