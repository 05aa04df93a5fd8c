' Creates journal attachment rows and looks them up by ID or by type and ref ID, all through the
' m_DbContext given at construction. Every lookup and the insert use that one context, so the new
' row and the rows it links to are tracked together and saved by a single SubmitChanges.
Imports System.Runtime.CompilerServices
Imports System.Data.Linq

Imports System

Partial Public Class TorriTixDataContext
    Inherits DataContext

    Partial Public NotInheritable Class JournalAttachment

        Public Sub New(ByVal pDbContext As TorriTixDataContext)
            m_DbContext = pDbContext
        End Sub

        ''' <summary>
        ''' Optional integer arguments use 0 to mean not given, which leaves the parent, collection
        ''' type, ref ID and WS transfer unset, while pFrmId is written even when 0. Passing
        ''' pSubmitChanges False lets a caller queue several inserts and save them with one later
        ''' SubmitChanges on the same context.
        ''' </summary>
        Public Function CreateJournalAttachment(ByVal pJournalId As Integer,
                                        ByVal pJournalAttachmentTypeId As Integer,
                                        ByVal pText As String,
                                        Optional pSubmitChanges As Boolean = True,
                                        Optional ByVal pParentJournalAttachmentId As Integer = 0,
                                        Optional ByVal pEventName As String = "",
                                        Optional pFrmId As Integer = 0,
                                        Optional ByVal pCollectionJournalTypeEnumId As Integer = 0,
                                        Optional pRefID As Integer = 0,
                                        Optional pWsTransferId As Integer = 0) As tbl_JournalAttachment


            Dim lJournalAttachment As New tbl_JournalAttachment
            lJournalAttachment.tbl_Journal = m_DbContext.JournalControllerInstance.Journal.GetMedicalRecordById(pJournalId)
            lJournalAttachment.tbl_JournalAttachmentType = m_DbContext.JournalControllerInstance.JournalAttachmentType.GetJournalAttachmentTypeById(pJournalAttachmentTypeId)
            lJournalAttachment.col_Text = pText
            lJournalAttachment.col_Comment = pText
            If (pParentJournalAttachmentId <> 0) Then lJournalAttachment.tbl_JournalAttachment2 = GetJournalAttachmentById(pParentJournalAttachmentId)
            lJournalAttachment.col_EventName = pEventName
            lJournalAttachment.col_FrmID = pFrmId
            ' The creating user comes from the current security session, not from an argument.
            lJournalAttachment.col_UserID = Security.User.UserId
            If pCollectionJournalTypeEnumId <> 0 Then lJournalAttachment.col_CollectionJournalTypeEnumID = pCollectionJournalTypeEnumId
            If pRefID <> 0 Then lJournalAttachment.col_RefID = pRefID

            If pWsTransferId <> 0 Then lJournalAttachment.tbl_WsTransfer = m_DbContext.WebServiceTransferControllerInstance.WsTransfer.GetWsTransferById(pWsTransferId)

            ' InsertOnSubmit only queues the row; nothing reaches the database until SubmitChanges
            ' runs, either here or in the caller.
            m_DbContext.tbl_JournalAttachments.InsertOnSubmit(lJournalAttachment)

            If pSubmitChanges Then
                m_DbContext.SubmitChanges()
            End If

            Return lJournalAttachment

        End Function

        ''' <summary>
        ''' FirstOrDefault returns Nothing when no row has this ID.
        ''' </summary>
        Public Function GetJournalAttachmentById(ByVal pId As Integer) As tbl_JournalAttachment
            Dim lJournalAttachment As tbl_JournalAttachment = (From a As tbl_JournalAttachment In m_DbContext.tbl_JournalAttachments
                                                              Where a.col_ID = pId).FirstOrDefault()

            Return lJournalAttachment
        End Function

        ''' <summary>
        ''' The query has no ordering, so if several rows share the type and ref ID, the database
        ''' decides which one comes back; no match gives Nothing.
        ''' </summary>
        Public Function GetJournalAttachmentByTypeAndRefID(ByVal pJournalAttachmentTypeID As Integer, ByVal pRefID As Integer) As tbl_JournalAttachment
            Dim lJournalAttachment As tbl_JournalAttachment = (From a As tbl_JournalAttachment In m_DbContext.tbl_JournalAttachments
                                                              Where a.col_JournalAttachmentTypeID = pJournalAttachmentTypeID AndAlso a.col_RefID = pRefID).FirstOrDefault()

            Return lJournalAttachment
        End Function

    End Class
End Class
