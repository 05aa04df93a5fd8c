' Declares a nested template metadata helper that is bound to a caller-supplied
' TorriTixDataContext and holds a private filtered list of template metadata rows.
Imports System.Transactions
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Torritix.Data.TorriTixDataContext.RichText.RichTextPermissions
Imports Torritix.SdSubscriberVectors.Data
Imports Torritix.Utility.AuditTrailUtility
Imports Torritix.Utility
Imports Torritix.Security
Imports System.Runtime.Remoting.Messaging
Imports DevExpress.XtraRichEdit.Model
Imports DevExpress.XtraRichEdit
Imports System.Data.Linq


Partial Public Class TorriTixDataContext
  Inherits System.Data.Linq.DataContext

#Region " Template Meta Data Class "

  Partial Public NotInheritable Class RichTextTemplateMetaData
    Implements IDisposable

    ' Private Variable zur Erkennung der redundanten Aufrufe


    Private vFilteredTemplateList As List(Of tbl_RTFTemplateMetaData)


    ''' <summary>
    ''' Stores the caller's context by reference, so the rows it tracks or queues here are written
    ''' only when that same DataContext calls SubmitChanges.
    ''' </summary>
    Public Sub New(ByVal DbContext As TorriTixDataContext)
      Me.Context = DbContext
    End Sub

  End Class

#End Region


End Class
