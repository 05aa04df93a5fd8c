' Maps a row of dbo.tbl_InventorySupplierItem, which links an inventory item to a sale item and
' carries a default-sale-item flag and a user key. Each link is kept twice, as an integer key
' column and as an EntityRef. The reference setters copy the referenced col_ID into the key while
' moving this row between the parents' tbl_InventorySupplierItems collections. A key can only be
' changed directly before its matching reference has been loaded or assigned.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
<Table(Name:="dbo.tbl_InventorySupplierItem")> _
Public Class tbl_InventorySupplierItem
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Reused for every changing notification, so listeners are not told which property changes.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Both references start as default EntityRef values with nothing loaded, which lets the key
    ''' setters run until a reference is set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_InventoryItem = CType(Nothing, EntityRef(Of tbl_InventoryItem))
        Me._tbl_SaleItem = CType(Nothing, EntityRef(Of tbl_SaleItem))
    End Sub

#Region "Primitive Properties"
    ''' <summary>
    ''' Returns 0 for a new row until the insert brings back the identity through AutoSync.
    ''' </summary>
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

    Private _col_IsDefaultSaleItem As Boolean
    <Column(Storage:="_col_IsDefaultSaleItem", DbType:="Bit NOT NULL")> _
    Public Property col_IsDefaultSaleItem() As Boolean
        Get
            Return Me._col_IsDefaultSaleItem
        End Get
        Set(value As Boolean)
            ' Assigning the current flag value raises no events.
            If (Me._col_IsDefaultSaleItem <> value) Then
                Me.SendPropertyChanging()
                Me._col_IsDefaultSaleItem = value
                Me.SendPropertyChanged("col_IsDefaultSaleItem")
            End If
        End Set
    End Property

    Private _col_InventoryItemID As Integer
    <Column(Storage:="_col_InventoryItemID", DbType:="Int NOT NULL")> _
    Public Property col_InventoryItemID() As Integer
        Get
            Return Me._col_InventoryItemID
        End Get
        Set(value As Integer)
            If (Me._col_InventoryItemID <> value) Then
                ' Throws once tbl_InventoryItem holds a loaded or assigned entity, so assign the
                ' reference instead to change the item.
                If Me._tbl_InventoryItem.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_InventoryItemID = value
                Me.SendPropertyChanged("col_InventoryItemID")
            End If
        End Set
    End Property

    Private _col_SaleItemID As Integer
    <Column(Storage:="_col_SaleItemID", DbType:="Int NOT NULL")> _
    Public Property col_SaleItemID() As Integer
        Get
            Return Me._col_SaleItemID
        End Get
        Set(value As Integer)
            If (Me._col_SaleItemID <> value) Then
                ' Same rule for the sale item key and tbl_SaleItem.
                If Me._tbl_SaleItem.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_SaleItemID = value
                Me.SendPropertyChanged("col_SaleItemID")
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
    Private _tbl_InventoryItem As EntityRef(Of tbl_InventoryItem)

    <Association(Name:="tbl_InventoryItem_tbl_InventorySupplierItem", Storage:="_tbl_InventoryItem", ThisKey:="col_InventoryItemID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_InventoryItem() As tbl_InventoryItem
        Get
            Return Me._tbl_InventoryItem.Entity
        End Get
        Set(value As tbl_InventoryItem)
            Dim previousValue As tbl_InventoryItem = Me._tbl_InventoryItem.Entity
            ' Also proceeds when the reference has never been loaded or assigned, even if old and
            ' new are both Nothing, so the first assignment always sets the flag.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_InventoryItem.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (previousValue IsNot Nothing) Then
                    ' Clearing before Remove means a handler on the item's collection that sets
                    ' this property to Nothing re-enters and finds nothing to do.
                    Me._tbl_InventoryItem.Entity = Nothing
                    previousValue.tbl_InventorySupplierItems.Remove(Me)
                End If
                ' Storing the new entity before Add means a handler that assigns this property
                ' back to the same item finds it already set and returns.
                Me._tbl_InventoryItem.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_InventorySupplierItems.Add(Me)
                    ' The key is written to the field directly. For example, an item with col_ID 7
                    ' sets _col_InventoryItemID to 7 without a col_InventoryItemID event and
                    ' without the foreign-key exception.
                    Me._col_InventoryItemID = value.col_ID
                Else
                    ' Nothing assigned to an Integer stores 0, so clearing the item leaves the key
                    ' at 0.
                    Me._col_InventoryItemID = Nothing
                End If
                Me.SendPropertyChanged("tbl_InventoryItem")
            End If
        End Set
    End Property

    Private _tbl_SaleItem As EntityRef(Of tbl_SaleItem)

    <Association(Name:="tbl_SaleItem_tbl_InventorySupplierItem", Storage:="_tbl_SaleItem", ThisKey:="col_SaleItemID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_SaleItem() As tbl_SaleItem
        Get
            Return Me._tbl_SaleItem.Entity
        End Get
        Set(value As tbl_SaleItem)
            Dim previousValue As tbl_SaleItem = Me._tbl_SaleItem.Entity
            ' Same steps for the sale item: leave the old sale item's collection, join the new one
            ' and copy its col_ID into _col_SaleItemID, or 0 when cleared.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_SaleItem.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (previousValue IsNot Nothing) Then
                    Me._tbl_SaleItem.Entity = Nothing
                    previousValue.tbl_InventorySupplierItems.Remove(Me)
                End If
                Me._tbl_SaleItem.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_InventorySupplierItems.Add(Me)
                    Me._col_SaleItemID = value.col_ID
                Else
                    Me._col_SaleItemID = Nothing
                End If
                Me.SendPropertyChanged("tbl_SaleItem")
            End If
        End Set
    End Property
#End Region
#Region "INotifyPropertyChanging Members"
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

	Protected Overridable Sub SendPropertyChanging()
        ' Raised before any field changes, so change tracking can read the original values.
        If Not (Me.PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
#End Region
#Region "INotifyPropertyChanged Members"
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

	Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        ' Carries the changed property's name. The reference setters report only the reference
        ' name, not the key they also rewrite.
        If Not (Me.PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region
End Class
