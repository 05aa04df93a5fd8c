Imports Torritix.Data
Imports Torritix.Utility

''' <summary>
''' The contact log (tbl_CustomerContactLog) of one address, newest first.
''' </summary>
Public Class AddressContactLogRepository
    Implements IDetailRepository(Of ContactLogView)

    ''' <summary>
    ''' Only this address's ID is used, read when FindAll runs and matched against col_CustomerID.
    ''' </summary>
    Private m_Address As AddressView

    Public Sub New(pAddress As AddressView)
        m_Address = pAddress
    End Sub

    Public Function FindAll() As List(Of ContactLogView) Implements IDetailRepository(Of ContactLogView).FindAll
        Using db As New TorriTixDataContext
            ' The rows are materialised first, so the translation lookup and the building of
            ' ContactLogView objects run in memory. The newest col_RDate comes first.
            Dim rows = (From l In db.tbl_CustomerContactLogs Where l.col_CustomerID = m_Address.ID Order By l.col_RDate Descending).ToList
            Return rows.Select(Function(l) New ContactLogView With {.ID = l.col_ID, .DateCreated = l.col_RDate, .ContactTypeID = l.col_ContactTypeID,
                .ContactType = Translations.Instance.ContactLogTypes.GetValue(l.col_ContactTypeID), .Value = l.col_ContactValue,
                .Subject = l.col_Subject, .Text = l.col_Text}).ToList
        End Using
    End Function

End Class
