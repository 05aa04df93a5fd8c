' Resolves a customer from a phone number through the contact-customer data layer, behind a lazily
' created singleton that also exposes an anonymization repository.
Imports Torritix.Common.DevTypes

Public Class CustomerService
    Private Shared m_Instance As CustomerService
    Private m_CustomerRepository As CustomerRepository
    Private m_ContactCustomerRepository As ContactCustomerRepository

    Public Shared ReadOnly Property Instance As CustomerService
        Get
            If m_Instance Is Nothing Then
                m_Instance = New CustomerService()
            End If
            Return m_Instance
        End Get
    End Property

    ''' <summary>
    ''' This auto-property initialiser creates one AnonymizationRepository with each CustomerService
    ''' instance, eagerly rather than on first use.
    ''' </summary>
    Public ReadOnly Property AnonymizationRepository As New AnonymizationRepository

    Protected ReadOnly Property ContactCustomerRepository() As ContactCustomerRepository
        Get
            If m_ContactCustomerRepository Is Nothing Then
                m_ContactCustomerRepository = New ContactCustomerRepository()
            End If
            Return m_ContactCustomerRepository
        End Get
    End Property

    Public Function GetByPhoneNumber(pPhoneNumber As String) As tbl_Customer
        ' Called on the type through its full name, because the bare name refers to the property
        ' above.
        Dim lContactCustomer = Torritix.Data.ContactCustomerRepository.GetByPhoneNumber(pPhoneNumber)
        ' Nothing is returned both when no contact matches and when the matched contact has no
        ' linked customer.
        If Not lContactCustomer Is Nothing AndAlso Not lContactCustomer.tbl_Customer Is Nothing Then
            Return lContactCustomer.tbl_Customer
        End If
        Return Nothing
    End Function


End Class
