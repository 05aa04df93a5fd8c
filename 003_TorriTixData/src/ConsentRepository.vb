' Reads, inserts, updates and deletes consent definitions through LINQ to SQL, and each shared
' method opens and disposes its own TorriTixDataContext. The read also reports whether any
' customer consent refers to each consent. Insert and update stamp the modified date and UserId.
Imports Torritix.Security.User

Public Class ConsentRepository

    Public Shared Function GetConsents() As List(Of Consent)
        Using db As New TorriTixDataContext()
            ' The group join works as a left join to customer consents, and IsUsed is True when at
            ' least one customer consent references the consent.
            Dim consents = From c In db.tbl_Consents
                       Group Join cc In db.tbl_CustomerConsents On
                           c.col_ID Equals cc.col_ConsentID
                           Into ConsentGroup = Group
                           From d In ConsentGroup.DefaultIfEmpty()
                           Select New Consent With {
                           .Id = c.col_ID,
                           .Title = c.col_Title,
                           .Content = c.col_Content,
                           .AcceptancePrompt = c.col_AcceptancePrompt,
                           .Active = c.col_Active,
                           .IsUsed = ConsentGroup.Any()
                           }
            ' The left join yields one row per referencing customer consent, and Distinct merges
            ' them. Without it, a consent with three acceptances would appear three times.
            Return consents.Distinct().ToList()
        End Using
    End Function

    Public Shared Function InsertConsent(pConsent As Consent) As Integer
        Using db As New TorriTixDataContext
            ' New consents always get the type Manual, and the created and modified dates are both
            ' set to the current time.
            Dim dbConsent As New tbl_Consent() With {
                .col_Type = "Manual",
                .col_Title = pConsent.Title,
                .col_Content = pConsent.Content,
                .col_AcceptancePrompt = pConsent.AcceptancePrompt,
                .col_ModifiedDate = Date.Now,
                .col_CreatedDate = Date.Now,
                .col_UserID = UserId,
                .col_Active = pConsent.Active
            }
            db.tbl_Consents.InsertOnSubmit(dbConsent)
            db.SubmitChanges()

            ' The Id is read after SubmitChanges, which fills in the key generated by the
            ' database.
            Return dbConsent.col_ID
        End Using
    End Function

    Public Shared Sub UpdateConsent(pConsent As Consent)
        Using db As New TorriTixDataContext
            ' An unknown Id leaves item as Nothing, so the assignments below throw. col_Type and
            ' col_CreatedDate are left unchanged.
            Dim item = (From f In db.tbl_Consents
                        Where f.col_ID = pConsent.Id).FirstOrDefault()

            item.col_Title = pConsent.Title
            item.col_Content = pConsent.Content
            item.col_AcceptancePrompt = pConsent.AcceptancePrompt
            item.col_ModifiedDate = Date.Now
            item.col_UserID = UserId
            item.col_Active = pConsent.Active

            db.SubmitChanges()
        End Using
    End Sub

    Public Shared Sub DeleteConsent(pConsentId As Integer)
        Using db As New TorriTixDataContext
            ' An unknown Id gives Nothing, and DeleteOnSubmit rejects it with an exception.
            Dim item = (From f In db.tbl_Consents
                        Where f.col_ID = pConsentId).FirstOrDefault()

            db.tbl_Consents.DeleteOnSubmit(item)

            db.SubmitChanges()
        End Using
    End Sub

End Class
