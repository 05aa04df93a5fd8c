Imports System.Data.Linq
Imports System.Data.Linq.Mapping

Partial Public Class tbl_Account

    ''' <summary>
    ''' The callbacks run when an item is added to or removed from the set, and they set or clear
    ''' that item's tbl_Account so both ends agree.
    ''' </summary>
    Private _tbl_InventoryItems As EntitySet(Of tbl_InventoryItem) = New EntitySet(Of tbl_InventoryItem)(Sub(e) e.tbl_Account = Me, Sub(e) e.tbl_Account = Nothing)
    <Association(Name:="tbl_Account_tbl_InventoryItem", Storage:="_tbl_InventoryItems", ThisKey:="col_ID", OtherKey:="col_AccountID")>
    Public Property tbl_InventoryItems As EntitySet(Of tbl_InventoryItem)
        Get
            ' Rebuilt with the same callbacks if the field is Nothing, so the getter never returns
            ' Nothing.
            If _tbl_InventoryItems Is Nothing Then _tbl_InventoryItems = New EntitySet(Of tbl_InventoryItem)(Sub(e) e.tbl_Account = Me, Sub(e) e.tbl_Account = Nothing)
            Return _tbl_InventoryItems
        End Get
        Set(value As EntitySet(Of tbl_InventoryItem))
            ' Assign replaces the contents but keeps this set instance and its callbacks.
            Me.tbl_InventoryItems.Assign(value)
        End Set
    End Property
End Class
