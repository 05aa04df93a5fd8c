' Maps one row of the dbo.tbl_SaleItem table to an object that LINQ to SQL can load, track and
' save through its Column and Association attributes. Each mapped property wraps a private storage
' field and raises PropertyChanging before and PropertyChanged after a real change, so the data
' context and bound views learn of edits. The four foreign-key IDs are kept in step with their
' linked objects: setting a linked object rewrites the ID, and changing an ID is refused once its
' object is loaded or assigned. PriceIncludingTax adds tax to the selling price, using the linked
' account or a default account looked up through a context held by the instance.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq
Imports System.ComponentModel

''' <summary>
''' Each instance stands for one row. The two notification interfaces let a tracking context record
''' original values when a setter first reports a change, rather than comparing every loaded object
''' when changes are submitted.
''' </summary>
<Table(Name:="dbo.tbl_SaleItem")> _
Public Class tbl_SaleItem
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged


    ''' <summary>
    ''' Returns the identity key, so code working through EntityBase can get a row's ID without
    ''' knowing this type.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    ''' <summary>
    ''' Has no Column attribute, so it is never loaded or saved and changing it raises no change
    ''' events. Views bound to it will not refresh on their own when code sets it.
    ''' </summary>
    Public Property IsSelected() As Boolean
        Get
            Return m_IsSelected
        End Get
        Set(ByVal value As Boolean)
            m_IsSelected = value
        End Set
    End Property
    Private m_IsSelected As Boolean

    ''' <summary>
    ''' The only code shown that reads this context is the default-account lookup in
    ''' PriceIncludingTax. Setting it changes which database connection and cache that lookup uses.
    ''' </summary>
    Friend Property Context() As TorriTixDataContext     'for internal usage only. Instead use the BLL methods!
        Get
            Return m_DbContext
        End Get
        Set(ByVal value As TorriTixDataContext)
            m_DbContext = value
        End Set
    End Property
    ''' <summary>
    ''' A new context is created with every instance, including each row a query materializes, until
    ''' Context replaces it.
    ''' </summary>
    Private m_DbContext As New TorriTixDataContext


    ''' <summary>
    ''' Computed on every read and not mapped, so it is neither stored nor announced by change
    ''' events. It returns 0 when no account with a tax group is found, or when that group has no
    ''' period without an end date.
    ''' </summary>
    Public ReadOnly Property PriceIncludingTax() As Decimal
        Get
            Dim acc As tbl_Account = Nothing
            ' Reading the link may load the account from the database if this object came from a
            ' context with deferred loading.
            If Me.tbl_Account IsNot Nothing Then
                acc = Me.tbl_Account
            Else
                ' Runs a database query on each read when no account is linked. It picks the first
                ' account whose col_AccountKeyEnumID is 96 and whose col_IsDefaultAccount is 1 or
                ' -1, since the absolute value is compared.
                acc = (From a In m_DbContext.tbl_Accounts Where a.col_AccountKeyEnumID = 96 And Math.Abs(a.col_IsDefaultAccount) = 1).FirstOrDefault
            End If

            If acc IsNot Nothing AndAlso acc.tbl_TaxGroup IsNot Nothing Then
                ' Only a period whose col_ValidTo is Nothing counts as current. If several such
                ' periods exist, the first one the collection returns is used.
                Dim PeriodRate As tbl_TaxGroupPeriod = acc.tbl_TaxGroup.tbl_TaxGroupPeriods.FirstOrDefault(Function(t) t.col_ValidTo Is Nothing)
                ' col_Rate is treated as a percentage. For example, a selling price of 80 with a
                ' rate of 25 gives 80 * (1 + 25 / 100) = 100.
                If PeriodRate IsNot Nothing Then Return Me.col_SellingPrice * (1 + PeriodRate.col_Rate / 100)
            End If
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging event,
    ''' so nothing is allocated per change. Listeners cannot tell from it which property is
    ''' changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' The storage fields below are named in the Column attributes' Storage settings. LINQ to SQL
    ''' fills them directly when it loads a row, so loading does not go through the setters or raise
    ''' change events.
    ''' </summary>
    Private _col_ID As Integer

    Private _col_DepartmentID As Nullable(Of Integer)

    Private _col_AccountID As Nullable(Of Integer)

    Private _col_PurchasingUnitID As Nullable(Of Integer)

    Private _col_SaleItemGroupID As Nullable(Of Integer)

    Private _col_SupplierID As Nullable(Of Integer)

    Private _col_UserID As Nullable(Of Integer)

    Private _col_Barcode As String

    Private _col_BarcodeSupplierPart As String

    Private _col_Comment As String

    Private _col_ItemName As String

    Private _col_ItemNo As String

    Private _col_IsCalculatedByProfit As Integer

    Private _col_IsInactive As Integer

    Private _col_IsPurchasingPriceInclusiveTaxes As Integer

    Private _col_IsSellingPriceInclusiveTaxes As Integer

    Private _col_NewStoreStock As Nullable(Of Integer)

    Private _col_OrderingPoint As Nullable(Of Integer)

    Private _col_OrderingQuantity As Nullable(Of Integer)

    Private _col_ProfitRate As Decimal

    Private _col_PurchasingDiscountRate As Decimal

    Private _col_PurchasingPrice As Nullable(Of Decimal)

    Private _col_PurchasingPricePerUnit As Decimal

    Private _col_PurchasingQuantity As Integer

    Private _col_SellingPrice As Decimal

    Private _col_SellingQuantity As Integer

    Private _col_StockQuantity As Nullable(Of Integer)

    Private _col_StoreChange As Nullable(Of Integer)

    Private _col_StoreStockByTriggerDate As Nullable(Of Date)

    Private _col_StoreStockPrDate As Nullable(Of Integer)

    Private _col_UDate As Nullable(Of Date)

    Private _col_PartnerID As Nullable(Of Integer)

    Private _col_ArticleGroup As String

    Private _col_SupplierDate As Nullable(Of Date)

    Private _col_PriceCode As String

    ''' <summary>
    ''' Holds the inventory supplier items whose col_SaleItemID points at this row's col_ID.
    ''' </summary>
    Private _tbl_InventorySupplierItems As EntitySet(Of tbl_InventorySupplierItem)

    ''' <summary>
    ''' The EntityRef fields hold the linked parent rows. Their HasLoadedOrAssignedValue flag
    ''' decides whether the matching ID setter may still change the foreign key.
    ''' </summary>
    Private _tbl_Account As EntityRef(Of tbl_Account)

    Private _tbl_Partner As EntityRef(Of tbl_Partner)

    Private _tbl_PriceGroup As EntityRef(Of tbl_PriceGroup)

    Private _tbl_StoreSupplier As EntityRef(Of tbl_StoreSupplier)

    ''' <summary>
    ''' Must run before the object is used, because the EntitySet needs its attach and detach
    ''' callbacks wired in to keep both sides of the relationship in step.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' The two callbacks run whenever an item is added to or removed from the collection, and
        ' they set that item's back-reference to this row.
        Me._tbl_InventorySupplierItems = New EntitySet(Of tbl_InventorySupplierItem)(AddressOf Me.attach_tbl_InventorySupplierItems, AddressOf Me.detach_tbl_InventorySupplierItems)
        ' EntityRef is a structure, so these casts give its default value: no entity and
        ' HasLoadedOrAssignedValue False. That leaves the ID setters free to change the keys.
        Me._tbl_Account = CType(Nothing, EntityRef(Of tbl_Account))
        Me._tbl_Partner = CType(Nothing, EntityRef(Of tbl_Partner))
        Me._tbl_PriceGroup = CType(Nothing, EntityRef(Of tbl_PriceGroup))
        Me._tbl_StoreSupplier = CType(Nothing, EntityRef(Of tbl_StoreSupplier))
    End Sub

    ''' <summary>
    ''' The database generates this value. AutoSync.OnInsert writes the new value back to this
    ''' property after an insert, so a new object has 0 here until its changes are submitted.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Setting the same value again does nothing and raises no events, so tracking does not
            ' mark an unchanged row as modified.
            If ((Me._col_ID = value) = False) Then
                ' The changing notice must come before the assignment so that a tracking context
                ' can copy the old values first.
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DepartmentID", DbType:="Int")> _
    Public Property col_DepartmentID() As Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal, so setting Nothing over Nothing
            ' raises no events.
            If (Me._col_DepartmentID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AccountID", DbType:="Int")> _
    Public Property col_AccountID() As Nullable(Of Integer)
        Get
            Return Me._col_AccountID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Changing the ID while the account object is loaded or assigned would let the ID and
            ' the object disagree, so it throws ForeignKeyReferenceAlreadyHasValueException. Set
            ' tbl_Account instead, which rewrites the ID itself.
            If (Me._col_AccountID.Equals(value) = False) Then
                If Me._tbl_Account.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AccountID = value
                Me.SendPropertyChanged("col_AccountID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PurchasingUnitID", DbType:="Int")> _
    Public Property col_PurchasingUnitID() As Nullable(Of Integer)
        Get
            Return Me._col_PurchasingUnitID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_PurchasingUnitID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PurchasingUnitID = value
                Me.SendPropertyChanged("col_PurchasingUnitID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SaleItemGroupID", DbType:="Int")> _
    Public Property col_SaleItemGroupID() As Nullable(Of Integer)
        Get
            Return Me._col_SaleItemGroupID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_SaleItemGroupID.Equals(value) = False) Then
                ' Same guard as col_AccountID, tied here to the tbl_PriceGroup link. The ID is
                ' named col_SaleItemGroupID but points at a price group.
                If Me._tbl_PriceGroup.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_SaleItemGroupID = value
                Me.SendPropertyChanged("col_SaleItemGroupID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SupplierID", DbType:="Int")> _
    Public Property col_SupplierID() As Nullable(Of Integer)
        Get
            Return Me._col_SupplierID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_SupplierID.Equals(value) = False) Then
                ' Same guard, tied to tbl_StoreSupplier. Once a supplier object is loaded or
                ' assigned, change the supplier through that property.
                If Me._tbl_StoreSupplier.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_SupplierID = value
                Me.SendPropertyChanged("col_SupplierID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter does not check the 20-character limit. A longer value is accepted here and only
    ''' meets the column limit when the row is saved.
    ''' </summary>
    <Column(Storage:="_col_Barcode", DbType:="NVarChar(20)")> _
    Public Property col_Barcode() As String
        Get
            Return Me._col_Barcode
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side, so comparing Nothing with
            ' Nothing counts as no change. The comparison is case-sensitive, so changing only the
            ' letter case counts as a change.
            If (String.Equals(Me._col_Barcode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Barcode = value
                Me.SendPropertyChanged("col_Barcode")
            End If
        End Set
    End Property

    <Column(Storage:="_col_BarcodeSupplierPart", DbType:="NVarChar(6)")> _
    Public Property col_BarcodeSupplierPart() As String
        Get
            Return Me._col_BarcodeSupplierPart
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_BarcodeSupplierPart, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_BarcodeSupplierPart = value
                Me.SendPropertyChanged("col_BarcodeSupplierPart")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")> _
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is declared not null, but the setter still accepts Nothing. A missing name is
    ''' only caught when the row is saved.
    ''' </summary>
    <Column(Storage:="_col_ItemName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property col_ItemName() As String
        Get
            Return Me._col_ItemName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ItemName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ItemName = value
                Me.SendPropertyChanged("col_ItemName")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ItemNo", DbType:="NVarChar(50)")> _
    Public Property col_ItemNo() As String
        Get
            Return Me._col_ItemNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ItemNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ItemNo = value
                Me.SendPropertyChanged("col_ItemNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' These flag columns are stored as Integer, not Boolean. The setter accepts any integer, not
    ''' just 0 and 1.
    ''' </summary>
    <Column(Storage:="_col_IsCalculatedByProfit", DbType:="Int NOT NULL")> _
    Public Property col_IsCalculatedByProfit() As Integer
        Get
            Return Me._col_IsCalculatedByProfit
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsCalculatedByProfit = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsCalculatedByProfit = value
                Me.SendPropertyChanged("col_IsCalculatedByProfit")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsInactive", DbType:="Int NOT NULL")> _
    Public Property col_IsInactive() As Integer
        Get
            Return Me._col_IsInactive
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsInactive = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsInactive = value
                Me.SendPropertyChanged("col_IsInactive")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsPurchasingPriceInclusiveTaxes", DbType:="Int NOT NULL")> _
    Public Property col_IsPurchasingPriceInclusiveTaxes() As Integer
        Get
            Return Me._col_IsPurchasingPriceInclusiveTaxes
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsPurchasingPriceInclusiveTaxes = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsPurchasingPriceInclusiveTaxes = value
                Me.SendPropertyChanged("col_IsPurchasingPriceInclusiveTaxes")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsSellingPriceInclusiveTaxes", DbType:="Int NOT NULL")> _
    Public Property col_IsSellingPriceInclusiveTaxes() As Integer
        Get
            Return Me._col_IsSellingPriceInclusiveTaxes
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsSellingPriceInclusiveTaxes = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsSellingPriceInclusiveTaxes = value
                Me.SendPropertyChanged("col_IsSellingPriceInclusiveTaxes")
            End If
        End Set
    End Property

    <Column(Storage:="_col_NewStoreStock", DbType:="Int")> _
    Public Property col_NewStoreStock() As Nullable(Of Integer)
        Get
            Return Me._col_NewStoreStock
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_NewStoreStock.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_NewStoreStock = value
                Me.SendPropertyChanged("col_NewStoreStock")
            End If
        End Set
    End Property

    <Column(Storage:="_col_OrderingPoint", DbType:="Int")> _
    Public Property col_OrderingPoint() As Nullable(Of Integer)
        Get
            Return Me._col_OrderingPoint
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_OrderingPoint.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_OrderingPoint = value
                Me.SendPropertyChanged("col_OrderingPoint")
            End If
        End Set
    End Property

    <Column(Storage:="_col_OrderingQuantity", DbType:="Int")> _
    Public Property col_OrderingQuantity() As Nullable(Of Integer)
        Get
            Return Me._col_OrderingQuantity
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_OrderingQuantity.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_OrderingQuantity = value
                Me.SendPropertyChanged("col_OrderingQuantity")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money columns map to Decimal. The money type keeps four decimal places in the database, so
    ''' finer fractions set here do not survive a save.
    ''' </summary>
    <Column(Storage:="_col_ProfitRate", DbType:="Money NOT NULL")> _
    Public Property col_ProfitRate() As Decimal
        Get
            Return Me._col_ProfitRate
        End Get
        Set(ByVal value As Decimal)
            If ((Me._col_ProfitRate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ProfitRate = value
                Me.SendPropertyChanged("col_ProfitRate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored with four decimal places, for example 12.3456. Any further digits are lost on save.
    ''' </summary>
    <Column(Storage:="_col_PurchasingDiscountRate", DbType:="Decimal(18,4) NOT NULL")> _
    Public Property col_PurchasingDiscountRate() As Decimal
        Get
            Return Me._col_PurchasingDiscountRate
        End Get
        Set(ByVal value As Decimal)
            If ((Me._col_PurchasingDiscountRate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PurchasingDiscountRate = value
                Me.SendPropertyChanged("col_PurchasingDiscountRate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the one price that may be Nothing, so read it with HasValue before doing arithmetic
    ''' with it.
    ''' </summary>
    <Column(Storage:="_col_PurchasingPrice", DbType:="Money")> _
    Public Property col_PurchasingPrice() As Nullable(Of Decimal)
        Get
            Return Me._col_PurchasingPrice
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._col_PurchasingPrice.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PurchasingPrice = value
                Me.SendPropertyChanged("col_PurchasingPrice")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PurchasingPricePerUnit", DbType:="Money NOT NULL")> _
    Public Property col_PurchasingPricePerUnit() As Decimal
        Get
            Return Me._col_PurchasingPricePerUnit
        End Get
        Set(ByVal value As Decimal)
            If ((Me._col_PurchasingPricePerUnit = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PurchasingPricePerUnit = value
                Me.SendPropertyChanged("col_PurchasingPricePerUnit")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PurchasingQuantity", DbType:="Int NOT NULL")> _
    Public Property col_PurchasingQuantity() As Integer
        Get
            Return Me._col_PurchasingQuantity
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_PurchasingQuantity = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PurchasingQuantity = value
                Me.SendPropertyChanged("col_PurchasingQuantity")
            End If
        End Set
    End Property

    ''' <summary>
    ''' PriceIncludingTax multiplies this value by the current tax rate, but no change event is
    ''' raised for PriceIncludingTax when this value changes.
    ''' </summary>
    <Column(Storage:="_col_SellingPrice", DbType:="Money NOT NULL")> _
    Public Property col_SellingPrice() As Decimal
        Get
            Return Me._col_SellingPrice
        End Get
        Set(ByVal value As Decimal)
            If ((Me._col_SellingPrice = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SellingPrice = value
                Me.SendPropertyChanged("col_SellingPrice")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SellingQuantity", DbType:="Int NOT NULL")> _
    Public Property col_SellingQuantity() As Integer
        Get
            Return Me._col_SellingQuantity
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_SellingQuantity = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SellingQuantity = value
                Me.SendPropertyChanged("col_SellingQuantity")
            End If
        End Set
    End Property

    <Column(Storage:="_col_StockQuantity", DbType:="Int")> _
    Public Property col_StockQuantity() As Nullable(Of Integer)
        Get
            Return Me._col_StockQuantity
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_StockQuantity.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_StockQuantity = value
                Me.SendPropertyChanged("col_StockQuantity")
            End If
        End Set
    End Property

    <Column(Storage:="_col_StoreChange", DbType:="Int")> _
    Public Property col_StoreChange() As Nullable(Of Integer)
        Get
            Return Me._col_StoreChange
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_StoreChange.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_StoreChange = value
                Me.SendPropertyChanged("col_StoreChange")
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime columns map to nullable Date. Nothing means the column is NULL.
    ''' </summary>
    <Column(Storage:="_col_StoreStockByTriggerDate", DbType:="DateTime")> _
    Public Property col_StoreStockByTriggerDate() As Nullable(Of Date)
        Get
            Return Me._col_StoreStockByTriggerDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_StoreStockByTriggerDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_StoreStockByTriggerDate = value
                Me.SendPropertyChanged("col_StoreStockByTriggerDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_StoreStockPrDate", DbType:="Int")> _
    Public Property col_StoreStockPrDate() As Nullable(Of Integer)
        Get
            Return Me._col_StoreStockPrDate
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_StoreStockPrDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_StoreStockPrDate = value
                Me.SendPropertyChanged("col_StoreStockPrDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UDate", DbType:="DateTime")> _
    Public Property col_UDate() As Nullable(Of Date)
        Get
            Return Me._col_UDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_UDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UDate = value
                Me.SendPropertyChanged("col_UDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PartnerID", DbType:="Int")> _
    Public Property col_PartnerID() As Nullable(Of Integer)
        Get
            Return Me._col_PartnerID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_PartnerID.Equals(value) = False) Then
                ' Same guard, tied to tbl_Partner. Once a partner object is loaded or assigned,
                ' only that link may change col_PartnerID.
                If Me._tbl_Partner.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_PartnerID = value
                Me.SendPropertyChanged("col_PartnerID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ArticleGroup", DbType:="NVarChar(200)")> _
    Public Property col_ArticleGroup() As String
        Get
            Return Me._col_ArticleGroup
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ArticleGroup, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ArticleGroup = value
                Me.SendPropertyChanged("col_ArticleGroup")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SupplierDate", DbType:="DateTime")> _
    Public Property col_SupplierDate() As Nullable(Of Date)
        Get
            Return Me._col_SupplierDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_SupplierDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SupplierDate = value
                Me.SendPropertyChanged("col_SupplierDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PriceCode", DbType:="NVarChar(15)")> _
    Public Property col_PriceCode() As String
        Get
            Return Me._col_PriceCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PriceCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceCode = value
                Me.SendPropertyChanged("col_PriceCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The child side of the link to tbl_InventorySupplierItem. Items are matched where their
    ''' col_SaleItemID equals this row's col_ID, so items added before the row is inserted get the
    ''' key only once it exists.
    ''' </summary>
    <Association(Name:="tbl_SaleItem_tbl_InventorySupplierItem", Storage:="_tbl_InventorySupplierItems", ThisKey:="col_ID", OtherKey:="col_SaleItemID")> _
    Public Property tbl_InventorySupplierItems() As EntitySet(Of tbl_InventorySupplierItem)
        Get
            Return Me._tbl_InventorySupplierItems
        End Get
        Set(ByVal value As EntitySet(Of tbl_InventorySupplierItem))
            ' Assign keeps the same EntitySet object and replaces its contents, so the attach and
            ' detach callbacks stay wired in. Each replaced item goes through those callbacks.
            Me._tbl_InventorySupplierItems.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Keeps this object, the account's tbl_SaleItems collection and col_AccountID in step. This is
    ''' the way to change the account once the link has a value.
    ''' </summary>
    <Association(Name:="tbl_Account_tbl_SaleItem", Storage:="_tbl_Account", ThisKey:="col_AccountID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Account() As tbl_Account
        Get
            Return Me._tbl_Account.Entity
        End Get
        Set(ByVal value As tbl_Account)
            Dim previousValue As tbl_Account = Me._tbl_Account.Entity
            ' Does nothing only when the new account equals the current one and a value is already
            ' loaded or assigned. When nothing has been loaded yet, even setting Nothing goes
            ' through and marks the link as assigned.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Account.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The link is cleared before this row is removed from the old account's
                ' collection. Any callback that re-enters this setter during the removal then
                ' finds nothing left to undo.
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Account.Entity = Nothing
                    previousValue.tbl_SaleItems.Remove(Me)
                End If
                ' The new account is stored before this row is added to its collection. A callback
                ' that sets this property back to the same account during the add then does
                ' nothing.
                Me._tbl_Account.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_SaleItems.Add(Me)
                    ' Writes the storage field directly because the col_AccountID setter would now
                    ' throw. No separate change event is raised for col_AccountID.
                    Me._col_AccountID = value.col_ID
                Else
                    ' Clearing the account also sets col_AccountID to NULL. On the next read,
                    ' PriceIncludingTax then falls back to the default-account query.
                    Me._col_AccountID = CType(Nothing, Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Account")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Works like tbl_Account: it detaches from the old partner's collection, attaches to the new
    ''' one and rewrites col_PartnerID.
    ''' </summary>
    <Association(Name:="tbl_Partner_tbl_SaleItem", Storage:="_tbl_Partner", ThisKey:="col_PartnerID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Partner() As tbl_Partner
        Get
            Return Me._tbl_Partner.Entity
        End Get
        Set(ByVal value As tbl_Partner)
            Dim previousValue As tbl_Partner = Me._tbl_Partner.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Partner.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Partner.Entity = Nothing
                    previousValue.tbl_SaleItems.Remove(Me)
                End If
                Me._tbl_Partner.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_SaleItems.Add(Me)
                    Me._col_PartnerID = value.col_ID
                Else
                    Me._col_PartnerID = CType(Nothing, Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Partner")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Works like tbl_Account, but the key it rewrites is col_SaleItemGroupID, the price group's
    ''' col_ID.
    ''' </summary>
    <Association(Name:="tbl_PriceGroup_tbl_SaleItem", Storage:="_tbl_PriceGroup", ThisKey:="col_SaleItemGroupID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_PriceGroup() As tbl_PriceGroup
        Get
            Return Me._tbl_PriceGroup.Entity
        End Get
        Set(ByVal value As tbl_PriceGroup)
            Dim previousValue As tbl_PriceGroup = Me._tbl_PriceGroup.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_PriceGroup.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_PriceGroup.Entity = Nothing
                    previousValue.tbl_SaleItems.Remove(Me)
                End If
                Me._tbl_PriceGroup.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_SaleItems.Add(Me)
                    Me._col_SaleItemGroupID = value.col_ID
                Else
                    Me._col_SaleItemGroupID = CType(Nothing, Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_PriceGroup")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Works like tbl_Account, keeping col_SupplierID equal to the linked supplier's col_ID, or
    ''' NULL when the link is cleared.
    ''' </summary>
    <Association(Name:="tbl_StoreSupplier_tbl_SaleItem", Storage:="_tbl_StoreSupplier", ThisKey:="col_SupplierID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_StoreSupplier() As tbl_StoreSupplier
        Get
            Return Me._tbl_StoreSupplier.Entity
        End Get
        Set(ByVal value As tbl_StoreSupplier)
            Dim previousValue As tbl_StoreSupplier = Me._tbl_StoreSupplier.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_StoreSupplier.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_StoreSupplier.Entity = Nothing
                    previousValue.tbl_SaleItems.Remove(Me)
                End If
                Me._tbl_StoreSupplier.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_SaleItems.Add(Me)
                    Me._col_SupplierID = value.col_ID
                Else
                    Me._col_SupplierID = CType(Nothing, Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_StoreSupplier")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Always sends the shared empty-name arguments. Overrides can add behavior, but the setters
    ''' call this before every change, so an override must not throw unless it means to block the
    ''' edit.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' When no handler is attached, the event is skipped.
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the changing notice, this one carries the property's name and creates new arguments
    ''' on every call.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Called by the EntitySet when an item is added. Setting the item's tbl_SaleItem to this row
    ''' lets that item's own setter update its foreign key.
    ''' </summary>
    Private Sub attach_tbl_InventorySupplierItems(ByVal entity As tbl_InventorySupplierItem)
        Me.SendPropertyChanging()
        entity.tbl_SaleItem = Me
    End Sub

    ''' <summary>
    ''' Called by the EntitySet when an item is removed. The item's link is cleared, so its
    ''' col_SaleItemID becomes NULL, provided its setter follows the same pattern as the links in
    ''' this class.
    ''' </summary>
    Private Sub detach_tbl_InventorySupplierItems(ByVal entity As tbl_InventorySupplierItem)
        Me.SendPropertyChanging()
        entity.tbl_SaleItem = Nothing
    End Sub

End Class
