' Maps one row of dbo.tbl_InventoryPurchaseOrderDetails for LINQ to SQL. The Column attributes
' bind each private field to a database column. Each property setter compares the new value,
' raises PropertyChanging, stores the value and then raises PropertyChanged. Three integer foreign
' keys are paired with EntityRef fields for the referenced item, purchase order and tax group. The
' reference setters keep each key and the parent's detail collection in step, while the key
' setters refuse to change once the matching reference is loaded or assigned.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
<Table(Name:="dbo.tbl_InventoryPurchaseOrderDetails")> _
Partial Public Class tbl_InventoryPurchaseOrderDetail
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every changing notification
    ''' from every instance, so PropertyChanging listeners learn that the row is about to change but
    ''' not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Starts the three references empty. EntityRef is a structure, so CType(Nothing, ...) gives
    ''' its default value, which holds no entity and reports HasLoadedOrAssignedValue as False. That
    ''' leaves the foreign-key setters free to change until a reference is set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_InventoryItem = CType(Nothing, EntityRef(Of tbl_InventoryItem))
        Me._tbl_InventoryPurchaseOrder = CType(Nothing, EntityRef(Of tbl_InventoryPurchaseOrder))
        Me._tbl_TaxGroup = CType(Nothing, EntityRef(Of tbl_TaxGroup))
    End Sub

