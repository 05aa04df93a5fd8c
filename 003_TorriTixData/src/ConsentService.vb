' Passes consent definitions and per-customer consent responses between callers and the data
' layer, behind a lazily created singleton. Each operation calls a repository type directly
' through its full Torritix.Data name, so these methods never touch the two lazily built
' repository properties and keep no state between calls. Consent definitions can be listed,
' inserted (which returns the repository's Integer), updated and deleted. Customer consents can be
' listed per customer, answered with a ConsentResponse, inserted and searched.
Imports Torritix.Common.DevTypes

Public Class ConsentService

    Private Shared m_Instance As ConsentService
    Private m_CustomerConsentRepository As CustomerConsentRepository
    Private m_ConsentRepository As ConsentRepository

    Public Shared ReadOnly Property Instance() As ConsentService
        Get
            If m_Instance Is Nothing Then
                m_Instance = New ConsentService()
            End If
            Return m_Instance
        End Get
    End Property

    Protected ReadOnly Property CustomerConsentRepository() As CustomerConsentRepository
        Get
            If m_CustomerConsentRepository Is Nothing Then
                m_CustomerConsentRepository = New CustomerConsentRepository()
            End If
            Return m_CustomerConsentRepository
        End Get
    End Property

    Protected ReadOnly Property ConsentRepository() As ConsentRepository
        Get
            If m_ConsentRepository Is Nothing Then
                m_ConsentRepository = New ConsentRepository()
            End If
            Return m_ConsentRepository
        End Get
    End Property

#Region " Consents "

    Public Function GetConsents() As List(Of Consent)
        ' The Torritix.Data qualification is needed because inside this class ConsentRepository
        ' names the protected property, not the type.
        Return Torritix.Data.ConsentRepository.GetConsents()
    End Function

    Public Function InsertConsent(pConsent As Consent) As Integer
        Return Torritix.Data.ConsentRepository.InsertConsent(pConsent)
    End Function

    Public Sub UpdateConsent(pConsent As Consent)
        Torritix.Data.ConsentRepository.UpdateConsent(pConsent)
    End Sub

    Public Sub DeleteConsent(pConsentId As Integer)
        Torritix.Data.ConsentRepository.DeleteConsent(pConsentId)
    End Sub

#End Region

#Region " Customer Consents "

    Public Function GetCustomerConsents(pCustomerId As Integer) As List(Of CustomerConsent)
        ' The same qualification applies here: CustomerConsentRepository alone would resolve to
        ' the property declared above.
        Return Torritix.Data.CustomerConsentRepository.GetCustomerConsents(pCustomerId)
    End Function

    Public Sub UpdateCustomerConsent(pCustomerConsentId As Integer, pResponse As ConsentResponse)
        Torritix.Data.CustomerConsentRepository.UpdateCustomerConsent(pCustomerConsentId, pResponse)
    End Sub

    Public Sub InsertCustomerConsent(pCustomerConsent As CustomerConsent)
        Torritix.Data.CustomerConsentRepository.InsertCustomerConsent(pCustomerConsent)
    End Sub

    ''' <summary>
    ''' All five filters are nullable and passed on unchanged; the repository decides how a Nothing
    ''' filter is treated.
    ''' </summary>
    Public Function SearchCustomerConsents(pCustomerId As Integer?, pConsentId As Integer?, pResponse As Integer?, pDateFrom As Date?, pDateTo As Date?) As List(Of CustomerConsentSearchView)
        Return Torritix.Data.CustomerConsentRepository.SearchCustomerConsents(pCustomerId, pConsentId, pResponse, pDateFrom, pDateTo)
    End Function

#End Region

End Class
