Imports System.Data.Linq
Imports System.Data.Linq.Mapping

Partial Public Class tbl_User

    ''' <summary>
    ''' Movements match this user through their col_RecipientUser column. The add callback sets each
    ''' movement's tbl_User to this user, and the remove callback clears it.
    ''' </summary>
    Private _tbl_InventoryMovements As EntitySet(Of tbl_InventoryMovement) = New EntitySet(Of tbl_InventoryMovement)(Sub(e) e.tbl_User = Me, Sub(e) e.tbl_User = Nothing)
    <Association(Name:="tbl_User_tbl_InventoryMovement", Storage:="_tbl_InventoryMovements", ThisKey:="col_ID", OtherKey:="col_RecipientUser")>
    Public Property tbl_InventoryMovements As EntitySet(Of tbl_InventoryMovement)
        Get
            ' If the field is Nothing, the getter builds a new set with the same callbacks, so
            ' callers never receive Nothing. The other two properties use the same guard.
            If _tbl_InventoryMovements Is Nothing Then _tbl_InventoryMovements = New EntitySet(Of tbl_InventoryMovement)(Sub(e) e.tbl_User = Me, Sub(e) e.tbl_User = Nothing)
            Return _tbl_InventoryMovements
        End Get
        Set(value As EntitySet(Of tbl_InventoryMovement))
            ' The setter uses the property rather than the field, so the guard above has run
            ' before Assign swaps in the new members.
            Me.tbl_InventoryMovements.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Contact addresses match this user through col_UserID.
    ''' </summary>
    Private _tbl_ContactAddresses As EntitySet(Of tbl_ContactAddress) = New EntitySet(Of tbl_ContactAddress)(Sub(e) e.tbl_User = Me, Sub(e) e.tbl_User = Nothing)
    <Association(Name:="tbl_User_tbl_ContactAddress", Storage:="_tbl_ContactAddresses", ThisKey:="col_ID", OtherKey:="col_UserID")>
    Public Property tbl_ContactAddresses As EntitySet(Of tbl_ContactAddress)
        Get
            If _tbl_ContactAddresses Is Nothing Then _tbl_ContactAddresses = New EntitySet(Of tbl_ContactAddress)(Sub(e) e.tbl_User = Me, Sub(e) e.tbl_User = Nothing)
            Return _tbl_ContactAddresses
        End Get
        Set(value As EntitySet(Of tbl_ContactAddress))
            Me.tbl_ContactAddresses.Assign(value)
        End Set
    End Property

    Private _tbl_InventoryWarehouses As EntitySet(Of tbl_InventoryWarehouse) = New EntitySet(Of tbl_InventoryWarehouse)(Sub(e) e.tbl_User = Me, Sub(e) e.tbl_User = Nothing)
    ''' <summary>
    ''' Warehouses match through col_ResponsibleUserID, so this set lists the warehouses whose
    ''' responsible user is this row. The three sets compare three different child columns against
    ''' the same col_ID.
    ''' </summary>
    <Association(Name:="tbl_User_tbl_InventoryWarehouse", Storage:="_tbl_InventoryWarehouses", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_InventoryWarehouses As EntitySet(Of tbl_InventoryWarehouse)
        Get
            If _tbl_InventoryWarehouses Is Nothing Then _tbl_InventoryWarehouses = New EntitySet(Of tbl_InventoryWarehouse)(Sub(e) e.tbl_User = Me, Sub(e) e.tbl_User = Nothing)
            Return _tbl_InventoryWarehouses
        End Get
        Set(value As EntitySet(Of tbl_InventoryWarehouse))
            Me.tbl_InventoryWarehouses.Assign(value)
        End Set
    End Property
End Class