#Region "Primitive Properties"
    ''' <summary>
    ''' Returns the database key to EntityBase callers. On a new object not yet inserted this is 0,
    ''' the field's default, until AutoSync copies the generated identity back after the insert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
		Return Me.col_ID
    End Function
    Private _col_ID As Integer
    ''' <summary>
    ''' The database assigns this identity value, and with AutoSync.OnInsert LINQ to SQL reads it
    ''' back into _col_ID after the row is inserted.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
		Get
            Return Me._col_ID
		End Get
		Set(value As Integer)
            ' Each setter returns early when the value is unchanged, so assigning the same number
            ' raises no events.
            If (Me._col_ID <> value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    Private _col_PurchaseOrderID As Integer
    <Column(Storage:="_col_PurchaseOrderID", DbType:="Int NOT NULL")> _
    Public Property col_PurchaseOrderID() As Integer
        Get
            Return Me._col_PurchaseOrderID
        End Get
        Set(value As Integer)
            If (Me._col_PurchaseOrderID <> value) Then
                ' The key cannot be changed directly once the purchase order reference has been
                ' loaded or assigned, because the two would disagree. In that state, set
                ' tbl_InventoryPurchaseOrder instead, which rewrites this key itself. On a fresh
                ' object, before any reference is touched, setting the key is allowed.
                If Me._tbl_InventoryPurchaseOrder.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_PurchaseOrderID = value
                Me.SendPropertyChanged("col_PurchaseOrderID")
            End If
        End Set
    End Property

    Private _col_ItemID As Integer
    <Column(Storage:="_col_ItemID", DbType:="Int NOT NULL")> _
    Public Property col_ItemID() As Integer
        Get
            Return Me._col_ItemID
        End Get
        Set(value As Integer)
            If (Me._col_ItemID <> value) Then
                ' Same rule for the item key: once tbl_InventoryItem is loaded or assigned this
                ' throws, so set the reference rather than the number.
                If Me._tbl_InventoryItem.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ItemID = value
                Me.SendPropertyChanged("col_ItemID")
            End If
        End Set
    End Property

    Private _col_PartNo As String
    ''' <summary>
    ''' The column is NOT NULL with at most 100 characters, while the setter itself accepts Nothing
    ''' and any length.
    ''' </summary>
    <Column(Storage:="_col_PartNo", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property col_PartNo() As String
        Get
            Return Me._col_PartNo
        End Get
        Set(value As String)
            ' Shared String.Equals compares ordinally and accepts Nothing on either side. So
            ' Nothing to Nothing is no change, while "ab" to "AB" is a change and raises both
            ' events.
            If Not String.Equals(Me._col_PartNo, value) Then
                Me.SendPropertyChanging()
                Me._col_PartNo = value
                Me.SendPropertyChanged("col_PartNo")
            End If
        End Set
    End Property

    Private _col_ItemName As String
    <Column(Storage:="_col_ItemName", DbType:="NVarChar(250) NOT NULL", CanBeNull:=False)> _
    Public Property col_ItemName() As String
        Get
            Return Me._col_ItemName
        End Get
        Set(value As String)
            If Not String.Equals(Me._col_ItemName, value) Then
                Me.SendPropertyChanging()
                Me._col_ItemName = value
                Me.SendPropertyChanged("col_ItemName")
            End If
        End Set
    End Property

    Private _col_Quantity As Decimal
    ''' <summary>
    ''' Decimal(7,1) stores up to six digits before the point and one after, so 999999.9 is the
    ''' largest value the column holds.
    ''' </summary>
    <Column(Storage:="_col_Quantity", DbType:="Decimal(7,1) NOT NULL")> _
    Public Property col_Quantity() As Decimal
        Get
            Return Me._col_Quantity
        End Get
        Set(value As Decimal)
            ' Decimal equality ignores scale, so replacing 5.0 with 5.00 counts as unchanged: no
            ' events fire and the stored value keeps its old form.
            If Not Decimal.Equals(Me._col_Quantity, value) Then
                Me.SendPropertyChanging()
                Me._col_Quantity = value
                Me.SendPropertyChanged("col_Quantity")
            End If
        End Set
    End Property

    Private _col_UnitPrice As Decimal
    <Column(Storage:="_col_UnitPrice", DbType:="Money NOT NULL")> _
    Public Property col_UnitPrice() As Decimal
        Get
            Return Me._col_UnitPrice
        End Get
        Set(value As Decimal)
            If Not Decimal.Equals(Me._col_UnitPrice, value) Then
                Me.SendPropertyChanging()
                Me._col_UnitPrice = value
                Me.SendPropertyChanged("col_UnitPrice")
            End If
        End Set
    End Property

    Private _col_TaxGroupID As Integer
    <Column(Storage:="_col_TaxGroupID", DbType:="Int NOT NULL")> _
    Public Property col_TaxGroupID() As Integer
        Get
            Return Me._col_TaxGroupID
        End Get
        Set(value As Integer)
            If (Me._col_TaxGroupID <> value) Then
                ' Same rule for the tax group key: it throws once tbl_TaxGroup is loaded or
                ' assigned.
                If Me._tbl_TaxGroup.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_TaxGroupID = value
                Me.SendPropertyChanged("col_TaxGroupID")
            End If
        End Set
    End Property

    Private _col_DiscountRate As Decimal
    ''' <summary>
    ''' Decimal(3,1) keeps one decimal place and two digits before it, so the column holds values
    ''' from -99.9 to 99.9, such as 12.5.
    ''' </summary>
    <Column(Storage:="_col_DiscountRate", DbType:="Decimal(3,1) NOT NULL")> _
    Public Property col_DiscountRate() As Decimal
        Get
            Return Me._col_DiscountRate
        End Get
        Set(value As Decimal)
            If Not Decimal.Equals(Me._col_DiscountRate, value) Then
                Me.SendPropertyChanging()
                Me._col_DiscountRate = value
                Me.SendPropertyChanged("col_DiscountRate")
            End If
        End Set
    End Property

    Private _col_DiscountAmount As Decimal
    <Column(Storage:="_col_DiscountAmount", DbType:="Money NOT NULL")> _
    Public Property col_DiscountAmount() As Decimal
        Get
            Return Me._col_DiscountAmount
        End Get
        Set(value As Decimal)
            If Not Decimal.Equals(Me._col_DiscountAmount, value) Then
                Me.SendPropertyChanging()
                Me._col_DiscountAmount = value
                Me.SendPropertyChanged("col_DiscountAmount")
            End If
        End Set
    End Property

    Private _col_VatAmount As Decimal
    <Column(Storage:="_col_VatAmount", DbType:="Money NOT NULL")> _
    Public Property col_VatAmount() As Decimal
        Get
            Return Me._col_VatAmount
        End Get
        Set(value As Decimal)
            If Not Decimal.Equals(Me._col_VatAmount, value) Then
                Me.SendPropertyChanging()
                Me._col_VatAmount = value
                Me.SendPropertyChanged("col_VatAmount")
            End If
        End Set
    End Property

    Private _col_ItemTotal As Decimal
    <Column(Storage:="_col_ItemTotal", DbType:="Money NOT NULL")> _
    Public Property col_ItemTotal() As Decimal
        Get
            Return Me._col_ItemTotal
        End Get
        Set(value As Decimal)
            If Not Decimal.Equals(Me._col_ItemTotal, value) Then
                Me.SendPropertyChanging()
                Me._col_ItemTotal = value
                Me.SendPropertyChanged("col_ItemTotal")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The only nullable column in this class. Nothing means no received quantity is stored, which
    ''' is distinct from 0.
    ''' </summary>
    Private _col_ReceivedQuantity As Nullable(Of Decimal)
    <Column(Storage:="_col_ReceivedQuantity", DbType:="Decimal(7,1)")> _
    Public Property col_ReceivedQuantity() As Nullable(Of Decimal)
        Get
            Return Me._col_ReceivedQuantity
        End Get
        Set(value As Nullable(Of Decimal))
            ' Nullable Equals treats two Nothing values as equal and Nothing versus 0 as
            ' different, so clearing a received quantity of 0 to Nothing raises both events.
            If Not Me._col_ReceivedQuantity.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_ReceivedQuantity = value
                Me.SendPropertyChanged("col_ReceivedQuantity")
            End If
        End Set
    End Property

    Private _col_IsFulfilled As Boolean
    <Column(Storage:="_col_IsFulfilled", DbType:="Bit NOT NULL")> _
    Public Property col_IsFulfilled() As Boolean
        Get
            Return Me._col_IsFulfilled
        End Get
        Set(value As Boolean)
            If (Me._col_IsFulfilled <> value) Then
                Me.SendPropertyChanging()
                Me._col_IsFulfilled = value
                Me.SendPropertyChanged("col_IsFulfilled")
            End If
        End Set
    End Property

    Private _col_UserID As Integer
    <Column(Storage:="_col_UserID", DbType:="Int NOT NULL")> _
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(value As Integer)
            If (Me._col_UserID <> value) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

#End Region
#Region "Children"
    ''' <summary>
    ''' Holds the loaded or assigned item. Its HasLoadedOrAssignedValue flag is what the col_ItemID
    ''' setter checks.
    ''' </summary>
    Private _tbl_InventoryItem As EntityRef(Of tbl_InventoryItem)

    ''' <summary>
    ''' ThisKey col_ItemID matches OtherKey col_ID, so LINQ to SQL loads the item whose col_ID
    ''' equals this row's col_ItemID.
    ''' </summary>
    <Association(Name:="tbl_InventoryItem_tbl_InventoryPurchaseOrderDetail", Storage:="_tbl_InventoryItem", ThisKey:="col_ItemID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_InventoryItem() As tbl_InventoryItem
        Get
            Return Me._tbl_InventoryItem.Entity
        End Get
        Set(value As tbl_InventoryItem)
            Dim previousValue As tbl_InventoryItem = Me._tbl_InventoryItem.Entity
            ' Runs when the entity differs, or when the reference has never been loaded or
            ' assigned. So even assigning Nothing to a fresh row goes through, setting the key and
            ' the flag.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_InventoryItem.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (previousValue IsNot Nothing) Then
                    ' The stored reference is cleared before this row is removed from the old
                    ' item's collection. If that removal sets this property back to Nothing, the
                    ' re-entered setter finds Nothing already stored with the flag set and returns
                    ' without looping.
                    Me._tbl_InventoryItem.Entity = Nothing
                    previousValue.tbl_InventoryPurchaseOrderDetails.Remove(Me)
                End If
                ' The new entity is stored before Add for the same reason: a handler that assigns
                ' this property back to the same item sees an equal, assigned value and does
                ' nothing.
                Me._tbl_InventoryItem.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_InventoryPurchaseOrderDetails.Add(Me)
                    ' The key field is written directly, bypassing col_ItemID and its exception.
                    ' For example, an item with col_ID 42 sets _col_ItemID to 42, and no
                    ' col_ItemID change event is raised, only the tbl_InventoryItem one below.
                    Me._col_ItemID = value.col_ID
                Else
                    ' Assigning Nothing to an Integer stores 0, so removing the item leaves
                    ' col_ItemID at 0.
                    Me._col_ItemID = Nothing
                End If
                Me.SendPropertyChanged("tbl_InventoryItem")
            End If
        End Set
    End Property

    Private _tbl_InventoryPurchaseOrder As EntityRef(Of tbl_InventoryPurchaseOrder)

    <Association(Name:="tbl_InventoryPurchaseOrder_tbl_InventoryPurchaseOrderDetail", Storage:="_tbl_InventoryPurchaseOrder", ThisKey:="col_PurchaseOrderID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_InventoryPurchaseOrder() As tbl_InventoryPurchaseOrder
        Get
            Return Me._tbl_InventoryPurchaseOrder.Entity
        End Get
        Set(value As tbl_InventoryPurchaseOrder)
            Dim previousValue As tbl_InventoryPurchaseOrder = Me._tbl_InventoryPurchaseOrder.Entity
            ' Same sequence as tbl_InventoryItem. It skips only when the same order is already
            ' assigned, then detaches from the old order's detail collection, attaches to the new
            ' one and copies its col_ID into _col_PurchaseOrderID, or 0 when the order is Nothing.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_InventoryPurchaseOrder.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (previousValue IsNot Nothing) Then
                    Me._tbl_InventoryPurchaseOrder.Entity = Nothing
                    previousValue.tbl_InventoryPurchaseOrderDetails.Remove(Me)
                End If
                Me._tbl_InventoryPurchaseOrder.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_InventoryPurchaseOrderDetails.Add(Me)
                    Me._col_PurchaseOrderID = value.col_ID
                Else
                    Me._col_PurchaseOrderID = Nothing
                End If
                Me.SendPropertyChanged("tbl_InventoryPurchaseOrder")
            End If
        End Set
    End Property

    Private _tbl_TaxGroup As EntityRef(Of tbl_TaxGroup)

    <Association(Name:="tbl_TaxGroup_tbl_InventoryPurchaseOrderDetail", Storage:="_tbl_TaxGroup", ThisKey:="col_TaxGroupID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_TaxGroup() As tbl_TaxGroup
        Get
            Return Me._tbl_TaxGroup.Entity
        End Get
        Set(value As tbl_TaxGroup)
            Dim previousValue As tbl_TaxGroup = Me._tbl_TaxGroup.Entity
            ' Follows the same steps for the tax group, keeping _col_TaxGroupID equal to the
            ' assigned group's col_ID, or 0 when cleared.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_TaxGroup.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (previousValue IsNot Nothing) Then
                    Me._tbl_TaxGroup.Entity = Nothing
                    previousValue.tbl_InventoryPurchaseOrderDetails.Remove(Me)
                End If
                Me._tbl_TaxGroup.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_InventoryPurchaseOrderDetails.Add(Me)
                    Me._col_TaxGroupID = value.col_ID
                Else
                    Me._col_TaxGroupID = Nothing
                End If
                Me.SendPropertyChanged("tbl_TaxGroup")
            End If
        End Set
    End Property
#End Region
#Region "INotifyPropertyChanging Members"
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

	''' <summary>
	''' Called by every setter before a field is overwritten, so a subscriber such as the LINQ to
	''' SQL change tracker can capture the old values first. PropertyChangingEvent is the backing
	''' field VB creates for the event, and it is Nothing while no handler is attached.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
        If Not (Me.PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
#End Region
#Region "INotifyPropertyChanged Members"
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

	''' <summary>
	''' Builds a new args object per call carrying the property name, unlike the shared empty args
	''' used for changing notifications.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If Not (Me.PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region
End Class
