''' <summary>
''' Forwards a journal, price and event to billing storage behind a lazily created singleton;
''' Instance builds the service on first access and returns that same object afterwards.
''' </summary>
Public Class BillingService

    Private Shared m_Instance As BillingService
    Private m_BillRepository As BillingRepository

    Public Shared ReadOnly Property Instance() As BillingService
        Get
            If m_Instance Is Nothing Then
                m_Instance = New BillingService()
            End If
            Return m_Instance
        End Get
    End Property

    Protected ReadOnly Property BillRepository() As BillingRepository
        Get
            If m_BillRepository Is Nothing Then
                m_BillRepository = New BillingRepository()
            End If
            Return m_BillRepository
        End Get
    End Property

    Public Sub ApplyPriceToBill(pJournalId As Integer, pPriceId As Integer, pEvent As String)
        ' The call goes to the BillingRepository type, not the BillRepository property, so it
        ' never creates the cached repository.
        BillingRepository.ApplyPriceToBill(pJournalId, pPriceId, pEvent)
    End Sub

End Class
