Imports Torritix.Data
Imports Torritix.Security
Imports Torritix.Utility

''' <summary>
''' The contacts (tbl_ContactCustomer) of one address.
''' </summary>
Public Class AddressContactRepository
    Implements IDetailRepository(Of ContactView)

    Private m_Address As AddressView

    Public Sub New(pAddress As AddressView)
        m_Address = pAddress
    End Sub

    Public Function FindAll() As List(Of ContactView) Implements IDetailRepository(Of ContactView).FindAll
        Using db As New TorriTixDataContext
            Return (From c In db.tbl_ContactCustomers
                    Where c.col_CustomerID = m_Address.ID
                    Order By c.col_ID
                    Select New ContactView With {.ID = c.col_ID, .AddressID = c.col_CustomerID, .ContactTypeID = c.col_ContactTypeID,
                        .Value = c.col_ContactValue, .Comment = c.col_Comment,
                        .DefaultValue = c.col_IsDefaultContactValue <> 0, .UseSMS = c.col_IsUsingSMS <> 0}).ToList
        End Using
    End Function

    Public Sub Save(pEntity As ContactView) Implements IDetailRepository(Of ContactView).Save
        Using db As New TorriTixDataContext
            Dim contact = db.tbl_ContactCustomers.FirstOrDefault(Function(c) c.col_ID = pEntity.ID)
            If contact Is Nothing Then
                contact = New tbl_ContactCustomer With {.col_CustomerID = m_Address.ID}
                db.tbl_ContactCustomers.InsertOnSubmit(contact)
            End If
            contact.col_ContactTypeID = pEntity.ContactTypeID
            contact.col_ContactValue = pEntity.Value
            contact.col_Comment = pEntity.Comment
            contact.col_IsDefaultContactValue = If(pEntity.DefaultValue, 1, 0)
            contact.col_IsUsingSMS = If(pEntity.UseSMS, 1, 0)
            contact.col_UserID = User.UserId
            db.SubmitChanges()
            pEntity.ID = contact.col_ID
            pEntity.AddressID = contact.col_CustomerID
        End Using
    End Sub

    Public Sub Delete(pEntity As ContactView) Implements IDetailRepository(Of ContactView).Delete
        Using db As New TorriTixDataContext
            Dim contact = db.tbl_ContactCustomers.FirstOrDefault(Function(c) c.col_ID = pEntity.ID)
            If contact IsNot Nothing Then
                db.tbl_ContactCustomers.DeleteOnSubmit(contact)
                db.SubmitChanges()
            End If
        End Using
    End Sub

End Class
