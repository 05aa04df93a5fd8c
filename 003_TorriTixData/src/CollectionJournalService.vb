' Exposes collection-journal lookups filtered by a CollectionType behind a lazily created
' singleton service. Both queries go through the CollectionJournalRepository property, so the
' first call creates one repository that later calls reuse. One query returns the full journal
' rows, and the other returns an integer-keyed map of names for the same type.
Imports Torritix.Common.DevTypes

Public Class CollectionJournalService

    Private Shared m_Instance As CollectionJournalService
    Private m_CollectionJournalRepository As CollectionJournalRepository

    Public Shared ReadOnly Property Instance() As CollectionJournalService
        Get
            If m_Instance Is Nothing Then
                m_Instance = New CollectionJournalService()
            End If
            Return m_Instance
        End Get
    End Property

    ''' <summary>
    ''' Inside this class the bare name CollectionJournalRepository means this property, which hides
    ''' the type of the same name.
    ''' </summary>
    Protected ReadOnly Property CollectionJournalRepository() As CollectionJournalRepository
        Get
            If m_CollectionJournalRepository Is Nothing Then
                m_CollectionJournalRepository = New CollectionJournalRepository()
            End If
            Return m_CollectionJournalRepository
        End Get
    End Property

    Public Function GetCollectionJournalsByCollectionType(pType As CollectionType) As List(Of tbl_CollectionJournal)
        Return Me.CollectionJournalRepository.GetCollectionJournalsByCollectionType(pType)
    End Function

    Public Function GetCollectionJournalNamesByCollectionType(pType As CollectionType) As Dictionary(Of Integer, String)
        Return Me.CollectionJournalRepository.GetCollectionJournalNamesByCollectionType(pType)
    End Function

End Class
