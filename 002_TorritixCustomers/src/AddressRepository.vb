' Lists, deletes and saves customer rows whose type is 1, mapped to AddressView objects, with
' every call opening and disposing its own TorriTixDataContext. Delete shows a warning and leaves
' the data unchanged when contact log entries or referrals point at the customer. Otherwise it
' removes the customer's contact rows along with the customer. Save inserts or updates the
' customer, then inserts or updates each typed contact, copying generated IDs back onto the views.
' Both Delete and Save raise ChangeNotification once their changes are submitted.
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq
Imports Torritix.Security
Imports Torritix.Data
Imports Torritix.Utility
Imports Torritix.Common.Resources
Imports Torritix.Common.Bll
Imports System.Windows.Forms

Public Class AddressRepository
    Implements IRootRepository(Of AddressView)

    Public Function FindAll() As List(Of AddressView) Implements IRootRepository(Of AddressView).FindAll
        Using db As New TorriTixDataContext
            ' The Order By runs in the database, and then the list is sorted again in memory by
            ' name, ignoring case, using the enterprise country's culture. Anonymized customers
            ' are excluded, but inactive ones are kept.
            Return _
                (From a In db.tbl_Customers
                 Where a.col_CustomerType = 1 And a.col_Anonymized = False
                 Order By a.col_Customer Ascending
                 Select New AddressView() With {
                    .ID = a.col_ID,
                    .Name = a.col_Customer,
                    .VisitAddress = a.col_Address,
                    .ZipCode = a.tbl_ZipCode.col_ZipCode,
                    .ZipCodeID = a.tbl_ZipCode.col_ID,
                    .Comment = a.col_Comment,
                    .Inactive = a.col_IsInActive
                }).ToList.OrderBy(Function(c) c.Name, StringComparer.Create(CountryCultureInfo.GetCurrentCultureInfo(AppConfig.Settings.Enterprise.CountryCode), True)).ToList
        End Using
    End Function

    Public Sub Delete(pEntity As AddressView) Implements IRootRepository(Of AddressView).Delete

        Using db As New TorriTixDataContext

            Dim record As tbl_Customer =
                (From e In db.tbl_Customers
                 Where e.col_ID = pEntity.ID
                 Select e).FirstOrDefault

            ' An unknown ID returns silently without raising ChangeNotification.
            If (record Is Nothing) Then
                Return
            End If

            ' Both dependency checks run before anything is marked for deletion, so a blocked
            ' delete changes nothing and raises no event.
            If (From cl In db.tbl_CustomerContactLogs
                Where cl.col_CustomerID = pEntity.ID
                Select cl).FirstOrDefault IsNot Nothing Then

                MessageBox.Show(StringsRes.CannotDeleteWhenContactLogPost, LanguageLib.AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Return
            End If

            If (From r In db.tbl_Referrals
                Where r.col_AddressID = pEntity.ID
                Select r).FirstOrDefault IsNot Nothing Then

                MessageBox.Show(StringsRes.CannotDeleteWhenReferralConnected, LanguageLib.AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Return
            End If

            Dim contacts =
                (From cc In db.tbl_ContactCustomers
                 Where cc.col_CustomerID = pEntity.ID
                 Select cc)

            ' The query is deferred and never Nothing, so the loop simply runs zero times when the
            ' customer has no contacts.
            If (contacts IsNot Nothing) Then

                For Each contact In contacts
                    db.tbl_ContactCustomers.DeleteOnSubmit(contact)
                Next

            End If

            db.tbl_Customers.DeleteOnSubmit(record)

            ' This single submit removes the contacts and the customer together.
            db.SubmitChanges()
            RaiseEvent ChangeNotification(Me, New RepositoryEvent With {
                .Model = pEntity,
                .Action = RepositoryEventType.Delete
            })

        End Using

    End Sub

    Public Sub Save(pEntity As AddressView) Implements IRootRepository(Of AddressView).Save
        If pEntity Is Nothing Then
            Throw New ArgumentException("pView")
        End If

        Using db As New TorriTixDataContext()
            Dim record As tbl_Customer =
                (From e In db.tbl_Customers
                 Where e.col_ID = pEntity.ID
                 Select e).FirstOrDefault

            ' An ID with no matching row, such as 0 on a new view, produces an insert with
            ' customer type 1.
            If (record Is Nothing) Then
                record = New tbl_Customer
                record.col_CustomerType = 1
                db.tbl_Customers.InsertOnSubmit(record)
            End If

            record.col_Address = pEntity.VisitAddress
            record.col_ZipCodeID = pEntity.ZipCodeID
            record.col_Comment = pEntity.Comment
            ' The current user's ID is stamped on both inserts and updates.
            record.col_UserID = User.UserId
            record.col_IsInActive = pEntity.Inactive
            record.col_Customer = pEntity.Name
            db.SubmitChanges()

            ' After SubmitChanges the record holds the database-generated key, so a new view
            ' receives its real ID here.
            pEntity.ID = record.col_ID
            If record.tbl_ZipCode IsNot Nothing Then
                pEntity.ZipCode = record.tbl_ZipCode.col_ZipCode
            End If

            ' Every contact gets the customer ID, including contacts that the next loop skips.
            For Each c As ContactView In pEntity.Contacts
                c.AddressID = record.col_ID
            Next

            For Each c As ContactView In pEntity.Contacts

                ' Contacts without a contact type are neither inserted nor updated, and their ID
                ' stays as it was.
                If (c.ContactTypeID = 0) Then
                    Continue For
                End If

                Dim contactId As Integer = c.ID
                Dim contact As tbl_ContactCustomer =
                (From e In db.tbl_ContactCustomers
                 Where e.col_ID = contactId
                 Select e).FirstOrDefault

                If (contact Is Nothing) Then
                    contact = New tbl_ContactCustomer
                    contact.col_CustomerID = c.AddressID
                    db.tbl_ContactCustomers.InsertOnSubmit(contact)
                End If

                contact.col_Comment = c.Comment
                contact.col_ContactValue = c.Value
                contact.col_IsUsingSMS = If(c.UseSMS, 1, 0)
                contact.col_IsDefaultContactValue = If(c.DefaultValue, 1, 0)
                ' If no contact type has this ID, the reference is set to Nothing.
                contact.tbl_ContactType =
                (From e As tbl_ContactType In db.tbl_ContactTypes
                 Where e.col_ID = c.ContactTypeID
                 Select e).FirstOrDefault

                ' Submitting once per contact makes each new row's generated ID available on the
                ' next line. The customer was already committed, so a failure here leaves the
                ' customer and any earlier contacts saved.
                db.SubmitChanges()
                c.ID = contact.col_ID
            Next

        End Using

        ' The event is raised after the context is disposed, using the view with its updated IDs.
        RaiseEvent ChangeNotification(Me, New RepositoryEvent With {
            .Model = pEntity,
            .Action = RepositoryEventType.Save
        })

    End Sub

    Public Event ChangeNotification(sender As Object, pEvent As RepositoryEvent) Implements IRootRepository(Of AddressView).ChangeNotification
End Class
