Imports Torritix.Data
Imports Torritix.Security
Imports Torritix.Utility

''' <summary>
''' The contact log (tbl_CustomerContactLog) of one address, newest first.
''' </summary>
Public Class AddressContactLogRepository
    Implements IDetailRepository(Of ContactLogView)

    Private m_Address As AddressView

    Public Sub New(pAddress As AddressView)
        m_Address = pAddress
    End Sub

    Public Function FindAll() As List(Of ContactLogView) Implements IDetailRepository(Of ContactLogView).FindAll
        Using db As New TorriTixDataContext
            Dim rows = (From l In db.tbl_CustomerContactLogs Where l.col_CustomerID = m_Address.ID Order By l.col_RDate Descending).ToList
            Return rows.Select(Function(l) New ContactLogView With {.ID = l.col_ID, .DateCreated = l.col_RDate, .ContactTypeID = l.col_ContactTypeID,
                .ContactType = Translations.Instance.ContactLogTypes.GetValue(l.col_ContactTypeID), .Value = l.col_ContactValue,
                .Subject = l.col_Subject, .Text = l.col_Text}).ToList
        End Using
    End Function

    Public Sub Save(pEntity As ContactLogView) Implements IDetailRepository(Of ContactLogView).Save
        Using db As New TorriTixDataContext
            Dim log = db.tbl_CustomerContactLogs.FirstOrDefault(Function(l) l.col_ID = pEntity.ID)
            If log Is Nothing Then
                log = New tbl_CustomerContactLog With {.col_CustomerID = m_Address.ID, .col_RDate = Date.Now, .col_ResponsibleUserID = User.UserId}
                db.tbl_CustomerContactLogs.InsertOnSubmit(log)
            End If
            log.col_ContactTypeID = pEntity.ContactTypeID
            log.col_ContactValue = pEntity.Value
            log.col_Subject = pEntity.Subject
            log.col_Text = pEntity.Text
            log.col_UserID = User.UserId
            db.SubmitChanges()
            pEntity.ID = log.col_ID
            pEntity.DateCreated = log.col_RDate
        End Using
    End Sub

    Public Sub Delete(pEntity As ContactLogView) Implements IDetailRepository(Of ContactLogView).Delete
        Using db As New TorriTixDataContext
            Dim log = db.tbl_CustomerContactLogs.FirstOrDefault(Function(l) l.col_ID = pEntity.ID)
            If log IsNot Nothing Then
                db.tbl_CustomerContactLogs.DeleteOnSubmit(log)
                db.SubmitChanges()
            End If
        End Using
    End Sub

End Class
