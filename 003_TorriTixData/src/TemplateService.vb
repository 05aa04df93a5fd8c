' Gives one shared access point for journal templates: rich-text template text looked up by
' template type, and PDF attachment templates. Attachment templates can be listed, checked for
' registration or use, updated, reparented or deleted. Each method forwards its arguments
' unchanged to one of two repositories, both held by the single instance.
Imports Torritix.Common
Imports System.Data.Linq

''' <summary>
''' Service provider for Journal template
''' </summary>
Public Class TemplateService
    ''' <summary>
    ''' Singleton instance
    ''' </summary>
    Private Shared m_Instance As TemplateService

    ''' <summary>
    ''' The auto-property initializers run when the service is constructed, so both repositories
    ''' exist from the first read of Instance on, not just on first use.
    ''' </summary>
    Private Property RTFTemplateRepository As New RTFTemplateRepository
    Private Property PDFTemplateRepository As New PDFTemplateRepository

    ''' <summary>
    ''' Built on the first read and returned unchanged on every later read.
    ''' </summary>
    Public Shared ReadOnly Property Instance() As TemplateService
        Get
            If (m_Instance Is Nothing) Then
                m_Instance = New TemplateService()
            End If
            Return m_Instance
        End Get
    End Property

    Public Function GetRTFTemplateText(ByVal pTemplateType As Common.DevTypes.RichTextTemplate) As String
        Return RTFTemplateRepository.GetTemplateText(pTemplateType)
    End Function
    ''' <summary>
    ''' Returns the stored document as a LINQ to SQL Binary, exactly as the repository supplies it.
    ''' </summary>
    Public Function GetPDFTemplateDocument(ByVal pAttachmentTemplateId As Integer) As Binary
        Return PDFTemplateRepository.GetTemplateDocument(pAttachmentTemplateId)
    End Function
    Public Function GetAttachmentTemplates() As List(Of AttachmentTemplate)
        Return PDFTemplateRepository.GetAttachmentTemplates()
    End Function
    Public Function GetActiveAttachmentTemplates() As List(Of AttachmentTemplate)
        Return PDFTemplateRepository.GetActiveAttachmentTemplates()
    End Function
    ''' <summary>
    ''' This method makes no IsTemplateInUse or IsTemplateRegistered check itself; any such check is
    ''' up to the caller before deleting.
    ''' </summary>
    Public Sub DeleteAttachmentTemplate(ByVal pId As Integer)
        PDFTemplateRepository.DeleteAttachmentTemplate(pId)
    End Sub
    Public Sub UpdateAttachmentTemplate(ByVal pId As Integer, ByVal pContent As Binary)
        PDFTemplateRepository.UpdateAttachmentTemplate(pId, pContent)
    End Sub
    Public Function IsTemplateRegistered(ByVal pId As Integer) As Boolean
        Return PDFTemplateRepository.IsTemplateRegistered(pId)
    End Function
    Public Function IsTemplateInUse(ByVal pId As Integer) As Boolean
        Return PDFTemplateRepository.IsTemplateInUse(pId)
    End Function
    ''' <summary>
    ''' Both ids are forwarded unchanged; the repository applies the new parent to the template.
    ''' </summary>
    Public Sub UpdateParent(ByVal pId As Integer, ByVal pParentId As Integer)
        PDFTemplateRepository.UpdateParent(pId, pParentId)
    End Sub
End Class
