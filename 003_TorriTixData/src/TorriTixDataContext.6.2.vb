Imports System.Data.Linq

Imports TorriTix.Common
Imports System.Linq.Expressions
Imports System.Linq
Imports TorriTix.Common.DevTypes
Imports Torritix.Security

Partial Public Class TorriTixDataContext
  Inherits DataContext

  Partial Public NotInheritable Class MedicalRecord
#Region " Examinations By Journal Id "

#End Region

  End Class

  ''' <summary>
  ''' Holds LINQ to SQL queries that are translated once and reused. The context is passed in as the
  ''' first argument, so the same shared delegates serve every TorriTixDataContext instance.
  ''' </summary>
  Private Class CompiledQueries
    ''' <summary>
    ''' Takes a context and a journal ID, and returns that journal's examination rows sorted by
    ''' date.
    ''' </summary>
    Public Shared ExaminationsByJournalId As Func(Of TorriTixDataContext, Integer, IQueryable(Of tbl_JournalInvestigate))
    ''' <summary>
    ''' Takes a context and an animal ID, and returns True while the animal has an open
    ''' hospitalisation.
    ''' </summary>
    Public Shared IsAnimalHospitalized As Func(Of TorriTixDataContext, Integer, Boolean)
    ''' <summary>
    ''' Takes a context and a journal ID, and returns True when any hospitalisation row points at
    ''' that journal.
    ''' </summary>
    Public Shared IsHospitalizationRecord As Func(Of TorriTixDataContext, Integer, Boolean)

    ''' <summary>
    ''' The shared constructor runs once, before the first use of any of these fields. The queries
    ''' are therefore compiled a single time for each application domain, not once for each call or
    ''' each context.
    ''' </summary>
    Shared Sub New()
      ' The rows are filtered on col_JournalID and sorted by col_Date in ascending order, so the
      ' earliest examination comes first. A journal with no examinations gives an empty sequence,
      ' not Nothing.
      ExaminationsByJournalId = CompiledQuery.Compile(Function(DbContext As TorriTixDataContext, JournalId As Integer) From a As tbl_JournalInvestigate In DbContext.tbl_JournalInvestigates _
                                                                                                                          Where a.col_JournalID = JournalId _
                                                                                                                          Order By a.col_Date _
                                                                                                                          Select a)

      ' A stay counts as open when its col_EndDate is still Nothing, and the animal is reached
      ' through the hospitalisation's journal. For example, animal 7 has one stay with an end date
      ' and one without. The count is then 1, and the result is True. When every stay has ended,
      ' the count is 0 and the result is False.
      IsAnimalHospitalized = CompiledQuery.Compile(Function(DbContext As TorriTixDataContext, AnimalID As Integer) DbContext.tbl_Hospitalises.Count(Function(h) h.tbl_Journal.col_AnimalID = AnimalID AndAlso h.col_EndDate Is Nothing) > 0)

      ' Only the presence of any row for the journal is tested, whether the stay is open or
      ' closed. A count of 1 or more gives True, and no rows give False.
      IsHospitalizationRecord = CompiledQuery.Compile(Function(DbContext As TorriTixDataContext, JournalID As Integer) DbContext.tbl_Hospitalises.Count(Function(h) h.col_JournalID = JournalID) > 0)
    End Sub

  End Class

#Region " Journal Attachment "
#If False Then
  Public NotInheritable Class JournalAttachment
    Private ReadOnly m_DbContext As TorriTixDataContext

    Public Sub New(ByVal pDbContext As TorriTixDataContext)
      m_DbContext = pDbContext
    End Sub

    'Create JournalAttachment.
    Public Function CreateJournalAttachment(ByVal pJournalId As Integer, ByVal pJournalAttachmentTypeId As Integer, ByVal pText As String, Optional ByVal pSubmitChanges As Boolean = True, Optional ByVal pParentJournalAttachmentId As Integer = Nothing, Optional ByVal pEventName As String = "", Optional ByVal pFrmId As Integer = Nothing, Optional ByVal pCollectionJournalTypeEnumId As Integer = Nothing, Optional ByVal pRefID As Integer = Nothing, Optional ByVal pWsTransferId As Integer = Nothing) As tbl_JournalAttachment
      Dim journalAttachment As New tbl_JournalAttachment
      journalAttachment.tbl_Journal = m_DbContext.JournalControllerInstance.Journal.GetMedicalRecordById(pJournalId)
      journalAttachment.tbl_JournalAttachmentType = m_DbContext.JournalControllerInstance.JournalAttachmentType.GetJournalAttachmentTypeById(pJournalAttachmentTypeId)
      journalAttachment.col_Text = pText
      If (pParentJournalAttachmentId <> Nothing) Then
        journalAttachment.tbl_JournalAttachment2 = GetJournalAttachmentById(pParentJournalAttachmentId)
      End If
      journalAttachment.col_EventName = pEventName
      journalAttachment.col_FrmID = pFrmId
      journalAttachment.col_UserID = User.UserId
      If (pCollectionJournalTypeEnumId <> Nothing) Then
        journalAttachment.col_CollectionJournalTypeEnumID = pCollectionJournalTypeEnumId
      End If

      If (pRefID <> Nothing) Then
        journalAttachment.col_RefID = pRefID
      End If

      If (pWsTransferId <> Nothing) Then
        journalAttachment.tbl_WsTransfer = m_DbContext.WebServiceTransferControllerInstance.WsTransfer.GetWsTransferById(pWsTransferId)
      End If

      m_DbContext.tbl_JournalAttachments.InsertOnSubmit(journalAttachment)

      If (pSubmitChanges) Then
        m_DbContext.SubmitChanges()
      End If

      Return journalAttachment
    End Function

    'Get journalAttachment by id.
    Public Function GetJournalAttachmentById(ByVal pId As Integer) As tbl_JournalAttachment
      Dim query = From
      journalAttachment As tbl_JournalAttachment In m_DbContext.tbl_JournalAttachments
      Where
      journalAttachment.col_ID = pId
      Select
      journalAttachment

      Return query.FirstOrDefault
    End Function

    Public Function GetJournalAttachmentByTypeAndRefID(ByVal pJournalAttachmentTypeID As Integer, ByVal pRefID As Integer) As tbl_JournalAttachment
      Dim query = From
             ja As tbl_JournalAttachment In m_DbContext.tbl_JournalAttachments
              Where ja.col_JournalAttachmentTypeID.Value = pJournalAttachmentTypeID _
          AndAlso ja.col_RefID.Value = pRefID

      Return query.FirstOrDefault
    End Function

    'Get journalAttachment by JournalId
    Public Function GetJournalAttachmentByJournalId(ByVal pJournalId As Integer) As IEnumerable(Of tbl_JournalAttachment)
      Dim query = From
      journalAttachment As tbl_JournalAttachment In m_DbContext.tbl_JournalAttachments
      Where
      journalAttachment.col_JournalID = pJournalId
      Select
      journalAttachment

      Return query.AsEnumerable
    End Function


    'Update journalAttachment.
    Public Sub UpdateJournalAttachment(ByVal pOldJournalAttachment As tbl_JournalAttachment)
      With pOldJournalAttachment

      End With

      m_DbContext.SubmitChanges()
    End Sub

    'Set parent journal attachment id.
    Public Function SetParentId(ByVal pJournalAttachmentParentId As Integer, ByVal pJournalAttachmentChildId As Integer) As tbl_JournalAttachment
      Dim journalAttachmentParent As tbl_JournalAttachment = GetJournalAttachmentById(pJournalAttachmentParentId)
      Dim journalAttachmentChild As tbl_JournalAttachment = GetJournalAttachmentById(pJournalAttachmentChildId)

      If (journalAttachmentParent Is Nothing) Then
        Throw New ArgumentException(String.Format("The parent journal attachment row with ID {0} doesn't exist.", pJournalAttachmentParentId), "pJournalAttachmentParentId")
      End If

      If (journalAttachmentChild Is Nothing) Then
        Throw New ArgumentException(String.Format("The child journal attachment row doesn't exist."), "pJournalAttachmentChildId")
      End If

      SetParentId(journalAttachmentParent, journalAttachmentChild)

      Return journalAttachmentChild
    End Function

    'Set parent journal attachment id.
    Public Sub SetParentId(ByVal pJournalAttachmentParent As tbl_JournalAttachment, ByVal pJournalAttachmentChild As tbl_JournalAttachment)
      If (pJournalAttachmentParent.col_ID <= 0) Then
        m_DbContext.SubmitChanges()

        If (pJournalAttachmentParent.col_ID <= 0) Then
          m_DbContext.tbl_JournalAttachments.InsertOnSubmit(pJournalAttachmentParent)
          m_DbContext.SubmitChanges()
        End If
      End If

      pJournalAttachmentChild.col_JournalAttachmentParentID = pJournalAttachmentParent.col_ID

      m_DbContext.SubmitChanges()
    End Sub

    'Delete journal attachment.
    Public Function DeleteJournalAttachment(ByVal pJournalAttachmentId As Integer, Optional ByVal pSubmitChanges As Boolean = True) As Boolean
      Dim query = From
      journalAttachment As tbl_JournalAttachment In m_DbContext.tbl_JournalAttachments
      Where
      journalAttachment.col_ID = pJournalAttachmentId
      Select
      journalAttachment

      Dim journalAttachmentToDelete As tbl_JournalAttachment = query.FirstOrDefault

      If (journalAttachmentToDelete IsNot Nothing) Then
        m_DbContext.tbl_JournalAttachments.DeleteOnSubmit(journalAttachmentToDelete)
        If (pSubmitChanges) Then
          m_DbContext.SubmitChanges()
          Return True
        End If

        Return True
      End If

      Return False
    End Function
  End Class
#End If
#End Region

#Region "Journal Attachment Type"
  ''' <summary>
  ''' Lets callers look up journal attachment types through the data context that was given to the
  ''' constructor.
  ''' </summary>
  Public NotInheritable Class JournalAttachmentType
    ''' <summary>
    ''' Every query goes through this one context, so the entities it returns are tracked by that
    ''' context's change tracking and SubmitChanges.
    ''' </summary>
    Private ReadOnly m_DbContext As TorriTixDataContext

    ''' <summary>
    ''' The caller supplies the context and controls how long it lives. This class only keeps a
    ''' reference to it.
    ''' </summary>
    Public Sub New(ByVal pDbContext As TorriTixDataContext)
      m_DbContext = pDbContext
    End Sub

    ''' <summary>
    ''' Looks up a single attachment type by its primary key.
    ''' </summary>
    Public Function GetJournalAttachmentTypeById(ByVal pId As Integer) As tbl_JournalAttachmentType
      ' The query is built here but runs only when FirstOrDefault is called below.
      Dim query = From
        journalAttachmentType As tbl_JournalAttachmentType In m_DbContext.tbl_JournalAttachmentTypes
      Where
        journalAttachmentType.col_ID = pId
      Select
        journalAttachmentType

      ' Returns the first matching row, or Nothing when no type has that ID, so callers must check
      ' for Nothing before using the result.
      Return query.FirstOrDefault
    End Function
  End Class
#End Region

#Region "JournalStatus"
  Partial Public NotInheritable Class JournalStatus

    ''' <summary>
    ''' Stores the given context, which the other members of this partial class use for their
    ''' queries.
    ''' </summary>
    Public Sub New(ByVal pDbContext As TorriTixDataContext)
      m_DbContext = pDbContext
    End Sub


  End Class
#End Region

End Class
