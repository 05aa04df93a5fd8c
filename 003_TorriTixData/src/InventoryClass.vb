' Three LINQ to SQL entity classes map an inventory notification, an order delivery and a delivery
' detail row to their tables, with each column held in a private field behind a property. Every
' column setter raises PropertyChanging before writing and PropertyChanged after, so the change
' tracker can snapshot the old values. Foreign-key ids are kept in step with EntityRef
' associations: when the related object is set, its col_ID is copied into the key field, and
' setting the key directly is refused once a related object is loaded or assigned. A delivery owns
' an EntitySet of details whose attach and detach callbacks set or clear each detail's back
' reference, so both sides of the link stay consistent whichever side is changed.
Imports System.ComponentModel
Imports System.Data.Linq

''' <summary>
''' Entity for one notification row; besides the mapped columns it has two unmapped helpers, Read
''' and Subject, that exist only in memory.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_InventoryNotification")> _
Public Class tbl_InventoryNotification

    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    ''' <summary>
    ''' One shared instance is reused for every PropertyChanging event, and its empty property name
    ''' means no particular property is named.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Not mapped to a column; it is a Boolean view over the unread count stored in
    ''' col_UnreadIncidences.
    ''' </summary>
    Public Property Read As Boolean
        Get
            ' The Integer count is compared with False, which becomes zero, so Read is True only
            ' when there are no unread incidences; a count of 3 gives False.
            Return col_UnreadIncidences = False
        End Get
        Set(ByVal value As Boolean)
            ' Setting True zeroes the count; setting False only bumps a zero count to 1, so a
            ' count of 3 stays 3 rather than being reset.
            If value Then
                col_UnreadIncidences = 0
            ElseIf col_UnreadIncidences = 0 Then
                col_UnreadIncidences = 1
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unmapped text that starts as an empty string, so it is never Nothing unless a caller assigns
    ''' Nothing.
    ''' </summary>
    Public Property Subject As String = String.Empty

    ''' <summary>
    ''' Implements the base class's GetID by returning the database identity key.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Resetting the EntityRef to its default leaves it with no loaded or assigned value, which the
    ''' key and association setters below check.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_InventoryUnit = Nothing
    End Sub

    ''' <summary>
    ''' The database generates the identity value, and AutoSync OnInsert reads it back into _col_ID
    ''' after the insert; until then it stays 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Events fire only on a real change, so assigning the same value again does not mark
            ' the entity as modified.
            If ((Me._col_ID = value) _
                        = False) Then
                ' Changing must be raised before the field is written so the change tracker can
                ' capture the original value first.
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UnreadIncidences", DbType:="Int NOT NULL")> _
    Public Property col_UnreadIncidences() As Integer
        Get
            Return Me._col_UnreadIncidences
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_UnreadIncidences = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_UnreadIncidences = value
                Me.SendPropertyChanged("col_UnreadIncidences")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LastIncidentDate", DbType:="DateTime NOT NULL")> _
    Public Property col_LastIncidentDate() As Date
        Get
            Return Me._col_LastIncidentDate
        End Get
        Set(ByVal value As Date)
            If ((Me._col_LastIncidentDate = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_LastIncidentDate = value
                Me.SendPropertyChanged("col_LastIncidentDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TotalIncidences", DbType:="Int NOT NULL")> _
    Public Property col_TotalIncidences() As Integer
        Get
            Return Me._col_TotalIncidences
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_TotalIncidences = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_TotalIncidences = value
                Me.SendPropertyChanged("col_TotalIncidences")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Type", DbType:="Int NOT NULL")> _
    Public Property col_Type() As Integer
        Get
            Return Me._col_Type
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_Type = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_Type = value
                Me.SendPropertyChanged("col_Type")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable key to the inventory unit; Nothing means the notification is linked to no unit.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InventoryUnitID", DbType:="Int")> _
    Public Property col_InventoryUnitID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_InventoryUnitID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If (Me._col_InventoryUnitID.Equals(value) = False) Then
                ' Once the unit reference is loaded or assigned, changing the raw id would
                ' disagree with it, so this throws; change the tbl_InventoryUnit property instead.
                If Me._tbl_InventoryUnit.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_InventoryUnitID = value
                Me.SendPropertyChanged("col_InventoryUnitID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull False marks the column as required, and the database column is limited to 300
    ''' characters.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Notification", DbType:="NVarChar(300) NOT NULL", CanBeNull:=False)> _
    Public Property col_Notification() As String
        Get
            Return Me._col_Notification
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals compares ordinally and accepts Nothing on either side, so
            ' Nothing to Nothing is no change.
            If (String.Equals(Me._col_Notification, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Notification = value
                Me.SendPropertyChanged("col_Notification")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Foreign-key side of the link to tbl_InventoryUnit through col_InventoryUnitID; DeleteRule
    ''' records that deleting a unit cascades to its notifications in the schema.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryUnit_tbl_InventoryNotification", Storage:="_tbl_InventoryUnit", ThisKey:="col_InventoryUnitID", OtherKey:="col_ID", IsForeignKey:=True, DeleteRule:="CASCADE")> _
    Public Property tbl_InventoryUnit() As tbl_InventoryUnit
        Get
            Return Me._tbl_InventoryUnit.Entity
        End Get
        Set(ByVal value As tbl_InventoryUnit)
            Dim previousValue As tbl_InventoryUnit = Me._tbl_InventoryUnit.Entity
            ' The setter proceeds when the object differs, or when the reference was never loaded,
            ' so a first assignment of Nothing still marks the reference as assigned.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_InventoryUnit.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The old unit is unlinked from this side before it is removed from its
                ' collection, so any call back into this setter finds no previous value to remove
                ' again.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_InventoryUnit.Entity = Nothing
                    previousValue.tbl_InventoryNotifications.Remove(Me)
                End If
                ' The reference is stored before it is added to the new unit's collection, so a
                ' call back from that collection sees the same object and does nothing.
                Me._tbl_InventoryUnit.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryNotifications.Add(Me)
                    ' The key is copied from the parent's col_ID; a unit not yet inserted still
                    ' has col_ID 0 at this point.
                    Me._col_InventoryUnitID = value.col_ID
                Else
                    ' Clearing the unit also clears the nullable key, leaving the notification
                    ' unlinked.
                    Me._col_InventoryUnitID = CType(Nothing, Global.System.Nullable(Of Integer))
                End If
                ' Only the association name is reported, even though the key field changed as
                ' well.
                Me.SendPropertyChanged("tbl_InventoryUnit")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

#Region " Private Properties and Variables"
    Private _col_ID As Integer
    Private _col_UnreadIncidences As Integer
    Private _col_LastIncidentDate As Date
    Private _col_TotalIncidences As Integer
    Private _col_Type As Integer
    Private _col_InventoryUnitID As Global.System.Nullable(Of Integer)
    Private _col_Notification As String
    Private _tbl_InventoryUnit As Global.System.Data.Linq.EntityRef(Of tbl_InventoryUnit)
#End Region
    ''' <summary>
    ''' The hidden PropertyChangingEvent field holds the subscribers, so the event is raised only
    ''' when there are any.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()

        If ((Me.PropertyChangingEvent) _
                              IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new argument object is built on each call because it carries the name of the property that
    ''' changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)

        If ((Me.PropertyChangedEvent) _
                              IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class


''' <summary>
''' Entity for one delivery against a purchase order, which owns the detail lines received in it.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_InventoryOrderDelivery")> _
Public Class tbl_InventoryOrderDelivery
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' The detail set is given this object's attach and detach callbacks, so adding or removing a
    ''' detail sets or clears that detail's back reference.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_InventoryOrderDeliveryDetails = New EntitySet(Of tbl_InventoryOrderDeliveryDetail)(AddressOf Me.attach_tbl_InventoryOrderDeliveryDetails, AddressOf Me.detach_tbl_InventoryOrderDeliveryDetails)
        ' Leaves the purchase order reference empty so the col_OrderID setter can be used until an
        ' order is assigned.
        Me._tbl_InventoryPurchaseOrder = Nothing
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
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

    ''' <summary>
    ''' Nullable key to the purchase order; Nothing means the delivery is tied to no order.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_OrderID", DbType:="Int")> _
    Public Property col_OrderID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_OrderID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If (Me._col_OrderID.Equals(value) = False) Then
                ' Throws once the order reference is loaded or assigned, so the raw id cannot
                ' disagree with it; set tbl_InventoryPurchaseOrder instead.
                If Me._tbl_InventoryPurchaseOrder.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_OrderID = value
                Me.SendPropertyChanged("col_OrderID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Date", DbType:="DateTime NOT NULL")> _
    Public Property col_Date() As Date
        Get
            Return Me._col_Date
        End Get
        Set(ByVal value As Date)
            If ((Me._col_Date = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_Date = value
                Me.SendPropertyChanged("col_Date")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Memo", DbType:="NVarChar(MAX)")> _
    Public Property col_Memo() As String
        Get
            Return Me._col_Memo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Memo, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Memo = value
                Me.SendPropertyChanged("col_Memo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain nullable column with no association, so it can be set at any time without the
    ''' foreign-key check.
    ''' </summary>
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

    ''' <summary>
    ''' Collection side of the link to the details, joined on this col_ID and each detail's
    ''' col_DeliveryID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryOrderDelivery_tbl_InventoryOrderDeliveryDetail", Storage:="_tbl_InventoryOrderDeliveryDetails", ThisKey:="col_ID", OtherKey:="col_DeliveryID")> _
    Public Property tbl_InventoryOrderDeliveryDetails() As EntitySet(Of tbl_InventoryOrderDeliveryDetail)
        Get
            Return Me._tbl_InventoryOrderDeliveryDetails
        End Get
        Set(ByVal value As EntitySet(Of tbl_InventoryOrderDeliveryDetail))
            ' Assign replaces the contents of the existing set rather than the field itself, so
            ' the attach and detach callbacks stay wired.
            Me._tbl_InventoryOrderDeliveryDetails.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Foreign-key side of the link to the purchase order; it follows the same unlink, store, add
    ''' and copy-key order as the unit association above.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryPurchaseOrder_tbl_InventoryOrderDelivery", Storage:="_tbl_InventoryPurchaseOrder", ThisKey:="col_OrderID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_InventoryPurchaseOrder() As tbl_InventoryPurchaseOrder
        Get
            Return Me._tbl_InventoryPurchaseOrder.Entity
        End Get
        Set(ByVal value As tbl_InventoryPurchaseOrder)
            Dim previousValue As tbl_InventoryPurchaseOrder = Me._tbl_InventoryPurchaseOrder.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_InventoryPurchaseOrder.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The reference is cleared before removing this delivery from the old order's
                ' collection, so a call back into this setter does not repeat the removal.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_InventoryPurchaseOrder.Entity = Nothing
                    previousValue.tbl_InventoryOrderDeliveries.Remove(Me)
                End If
                Me._tbl_InventoryPurchaseOrder.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryOrderDeliveries.Add(Me)
                    Me._col_OrderID = value.col_ID
                Else
                    ' Detaching from the order sets col_OrderID to Nothing instead of leaving the
                    ' old id behind.
                    Me._col_OrderID = CType(Nothing, Global.System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_InventoryPurchaseOrder")
            End If
        End Set
    End Property

#Region " Private Properties and Variables"
    Private _col_ID As Integer
    Private _col_OrderID As Global.System.Nullable(Of Integer)
    Private _col_Date As Date
    Private _col_Memo As String
    Private _col_UserID As Global.System.Nullable(Of Integer)
    Private _tbl_InventoryOrderDeliveryDetails As Global.System.Data.Linq.EntitySet(Of tbl_InventoryOrderDeliveryDetail)
    Private _tbl_InventoryPurchaseOrder As Global.System.Data.Linq.EntityRef(Of tbl_InventoryPurchaseOrder)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
#End Region
    ''' <summary>
    ''' Raised before any field write and from the attach and detach callbacks, so the tracker sees
    ''' this delivery as about to change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()

        If ((Me.PropertyChangingEvent) _
                              IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)

        If ((Me.PropertyChangedEvent) _
                              IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Called by the EntitySet when a detail is added; setting the detail's reference runs its
    ''' setter, which also copies this col_ID into the detail's col_DeliveryID.
    ''' </summary>
    Private Sub attach_tbl_InventoryOrderDeliveryDetails(ByVal entity As tbl_InventoryOrderDeliveryDetail)
        Me.SendPropertyChanging()
        entity.tbl_InventoryOrderDelivery = Me
    End Sub

    ''' <summary>
    ''' Called when a detail is removed from the set; clearing its reference makes the detail's
    ''' setter set col_DeliveryID to 0.
    ''' </summary>
    Private Sub detach_tbl_InventoryOrderDeliveryDetails(ByVal entity As tbl_InventoryOrderDeliveryDetail)
        Me.SendPropertyChanging()
        entity.tbl_InventoryOrderDelivery = Nothing
    End Sub
End Class

''' <summary>
''' Entity for one received line, linking a delivery to the purchase order detail it fulfils, with
''' the quantity received.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_InventoryOrderDeliveryDetail")> _
Public Class tbl_InventoryOrderDeliveryDetail
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Both references start empty, so either key can be set directly until its association is
    ''' loaded or assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_InventoryOrderDelivery = Nothing
        Me._tbl_InventoryPurchaseOrderDetail = Nothing
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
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

    ''' <summary>
    ''' Required key to the delivery; unlike the nullable keys above it cannot hold Nothing and
    ''' falls back to 0 when unlinked.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DeliveryID", DbType:="Int NOT NULL")> _
    Public Property col_DeliveryID() As Integer
        Get
            Return Me._col_DeliveryID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_DeliveryID = value) _
                        = False) Then
                ' Throws once the delivery reference is loaded or assigned, keeping the id and the
                ' reference in step.
                If Me._tbl_InventoryOrderDelivery.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_DeliveryID = value
                Me.SendPropertyChanged("col_DeliveryID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required key to the purchase order detail, guarded in the same way against disagreeing with
    ''' a loaded reference.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InventoryPurchaseOrderDetailID", DbType:="Int NOT NULL")> _
    Public Property col_InventoryPurchaseOrderDetailID() As Integer
        Get
            Return Me._col_InventoryPurchaseOrderDetailID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_InventoryPurchaseOrderDetailID = value) _
                        = False) Then
                If Me._tbl_InventoryPurchaseOrderDetail.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_InventoryPurchaseOrderDetailID = value
                Me.SendPropertyChanged("col_InventoryPurchaseOrderDetailID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_QuantityReceived", DbType:="Int NOT NULL")> _
    Public Property col_QuantityReceived() As Integer
        Get
            Return Me._col_QuantityReceived
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_QuantityReceived = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_QuantityReceived = value
                Me.SendPropertyChanged("col_QuantityReceived")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Optional note limited to 50 characters in the database.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Memo", DbType:="NVarChar(50)")> _
    Public Property col_Memo() As String
        Get
            Return Me._col_Memo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Memo, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Memo = value
                Me.SendPropertyChanged("col_Memo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Foreign-key side of the link to the delivery; the delivery's attach and detach callbacks
    ''' call this setter when the detail set changes.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryOrderDelivery_tbl_InventoryOrderDeliveryDetail", Storage:="_tbl_InventoryOrderDelivery", ThisKey:="col_DeliveryID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_InventoryOrderDelivery() As tbl_InventoryOrderDelivery
        Get
            Return Me._tbl_InventoryOrderDelivery.Entity
        End Get
        Set(ByVal value As tbl_InventoryOrderDelivery)
            Dim previousValue As tbl_InventoryOrderDelivery = Me._tbl_InventoryOrderDelivery.Entity
            ' On a call back from the delivery's set, the previous and new values are already
            ' equal and the reference is assigned, so the setter does nothing and the call chain
            ' stops.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_InventoryOrderDelivery.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The reference is cleared before Remove because Remove runs the delivery's detach
                ' callback, which sets this property to Nothing and, finding no previous value,
                ' returns at once.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_InventoryOrderDelivery.Entity = Nothing
                    previousValue.tbl_InventoryOrderDeliveryDetails.Remove(Me)
                End If
                ' The new delivery is stored before Add, so the attach callback's assignment of
                ' the same delivery is seen as no change.
                Me._tbl_InventoryOrderDelivery.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryOrderDeliveryDetails.Add(Me)
                    Me._col_DeliveryID = value.col_ID
                Else
                    ' With no delivery, the non-nullable key becomes 0; a detail removed from its
                    ' delivery keeps col_DeliveryID 0 until it is linked again.
                    Me._col_DeliveryID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryOrderDelivery")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Foreign-key side of the link to the purchase order detail, joined on
    ''' col_InventoryPurchaseOrderDetailID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryPurchaseOrderDetail_tbl_InventoryOrderDeliveryDetail", Storage:="_tbl_InventoryPurchaseOrderDetail", ThisKey:="col_InventoryPurchaseOrderDetailID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_InventoryPurchaseOrderDetail() As tbl_InventoryPurchaseOrderDetail
        Get
            Return Me._tbl_InventoryPurchaseOrderDetail.Entity
        End Get
        Set(ByVal value As tbl_InventoryPurchaseOrderDetail)
            Dim previousValue As tbl_InventoryPurchaseOrderDetail = Me._tbl_InventoryPurchaseOrderDetail.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_InventoryPurchaseOrderDetail.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The old detail is unlinked from this side first, so a call back from its
                ' collection finds no previous value.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_InventoryPurchaseOrderDetail.Entity = Nothing
                    previousValue.tbl_InventoryOrderDeliveryDetails.Remove(Me)
                End If
                Me._tbl_InventoryPurchaseOrderDetail.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryOrderDeliveryDetails.Add(Me)
                    ' The id is taken from the purchase order detail, which is still 0 if that row
                    ' has not been inserted yet.
                    Me._col_InventoryPurchaseOrderDetailID = value.col_ID
                Else
                    ' Clearing the association sets the non-nullable key to 0 rather than Nothing.
                    Me._col_InventoryPurchaseOrderDetailID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryPurchaseOrderDetail")
            End If
        End Set
    End Property

#Region " Private Properties and Variables"
    Private _col_ID As Integer
    Private _col_DeliveryID As Integer
    Private _col_InventoryPurchaseOrderDetailID As Integer
    Private _col_QuantityReceived As Integer
    Private _col_Memo As String
    Private _tbl_InventoryOrderDelivery As Global.System.Data.Linq.EntityRef(Of tbl_InventoryOrderDelivery)
    Private _tbl_InventoryPurchaseOrderDetail As Global.System.Data.Linq.EntityRef(Of tbl_InventoryPurchaseOrderDetail)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
#End Region
    ''' <summary>
    ''' Raised before each field write with the shared empty-name arguments, so listeners are told
    ''' only that some property is about to change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()

        If ((Me.PropertyChangingEvent) _
                              IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Reports the changed property by name; for the two associations this is the association name,
    ''' not the key column.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)

        If ((Me.PropertyChangedEvent) _
                              IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
