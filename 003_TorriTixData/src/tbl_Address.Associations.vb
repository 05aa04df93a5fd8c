Imports System.Data.Linq
Imports System.Data.Linq.Mapping

Partial Public Class tbl_Address

    ''' <summary>
    ''' Contact-address rows whose col_AddressID equals this address's col_ID. When a row is added,
    ''' the first callback points its tbl_Address at this address; when one is removed, the second
    ''' clears it to Nothing.
    ''' </summary>
    Private _tbl_ContactAddresses As EntitySet(Of tbl_ContactAddress) = New EntitySet(Of tbl_ContactAddress)(Sub(e) e.tbl_Address = Me, Sub(e) e.tbl_Address = Nothing)
    <Association(Name:="tbl_Address_tbl_ContactAddress", Storage:="_tbl_ContactAddresses", ThisKey:="col_ID", OtherKey:="col_AddressID")>
    Public Property tbl_ContactAddresses As EntitySet(Of tbl_ContactAddress)
        Get
            ' Rebuilds the set with the same callbacks if the field is ever Nothing, so the getter
            ' never hands back Nothing.
            If _tbl_ContactAddresses Is Nothing Then _tbl_ContactAddresses = New EntitySet(Of tbl_ContactAddress)(Sub(e) e.tbl_Address = Me, Sub(e) e.tbl_Address = Nothing)
            Return _tbl_ContactAddresses
        End Get
        Set(value As EntitySet(Of tbl_ContactAddress))
            Me.tbl_ContactAddresses.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Joins on the same column pair as tbl_ContactAddresses. Its callbacks set or clear the row's
    ''' tbl_Address1 instead of tbl_Address.
    ''' </summary>
    Private _tbl_ContactAddresses1 As EntitySet(Of tbl_ContactAddress) = New EntitySet(Of tbl_ContactAddress)(Sub(e) e.tbl_Address1 = Me, Sub(e) e.tbl_Address1 = Nothing)
    <Association(Name:="tbl_Address_tbl_ContactAddress1", Storage:="_tbl_ContactAddresses1", ThisKey:="col_ID", OtherKey:="col_AddressID")>
    Public Property tbl_ContactAddresses1 As EntitySet(Of tbl_ContactAddress)
        Get
            If _tbl_ContactAddresses1 Is Nothing Then _tbl_ContactAddresses1 = New EntitySet(Of tbl_ContactAddress)(Sub(e) e.tbl_Address1 = Me, Sub(e) e.tbl_Address1 = Nothing)
            Return _tbl_ContactAddresses1
        End Get
        Set(value As EntitySet(Of tbl_ContactAddress))
            Me.tbl_ContactAddresses1.Assign(value)
        End Set
    End Property
End Class
