''' <summary>
''' Reads and changes attachment template rows, with each method opening and disposing its own
''' TorriTixDataContext, so no context or tracked entity is shared between calls. Several read-only
''' queries switch off object tracking. The template update loads and edits the entity with tracking
''' on so SubmitChanges can write it. Delete and parent changes run SQL directly through
''' ExecuteCommand with numbered placeholders. IsTemplateRegistered and IsTemplateInUse report
''' whether journal attachment types or attachment data reference a template.
''' </summary>
Public Class PDFTemplateRepository

  Public Function GetTemplateDocument(pAttachmentTemplateId As Integer) As System.Data.Linq.Binary
    Dim vTemplate As System.Data.Linq.Binary
    Using vDataContext = New TorriTixDataContext
      vDataContext.ObjectTrackingEnabled = False
      ' FirstOrDefault yields Nothing when no template has this id, and the query runs before the
      ' context is disposed.
      vTemplate = (From t In vDataContext.tbl_AttachmentTemplates Where t.col_ID = pAttachmentTemplateId Select t.col_Template).FirstOrDefault
    End Using
    Return vTemplate
  End Function

  Public Function GetAttachmentTemplates() As List(Of AttachmentTemplate)
    Using vDataContext = New TorriTixDataContext
      vDataContext.ObjectTrackingEnabled = False
      ' The Group Join with DefaultIfEmpty is a left outer join: a template with no journal
      ' attachment type appears once, but one linked to two types appears twice. The j values are
      ' never projected, so those duplicates carry the same data, and each holds every linked type
      ' in JournalAttachmentTypeCompact.
      Return (From t In vDataContext.tbl_AttachmentTemplates
              Group Join k In vDataContext.tbl_JournalAttachmentTypes On t.col_ID Equals k.col_AttachmentTemplateID Into JournalAttachmentType = Group
              From j In JournalAttachmentType.DefaultIfEmpty
              Select New AttachmentTemplate With {.Id = t.col_ID, .Description = t.col_Description, _
                                                  .IsFolder = t.col_IsFolder, .IsPermanent = t.col_IsPermanent, .ParentId = t.col_ParentID, _
                                                  .Title = t.col_Title, .AttachBill = t.col_AttachBill, _
                                                  .AttachMedicalRecord = t.col_AttachMedicalRecord, .EmailActive = t.col_EmailActive, _
                                                  .EmailSupported = t.col_EmailSupported, _
                                                  .ServerSubmit = t.col_ServerSubmit, .ServerValidate = t.col_ServerValidate, _
                                                  .ServiceID = t.col_ServiceID, .SetReadOnlyOnSave = t.col_SetReadOnlyOnSave, _
                                                  .JournalAttachmentTypeCompact = (From f In t.tbl_JournalAttachmentTypes Select f.AsJournalAttachmentTypeCompact).ToList}).ToList
    End Using
  End Function

  Public Function GetActiveAttachmentTemplates() As List(Of AttachmentTemplate)
    Using vDataContext = New TorriTixDataContext
      Return (From t In vDataContext.tbl_AttachmentTemplates
              Where t.col_IsPermanent = False AndAlso _
              t.col_IsFolder = False AndAlso _
              t.tbl_JournalAttachmentTypes.Any(Function(j) j.tbl_JournalAttachmentTypeTranslations.Any(Function(h) h.col_Active))
            Select t.AsAttachmentTemplate).ToList
    End Using
  End Function

  Public Function IsTemplateRegistered(pId As Integer) As Boolean
    Using vDataContext = New TorriTixDataContext
      vDataContext.ObjectTrackingEnabled = False
      ' The column is nullable, so rows without a template id are excluded before comparing.
      Return (From f In vDataContext.tbl_JournalAttachmentTypes Where f.col_AttachmentTemplateID.HasValue AndAlso f.col_AttachmentTemplateID.Value = pId).Any
    End Using
  End Function

  Public Function IsTemplateInUse(pId As Integer) As Boolean
    Using vDataContext = New TorriTixDataContext
      ' An unknown id and a template with no attachment data both give False.
      Return vDataContext.tbl_AttachmentTemplates.Any(Function(f) f.col_ID = pId AndAlso f.tbl_AttachmentDatas.Any())
    End Using
  End Function

  Public Sub DeleteAttachmentTemplate(pId As Integer)
    Using vDataContext = New TorriTixDataContext
      ' ExecuteCommand sends pId as a parameter for {0}, and no entity is loaded first.
      vDataContext.ExecuteCommand("DELETE FROM tbl_AttachmentTemplate WHERE col_ID = {0}", pId)
    End Using
  End Sub

  Public Sub UpdateAttachmentTemplate(pId As Integer, pContent As System.Data.Linq.Binary)
    Using vDataContext = New TorriTixDataContext
      Dim vTemplate = (From f In vDataContext.tbl_AttachmentTemplates Where f.col_ID = pId).FirstOrDefault
      ' An unknown id leaves the database unchanged without reporting it.
      If vTemplate Is Nothing Then
        Exit Sub
      End If
      vTemplate.col_Template = pContent
      vDataContext.SubmitChanges()
    End Using
  End Sub

  Public Sub UpdateParent(pId As Integer, pParentId As Integer)
    Using vDatacontext = New TorriTixDataContext
      ' Argument order matters here: {0} takes the new parent and {1} the row being moved.
      vDatacontext.ExecuteCommand("UPDATE tbl_AttachmentTemplate SET col_ParentID = {0} WHERE col_ID = {1}", pParentId, pId)
    End Using
  End Sub

End Class
