Imports System.Data.Linq
Imports Torritix.Interop
Partial Public Class TorriTixDataContext
    Inherits DataContext


    ''' <summary>
    ''' This class either gets or saves the current content
    ''' of a standard letter to/from disk 
    ''' 
    ''' Note: Never ever save current objects of this class
    ''' </summary>

    Partial Public NotInheritable Class RichTextTemplateContent
        Implements IDisposable

        Private m_TemplateContentTemplateId As Int32

        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Me.Context = DbContext
        End Sub
        Public Property TemplateContentTemplateId As Integer
            Get
                Return m_TemplateContentTemplateId
            End Get
            Set(ByVal value As Integer)
                m_TemplateContentTemplateId = value
            End Set
        End Property

        Public Function GetTemplateContentEmptyTemplate() As String
            Return My.Settings.Torritix_StandardTextEmptyContentTemplate

        End Function

        Public Function GetTemplateContents() As IEnumerable(Of tbl_RTFTemplateContent)
            Return (
                From c In Me.Context.tbl_RTFTemplateContents
                Join m In Me.Context.tbl_RTFTemplateMetaDatas
                On c.col_ID Equals m.col_ContentID
                Select c
            ).AsEnumerable
        End Function
    End Class
End Class
