' Exposes journal operations as one shared object: setting the active EOC rate, adding general and
' one-time charges, and selecting journals for mass mail. Every public method forwards its
' arguments unchanged to a single JournalRepository and returns that repository's result. The
' repository is created on first use through the protected property. All callers that go through
' Instance therefore share it. No method here depends on another having been called first.
Imports Torritix.Common

''' <summary>
''' Service class for Tbl_Journal
''' </summary>
Public Class JournalService

    ''' <summary>
    ''' Singleton instance
    ''' </summary>
    Private Shared mInstance As JournalService

    ''' <summary>
    ''' Creates the service on the first read and returns that same object on every later read.
    ''' </summary>
    Public Shared ReadOnly Property Instance() As JournalService
        Get
            If mInstance Is Nothing Then
                mInstance = New JournalService
            End If
            Return mInstance
        End Get
    End Property

    ''' <summary>
    ''' Underlying repository object
    ''' </summary>
    Private mJournalRepository As JournalRepository
    ''' <summary>
    ''' The repository is built only when a method first needs it and is then reused for the life of
    ''' this service.
    ''' </summary>
    Protected ReadOnly Property JournalRepository As JournalRepository
        Get
            If mJournalRepository Is Nothing Then
                mJournalRepository = New JournalRepository
            End If
            Return mJournalRepository
        End Get
    End Property
    ''' <summary>
    ''' A Nothing rate id is passed to the repository as Nothing; what that means for the journal is
    ''' decided there.
    ''' </summary>
    Public Sub SetActiveEOCRateId(ByVal pJournalId As Integer, ByVal pEOCRateId As Integer?)
        JournalRepository.SetActiveEOCRateId(pJournalId, pEOCRateId)
    End Sub
    ''' <summary>
    ''' The registration date and responsible user are passed through unchanged; the repository
    ''' decides which charges apply.
    ''' </summary>
    Public Sub AddApplicableGeneralAndOneTimeCharges(ByVal pJournalId As Integer, ByVal pRegistrationDate As Date, ByVal pResponsibleUserId As Integer)
        JournalRepository.AddApplicableGeneralAndOneTimeCharges(pJournalId, pRegistrationDate, pResponsibleUserId)
    End Sub
    Public Sub AddApplicableEOCOneTimeCharges(ByVal pJournalId As Integer, ByVal pRegistrationDate As Date, ByVal pResponsibleUserId As Integer)
        JournalRepository.AddApplicableEOCOneTimeCharges(pJournalId, pRegistrationDate, pResponsibleUserId)
    End Sub
    ''' <summary>
    ''' The list is handed over as given, so the caller still holds the same list object the
    ''' repository receives.
    ''' </summary>
    Public Sub AddOneTimeCharges(ByVal pJournalId As Integer, ByVal pOneTimeCharges As List(Of EOCRate))
        JournalRepository.AddOneTimeCharges(pJournalId, pOneTimeCharges)
    End Sub
    ''' <summary>
    ''' Get the journals for the Mass mail function
    ''' </summary>
    Public Function GetJournalsForMassMail() As List(Of JournalsForMassMail)
        Return JournalRepository.GetJournalsForMassMail()
    End Function
    ''' <summary>
    ''' The id list and both active-search flags are forwarded unchanged, so their meaning is set by
    ''' the repository query.
    ''' </summary>
    Public Function GetJournalsForMassMailWithConsents(pList As List(Of Integer), pSearchActiveCustomer As Integer, pSearchActiveAnimal As Integer) As List(Of JournalsForMassMail)
        Return JournalRepository.GetJournalsForMassMailWithConsents(pList, pSearchActiveCustomer, pSearchActiveAnimal)
    End Function
End Class
