Imports System.Data.Linq
Imports System.Data.Linq.Mapping

Partial Public Class tbl_ZipCode

    ''' <summary>
    ''' Made with add and remove callbacks. Adding a warehouse to this set points its tbl_ZipCode at
    ''' this row, and removing one sets it to Nothing, so both sides of the link stay in step.
    ''' </summary>
    Private _tbl_InventoryWarehouses As EntitySet(Of tbl_InventoryWarehouse) = New EntitySet(Of tbl_InventoryWarehouse)(Sub(e) e.tbl_ZipCode = Me, Sub(e) e.tbl_ZipCode = Nothing)
    ''' <summary>
    ''' A warehouse belongs to this set when its col_PostalCode equals this row's col_ID.
    ''' </summary>
    <Association(Name:="tbl_ZipCode_tbl_InventoryWarehouse", Storage:="_tbl_InventoryWarehouses", ThisKey:="col_ID", OtherKey:="col_PostalCode")>
    Public Property tbl_InventoryWarehouses As EntitySet(Of tbl_InventoryWarehouse)
        Get
            If _tbl_InventoryWarehouses Is Nothing Then _tbl_InventoryWarehouses = New EntitySet(Of tbl_InventoryWarehouse)(Sub(e) e.tbl_ZipCode = Me, Sub(e) e.tbl_ZipCode = Nothing)
            Return _tbl_InventoryWarehouses
        End Get
        Set(value As EntitySet(Of tbl_InventoryWarehouse))
            ' Assign refills the existing set with value's items through the callbacks above; it
            ' does not swap in the set object that was passed.
            Me.tbl_InventoryWarehouses.Assign(value)
        End Set
    End Property
End Class
