Imports System.Data.Linq
Imports System.Data.Linq.Mapping

Partial Public Class tbl_AccountClient

    ''' <summary>
    ''' Adding a category sets its tbl_AccountClient to this client, and removing it sets that to
    ''' Nothing, so both ends stay in step without a separate assignment.
    ''' </summary>
    Private _tbl_InventoryItemCategories As EntitySet(Of tbl_InventoryItemCategory) = New EntitySet(Of tbl_InventoryItemCategory)(Sub(e) e.tbl_AccountClient = Me, Sub(e) e.tbl_AccountClient = Nothing)
    ''' <summary>
    ''' A category belongs to the client whose col_ID equals its col_AccountingEntityID; the other
    ''' three sets below use the same key pair.
    ''' </summary>
    <Association(Name:="tbl_AccountClient_tbl_InventoryItemCategory", Storage:="_tbl_InventoryItemCategories", ThisKey:="col_ID", OtherKey:="col_AccountingEntityID")>
    Public Property tbl_InventoryItemCategories As EntitySet(Of tbl_InventoryItemCategory)
        Get
            ' Recreated with the same callbacks when the field is Nothing, so callers always get a
            ' usable set.
            If _tbl_InventoryItemCategories Is Nothing Then _tbl_InventoryItemCategories = New EntitySet(Of tbl_InventoryItemCategory)(Sub(e) e.tbl_AccountClient = Me, Sub(e) e.tbl_AccountClient = Nothing)
            Return _tbl_InventoryItemCategories
        End Get
        Set(value As EntitySet(Of tbl_InventoryItemCategory))
            ' Assign swaps in the contents of value and keeps this set instance, so the add and
            ' remove callbacks stay attached.
            Me.tbl_InventoryItemCategories.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Settings rows are linked by the same col_AccountingEntityID column and kept in step by the
    ''' same pair of callbacks.
    ''' </summary>
    Private _tbl_InventorySettingsByAccountingEntities As EntitySet(Of tbl_InventorySettingsByAccountingEntity) = New EntitySet(Of tbl_InventorySettingsByAccountingEntity)(Sub(e) e.tbl_AccountClient = Me, Sub(e) e.tbl_AccountClient = Nothing)
    <Association(Name:="tbl_AccountClient_tbl_InventorySettingsByAccountingEntity", Storage:="_tbl_InventorySettingsByAccountingEntities", ThisKey:="col_ID", OtherKey:="col_AccountingEntityID")>
    Public Property tbl_InventorySettingsByAccountingEntities As EntitySet(Of tbl_InventorySettingsByAccountingEntity)
        Get
            ' The same fallback as the category set: it is never returned as Nothing.
            If _tbl_InventorySettingsByAccountingEntities Is Nothing Then _tbl_InventorySettingsByAccountingEntities = New EntitySet(Of tbl_InventorySettingsByAccountingEntity)(Sub(e) e.tbl_AccountClient = Me, Sub(e) e.tbl_AccountClient = Nothing)
            Return _tbl_InventorySettingsByAccountingEntities
        End Get
        Set(value As EntitySet(Of tbl_InventorySettingsByAccountingEntity))
            Me.tbl_InventorySettingsByAccountingEntities.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Inventory items hang off both the account and the accounting entity; this set covers the
    ''' col_AccountingEntityID side only.
    ''' </summary>
    Private _tbl_InventoryItems As EntitySet(Of tbl_InventoryItem) = New EntitySet(Of tbl_InventoryItem)(Sub(e) e.tbl_AccountClient = Me, Sub(e) e.tbl_AccountClient = Nothing)
    <Association(Name:="tbl_AccountClient_tbl_InventoryItem", Storage:="_tbl_InventoryItems", ThisKey:="col_ID", OtherKey:="col_AccountingEntityID")>
    Public Property tbl_InventoryItems As EntitySet(Of tbl_InventoryItem)
        Get
            ' This getter falls back in the same way as the sets above it.
            If _tbl_InventoryItems Is Nothing Then _tbl_InventoryItems = New EntitySet(Of tbl_InventoryItem)(Sub(e) e.tbl_AccountClient = Me, Sub(e) e.tbl_AccountClient = Nothing)
            Return _tbl_InventoryItems
        End Get
        Set(value As EntitySet(Of tbl_InventoryItem))
            Me.tbl_InventoryItems.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Warehouses follow the same pattern: the callbacks set or clear tbl_AccountClient on each
    ''' warehouse added or removed.
    ''' </summary>
    Private _tbl_InventoryWarehouses As EntitySet(Of tbl_InventoryWarehouse) = New EntitySet(Of tbl_InventoryWarehouse)(Sub(e) e.tbl_AccountClient = Me, Sub(e) e.tbl_AccountClient = Nothing)
    <Association(Name:="tbl_AccountClient_tbl_InventoryWarehouse", Storage:="_tbl_InventoryWarehouses", ThisKey:="col_ID", OtherKey:="col_AccountingEntityID")>
    Public Property tbl_InventoryWarehouses As EntitySet(Of tbl_InventoryWarehouse)
        Get
            If _tbl_InventoryWarehouses Is Nothing Then _tbl_InventoryWarehouses = New EntitySet(Of tbl_InventoryWarehouse)(Sub(e) e.tbl_AccountClient = Me, Sub(e) e.tbl_AccountClient = Nothing)
            Return _tbl_InventoryWarehouses
        End Get
        Set(value As EntitySet(Of tbl_InventoryWarehouse))
            ' The contents are replaced in place, so anyone holding the old set reference still
            ' sees the new items.
            Me.tbl_InventoryWarehouses.Assign(value)
        End Set
    End Property
End Class
