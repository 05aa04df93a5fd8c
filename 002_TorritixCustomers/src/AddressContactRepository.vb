Imports Torritix.Data
Imports Torritix.Utility

''' <summary>
''' The contacts (tbl_ContactCustomer) of one address.
''' </summary>
Public Class AddressContactRepository
    Implements IDetailRepository(Of ContactView)

    ''' <summary>
    ''' Only this address's ID is used, read when FindAll runs.
    ''' </summary>
    Private m_Address As AddressView

    Public Sub New(pAddress As AddressView)
        m_Address = pAddress
    End Sub

    Public Function FindAll() As List(Of ContactView) Implements IDetailRepository(Of ContactView).FindAll
        Using db As New TorriTixDataContext
            ' Rows are ordered by contact id. The two integer flag columns become Booleans by
            ' testing against zero, so any non-zero value, for example 2, gives True.
            Return (From c In db.tbl_ContactCustomers
                    Where c.col_CustomerID = m_Address.ID
                    Order By c.col_ID
                    Select New ContactView With {.ID = c.col_ID, .AddressID = c.col_CustomerID, .ContactTypeID = c.col_ContactTypeID,
                        .Value = c.col_ContactValue, .Comment = c.col_Comment,
                        .DefaultValue = c.col_IsDefaultContactValue <> 0, .UseSMS = c.col_IsUsingSMS <> 0}).ToList
        End Using
    End Function

End Class
