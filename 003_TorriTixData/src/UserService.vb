' Serves user data as one shared instance and forwards each call to one of two repositories. Each
' repository is created on first use of its property and then reused for the instance's lifetime.
' User lookups and settings go to UserRepository; contact credentials go to ContactUserRepository.
Imports Torritix.Common.DevTypes
Imports System.Xml.Linq

Public Class UserService
    Private Shared m_Instance As UserService

    Private m_ContactUserRepository As ContactUserRepository
    Private m_UserRepository As UserRepository

    ''' <summary>
    ''' Creates the service on first access and returns that same object afterwards.
    ''' </summary>
    Public Shared ReadOnly Property Instance() As UserService
        Get
            If m_Instance Is Nothing Then
                m_Instance = New UserService()
            End If
            Return m_Instance
        End Get
    End Property

    ''' <summary>
    ''' Creates the repository when first needed and keeps it in m_ContactUserRepository.
    ''' </summary>
    Protected ReadOnly Property ContactUserRepository() As ContactUserRepository
        Get
            If (Me.m_ContactUserRepository Is Nothing) Then Me.m_ContactUserRepository = New ContactUserRepository()
            Return Me.m_ContactUserRepository
        End Get
    End Property

    Protected ReadOnly Property UserRepository() As UserRepository
        Get
            If (Me.m_UserRepository Is Nothing) Then Me.m_UserRepository = New UserRepository()
            Return Me.m_UserRepository
        End Get
    End Property

    Public Function GetResponsibleUsers() As List(Of UserDetails)
        Return UserRepository.ResponsibleUsers()
    End Function

    Public Sub AddPyramidionCredentials(pContactType As Integer, pValue As String)
        ContactUserRepository.AddPyramidionCredentials(pContactType, pValue)
    End Sub

    ''' <summary>
    ''' Stores an XML settings element under the key; GetUserSettings reads it back by the same key.
    ''' </summary>
    Public Sub SetUserSettings(pKey As String, pValue As XElement)
        UserRepository.SetUserSettings(pKey, pValue)
    End Sub

    Public Function GetUserSettings(pKey As String) As XElement
        Return UserRepository.GetUserSettings(pKey)
    End Function

End Class
