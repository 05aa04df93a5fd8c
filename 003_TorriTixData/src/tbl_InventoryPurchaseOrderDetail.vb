' Maps one row of dbo.tbl_InventoryPurchaseOrderDetail for LINQ to SQL: a purchase-order line with
' an inventory unit, quantity, list price, optional discount percentage and amount, price total
' and memo. Each line belongs to one purchase order and one inventory unit through EntityRef
' fields kept in step with the integer key columns. Each line also owns a set of delivery details
' whose back-references are kept up to date by attach and detach callbacks. A key column can be
' written directly only while its reference is neither loaded nor assigned; after that, setting
' the reference property updates the parent's collection and the key together. The price total is
' stored as given and is not derived here.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System

<TableAttribute(Name:="dbo.tbl_InventoryPurchaseOrderDetail")> _
Public Class tbl_InventoryPurchaseOrderDetail
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Returns the identity key for EntityBase callers; it is 0 on an unsaved object unless set,
    ''' until the database value is synced back after insert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Sub New()
        MyBase.New()
        ' The set is created with this object's attach and detach methods, so adding or removing a
        ' delivery detail also sets or clears that detail's reference back to this line.
        Me._tbl_InventoryOrderDeliveryDetails = New EntitySet(Of tbl_InventoryOrderDeliveryDetail)(AddressOf Me.attach_tbl_InventoryOrderDeliveryDetails, AddressOf Me.detach_tbl_InventoryOrderDeliveryDetails)
        ' A default EntityRef has nothing loaded or assigned, so the key setters below may be
        ' written until a reference is set or loaded.
        Me._tbl_InventoryPurchaseOrder = CType(Nothing, EntityRef(Of tbl_InventoryPurchaseOrder))
        Me._tbl_InventoryUnit = CType(Nothing, EntityRef(Of tbl_InventoryUnit))
    End Sub

    Private _col_ID As Integer

    ''' <summary>
    ''' The database generates this key on insert and AutoSync copies it back; loading writes the
    ''' field through Storage without calling the setter.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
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

    Private _col_OrderID As Integer

    <Column(Storage:="_col_OrderID", DbType:="Int NOT NULL")> _
    Public Property col_OrderID() As Integer
        Get
            Return Me._col_OrderID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_OrderID = value) _
                        = False) Then
                ' Once the order reference is loaded or assigned, a new raw key would point at a
                ' different order than the reference, so LINQ to SQL's exception is thrown; set
                ' tbl_InventoryPurchaseOrder instead, which writes the key itself.
                If Me._tbl_InventoryPurchaseOrder.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_OrderID = value
                Me.SendPropertyChanged("col_OrderID")
            End If
        End Set
    End Property

    Private _col_InventoryUnitID As Integer

    <Column(Storage:="_col_InventoryUnitID", DbType:="Int NOT NULL")> _
    Public Property col_InventoryUnitID() As Integer
        Get
            Return Me._col_InventoryUnitID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_InventoryUnitID = value) _
                        = False) Then
                ' Same rule for the unit: after the unit reference is loaded or assigned, change
                ' the unit through tbl_InventoryUnit, not this key.
                If Me._tbl_InventoryUnit.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_InventoryUnitID = value
                Me.SendPropertyChanged("col_InventoryUnitID")
            End If
        End Set
    End Property

    Private _col_Memo As String

    <Column(Storage:="_col_Memo", DbType:="NVarChar(250)")> _
    Public Property col_Memo() As String
        Get
            Return Me._col_Memo
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side without throwing, so the
            ' memo can go to or from Nothing.
            If Not (String.Equals(Me._col_Memo, value)) Then
                Me.SendPropertyChanging()
                Me._col_Memo = value
                Me.SendPropertyChanged("col_Memo")
            End If
        End Set
    End Property

    Private _col_Quantity As Integer

    <Column(Storage:="_col_Quantity", DbType:="Int NOT NULL")> _
    Public Property col_Quantity() As Integer
        Get
            Return Me._col_Quantity
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_Quantity = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_Quantity = value
                Me.SendPropertyChanged("col_Quantity")
            End If
        End Set
    End Property

    Private _col_ListPrice As Decimal

    <Column(Storage:="_col_ListPrice", DbType:="Decimal(18,2) NOT NULL")> _
    Public Property col_ListPrice() As Decimal
        Get
            Return Me._col_ListPrice
        End Get
        Set(ByVal value As Decimal)
            If Not (Me._col_ListPrice = value) Then
                Me.SendPropertyChanging()
                Me._col_ListPrice = value
                Me.SendPropertyChanged("col_ListPrice")
            End If
        End Set
    End Property

    Private _col_DiscountPercentage As System.Nullable(Of Decimal)

    ''' <summary>
    ''' Decimal(4,2) holds at most 99.99, so a percentage of 100 or more fits the Decimal property
    ''' but does not fit this column.
    ''' </summary>
    <Column(Storage:="_col_DiscountPercentage", DbType:="Decimal(4,2)")> _
    Public Property col_DiscountPercentage() As System.Nullable(Of Decimal)
        Get
            Return Me._col_DiscountPercentage
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_DiscountPercentage.Equals(value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_DiscountPercentage = value
                Me.SendPropertyChanged("col_DiscountPercentage")
            End If
        End Set
    End Property

    Private _col_DiscountAmount As System.Nullable(Of Decimal)

    <Column(Storage:="_col_DiscountAmount", DbType:="Decimal(18,2)")> _
    Public Property col_DiscountAmount() As System.Nullable(Of Decimal)
        Get
            Return Me._col_DiscountAmount
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_DiscountAmount.Equals(value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_DiscountAmount = value
                Me.SendPropertyChanged("col_DiscountAmount")
            End If
        End Set
    End Property

    Private _col_PriceTotal As Decimal

    ''' <summary>
    ''' Stored exactly as set; nothing in this class computes it from quantity, list price or the
    ''' discounts.
    ''' </summary>
    <Column(Storage:="_col_PriceTotal", DbType:="Decimal(18,2) NOT NULL")> _
    Public Property col_PriceTotal() As Decimal
        Get
            Return Me._col_PriceTotal
        End Get
        Set(ByVal value As Decimal)
            If Not (Me._col_PriceTotal = value) Then
                Me.SendPropertyChanging()
                Me._col_PriceTotal = value
                Me.SendPropertyChanged("col_PriceTotal")
            End If
        End Set
    End Property

    Private _tbl_InventoryOrderDeliveryDetails As EntitySet(Of tbl_InventoryOrderDeliveryDetail)

    ''' <summary>
    ''' LINQ to SQL fills this set with the delivery details whose
    ''' col_InventoryPurchaseOrderDetailID equals this line's col_ID.
    ''' </summary>
    <Association(Name:="tbl_InventoryPurchaseOrderDetail_tbl_InventoryOrderDeliveryDetail", Storage:="_tbl_InventoryOrderDeliveryDetails", ThisKey:="col_ID", OtherKey:="col_InventoryPurchaseOrderDetailID")> _
    Public Property tbl_InventoryOrderDeliveryDetails() As EntitySet(Of tbl_InventoryOrderDeliveryDetail)
        Get
            Return Me._tbl_InventoryOrderDeliveryDetails
        End Get
        Set(ByVal value As EntitySet(Of tbl_InventoryOrderDeliveryDetail))
            ' Assign replaces the contents of the existing set instead of swapping the set object,
            ' so the attach and detach callbacks wired in the constructor stay in effect.
            Me._tbl_InventoryOrderDeliveryDetails.Assign(value)
        End Set
    End Property

    Private _tbl_InventoryPurchaseOrder As EntityRef(Of tbl_InventoryPurchaseOrder)

    <Association(Name:="tbl_InventoryPurchaseOrder_tbl_InventoryPurchaseOrderDetail", Storage:="_tbl_InventoryPurchaseOrder", ThisKey:="col_OrderID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_InventoryPurchaseOrder() As tbl_InventoryPurchaseOrder
        Get
            Return Me._tbl_InventoryPurchaseOrder.Entity
        End Get
        Set(ByVal value As tbl_InventoryPurchaseOrder)
            Dim previousValue As tbl_InventoryPurchaseOrder = Me._tbl_InventoryPurchaseOrder.Entity
            ' Proceeds when the order really changes, or when the reference has never been loaded
            ' or assigned, so even a first assignment of Nothing marks the reference as assigned
            ' and locks the raw key.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_InventoryPurchaseOrder.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' The reference is cleared before this line leaves the old order's collection,
                    ' so if that removal calls back into this setter with Nothing, the check above
                    ' sees no change and stops instead of recursing.
                    Me._tbl_InventoryPurchaseOrder.Entity = Nothing
                    previousValue.tbl_InventoryPurchaseOrderDetails.Remove(Me)
                End If
                Me._tbl_InventoryPurchaseOrder.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryPurchaseOrderDetails.Add(Me)
                    ' The field is written directly because the col_OrderID setter would now
                    ' throw; for an order whose col_ID is 42 the key becomes 42, and assigning
                    ' Nothing sets it to 0.
                    Me._col_OrderID = value.col_ID
                Else
                    Me._col_OrderID = CType(Nothing, Integer)
                End If
                ' Only the reference name is reported here; no PropertyChanged is raised for
                ' col_OrderID even though its value changed.
                Me.SendPropertyChanged("tbl_InventoryPurchaseOrder")
            End If
        End Set
    End Property

    Private _tbl_InventoryUnit As EntityRef(Of tbl_InventoryUnit)

    <Association(Name:="tbl_InventoryUnit_tbl_InventoryPurchaseOrderDetail", Storage:="_tbl_InventoryUnit", ThisKey:="col_InventoryUnitID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_InventoryUnit() As tbl_InventoryUnit
        Get
            Return Me._tbl_InventoryUnit.Entity
        End Get
        Set(ByVal value As tbl_InventoryUnit)
            Dim previousValue As tbl_InventoryUnit = Me._tbl_InventoryUnit.Entity
            ' Same steps as the order reference: the unit reference and the unit's
            ' purchase-order-detail collection are updated together, and col_InventoryUnitID is
            ' set to the unit's col_ID, or 0 for Nothing.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_InventoryUnit.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_InventoryUnit.Entity = Nothing
                    previousValue.tbl_InventoryPurchaseOrderDetails.Remove(Me)
                End If
                Me._tbl_InventoryUnit.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryPurchaseOrderDetails.Add(Me)
                    Me._col_InventoryUnitID = value.col_ID
                Else
                    Me._col_InventoryUnitID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryUnit")
            End If
        End Set
    End Property
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The same shared args object is passed on every PropertyChanging raise, so that event carries
    ''' no property name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    Private Sub attach_tbl_InventoryOrderDeliveryDetails(ByVal entity As tbl_InventoryOrderDeliveryDetail)
        ' PropertyChanging is raised before the detail is linked, so change tracking can record
        ' this entity before the relationship changes; assigning the detail's reference then links
        ' it to this line.
        Me.SendPropertyChanging()
        entity.tbl_InventoryPurchaseOrderDetail = Me
    End Sub

    Private Sub detach_tbl_InventoryOrderDeliveryDetails(ByVal entity As tbl_InventoryOrderDeliveryDetail)
        ' Runs when a detail leaves this set; clearing its reference unlinks it from this line.
        Me.SendPropertyChanging()
        entity.tbl_InventoryPurchaseOrderDetail = Nothing
    End Sub
End Class
