Imports System.Data.Linq
Imports System.Data.Linq.Mapping

Partial Public Class tbl_Customer

    ''' <summary>
    ''' Child mail-merge rows whose col_CustomerID equals this col_ID. Adding a row to the set runs
    ''' the first callback, which points its tbl_Customer back here. Removing a row runs the second
    ''' callback, which clears it.
    ''' </summary>
    Private _tbl_MailMergeCustomers As EntitySet(Of tbl_MailMergeCustomer) = New EntitySet(Of tbl_MailMergeCustomer)(Sub(e) e.tbl_Customer = Me, Sub(e) e.tbl_Customer = Nothing)
    <Association(Name:="tbl_Customer_tbl_MailMergeCustomer", Storage:="_tbl_MailMergeCustomers", ThisKey:="col_ID", OtherKey:="col_CustomerID")>
    Public Property tbl_MailMergeCustomers As EntitySet(Of tbl_MailMergeCustomer)
        Get
            ' Rebuilds the set with the same callbacks when the field is Nothing, so the setter,
            ' which goes through this getter, always has a set to Assign into.
            If _tbl_MailMergeCustomers Is Nothing Then _tbl_MailMergeCustomers = New EntitySet(Of tbl_MailMergeCustomer)(Sub(e) e.tbl_Customer = Me, Sub(e) e.tbl_Customer = Nothing)
            Return _tbl_MailMergeCustomers
        End Get
        Set(value As EntitySet(Of tbl_MailMergeCustomer))
            Me.tbl_MailMergeCustomers.Assign(value)
        End Set
    End Property
End Class
