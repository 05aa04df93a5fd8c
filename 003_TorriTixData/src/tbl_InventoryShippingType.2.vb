' Maps a row of dbo.tbl_InventoryShippingType, which holds a shipping method name and a user key,
' and exposes the purchase orders whose col_ShipViaID equals its col_ID. The constructor builds
' the EntitySet with attach and detach handlers. Adding or removing an order through the set
' therefore also rewrites that order's tbl_InventoryShippingType reference. The scalar setters
' follow the compare, notify, store, notify pattern.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
Imports System.Data.Linq

<Table(Name:="dbo.tbl_InventoryShippingType")> _
Public Class tbl_InventoryShippingType
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared across all instances, so changing notifications never name the property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

#Region "Primitive Properties"
    Public Overrides Function GetID() As Integer
		Return Me.col_ID
    End Function
    Private _col_ID As Integer
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
		Get
            Return Me._col_ID
		End Get
		Set(value As Integer)
            If (Me._col_ID <> value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    Private _col_ShipVia As String
    <Column(Storage:="_col_ShipVia", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_ShipVia() As String
        Get
            Return Me._col_ShipVia
        End Get
        Set(value As String)
            If Not String.Equals(Me._col_ShipVia, value) Then
                Me.SendPropertyChanging()
                Me._col_ShipVia = value
                Me.SendPropertyChanged("col_ShipVia")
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
    Private _tbl_InventoryPurchaseOrders As EntitySet(Of tbl_InventoryPurchaseOrder)

    ''' <summary>
    ''' There is no IsForeignKey here because this side is the parent: the set is filled from orders
    ''' whose col_ShipViaID matches this col_ID.
    ''' </summary>
    <Association(Name:="tbl_InventoryShippingType_tbl_InventoryPurchaseOrder", Storage:="_tbl_InventoryPurchaseOrders", ThisKey:="col_ID", OtherKey:="col_ShipViaID")> _
    Public Property tbl_InventoryPurchaseOrders() As EntitySet(Of tbl_InventoryPurchaseOrder)
        Get
            Return Me._tbl_InventoryPurchaseOrders
        End Get
        Set(value As EntitySet(Of tbl_InventoryPurchaseOrder))
            ' Assign replaces the set's contents with the items of value rather than swapping the
            ' set object, so the attach and detach handlers run for the orders added and removed.
            Me._tbl_InventoryPurchaseOrders.Assign(value)
        End Set
    End Property
#End Region
#Region "Attachment Handlers"
    Public Sub New()
        MyBase.New()
        ' The set must exist before any property access, and the two delegates bind it to this
        ' instance's handlers below.
        Me._tbl_InventoryPurchaseOrders = New EntitySet(Of tbl_InventoryPurchaseOrder)(New Action(Of tbl_InventoryPurchaseOrder)(AddressOf Me.attach_tbl_InventoryPurchaseOrders), New Action(Of tbl_InventoryPurchaseOrder)(AddressOf Me.detach_tbl_InventoryPurchaseOrders))
    End Sub

    Private Sub attach_tbl_InventoryPurchaseOrders(entity As tbl_InventoryPurchaseOrder)
        Me.SendPropertyChanging()
        ' Pointing the order back at this shipping type lets the order's own setter update its
        ' side of the link. SendPropertyChanging first tells listeners that this parent is
        ' changing.
        entity.tbl_InventoryShippingType = Me
    End Sub

    Private Sub detach_tbl_InventoryPurchaseOrders(entity As tbl_InventoryPurchaseOrder)
        Me.SendPropertyChanging()
        ' Clearing the order's reference when it leaves the set keeps both sides of the link
        ' consistent.
        entity.tbl_InventoryShippingType = Nothing
    End Sub
#End Region
#Region "INotifyPropertyChanging Members"
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

	Protected Overridable Sub SendPropertyChanging()
        ' Raised only when at least one handler is attached.
        If Not (Me.PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
#End Region
#Region "INotifyPropertyChanged Members"
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

	Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If Not (Me.PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region
End Class
