' Extends the LINQ to SQL data context with a customised save path and with helpers that build
' radiology journal structure records. SubmitChanges gathers the pending deletes, inserts and
' updates, writes change-log help rows for deleted entities and runs each entity's pre-save hooks.
' It then submits either inside one database transaction or in a retry loop, and afterwards runs
' the entities' post-save hooks and raises SubmitChangesLeave. UseTransaction picks the path, and
' m_Transaction and m_RollbackDone carry state only for the length of one transactional submit.
' Some RAD helpers submit at once and others only queue inserts, so the caller must submit those
' afterwards.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.Data.Common
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Torritix.Common.Bll.ExceptionHandler
Imports Torritix.Common.Bll
Imports Torritix.Security
Imports Torritix.Utility
Imports Torritix.AppConfig

<Database(Name:="Dev.TorriTix Lanbetix")>
Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    ''' <summary>
    ''' Set when a transactional submit fails. The Finally block reads it to raise SubmitRollback
    ''' after cleanup, then resets it so the next submit starts clear.
    ''' </summary>
    Private m_RollbackDone As Boolean

    ''' <summary>
    ''' Holds the open transaction only while a transactional submit runs. It is Nothing before and
    ''' after that.
    ''' </summary>
    Public m_Transaction As DbTransaction

    ''' <summary>
    ''' SubmitRollback is raised after a failed transactional submit. ContextSubmitted is raised
    ''' only through OnContextSubmitted. SubmitChangesLeave is raised only when SubmitChanges
    ''' finishes without an exception.
    ''' </summary>
    Public Event SubmitRollback As SubmitRollbackEventHandler
    Public Event ContextSubmitted As ContextSubmittedEventHandler
    Public Event SubmitChangesLeave As SubmitChangesLeaveEventHandler

    Public Const cHOSPITALISE_DAILYFEE As String = "Hospitalise_DailyFee:"

    Private m_MedicineSubstances As Dictionary(Of Integer, String)
    Friend WithEvents RichText As m_RichText

#Region "Classes - Repositories"
    Public AnimalRepository As Instance(Of Torritix.Data.AnimalRepository)
    Public ClinicRepository As Instance(Of Torritix.Data.ClinicRepository)
    Public CustomerContactLogRepository As Instance(Of Torritix.Data.CustomerContactLogRepository)
    Public CustomerRepository As Instance(Of Torritix.Data.CustomerRepository)
    Public DiagnosisRepository As Instance(Of Torritix.Data.DiagnosisRepository)
    Public InseminationRepository As Instance(Of Torritix.Data.InseminationRepository)
    Public MetricSystem As Instance(Of Torritix.Data.MetricSystem)
    Public PriceJournal As Instance(Of Torritix.Data.PriceJournalRepo)
    Public RosterEmployeeRepository As Instance(Of Torritix.Data.RosterEmployeeRepository)
    Public RosterFunctionRepository As Instance(Of Torritix.Data.RosterFunctionRepository)
    Public RosterLabelRepository As Instance(Of Torritix.Data.RosterLabelRepository)
#End Region

    Private m_VarFormControllerInstance As VarFormController
    Private m_WebServiceTransferControllerInstance As WebServiceTransferController

    ''' <summary>
    ''' One shared mapping source lets every context instance reuse the mapping metadata read from
    ''' the attributes instead of building it again.
    ''' </summary>
    Private Shared mappingSource As System.Data.Linq.Mapping.MappingSource = New AttributeMappingSource()

    ''' <summary>
    ''' Order of work: read the change set, log deletes, run OnSaving and ContextOnSubmit, write to
    ''' the database, then run OnSaved and ContextSubmitted. An exception at any step skips the
    ''' steps after it.
    ''' </summary>
    Public Overrides Sub SubmitChanges(failureMode As System.Data.Linq.ConflictMode)

        'Get the changeset
        Dim changeSet As ChangeSet
        Dim outString As New System.IO.StringWriter()

        changeSet = Nothing

        Try
            ' If reading the change set fails, the handler asks the user. A True answer rethrows;
            ' otherwise a save-failed message is shown with its colon removed, and the method
            ' returns without writing anything.
            changeSet = GetChangeSet()

        Catch exInvalidOp As InvalidOperationException
            If Torritix.Common.Bll.ExceptionHandler.ShowErrorWithOptionToSubmit(exInvalidOp) Then
                Throw
            Else
                Torritix.Common.Bll.ExceptionHandler.ShowThisMessage(
                    Torritix.Common.Resources.ErrorsRes.SaveFailed.Replace(":", ""), MessageBoxIcon.Exclamation)
                Exit Sub
            End If

        Catch exNotSupported As NotSupportedException
            If Torritix.Common.Bll.ExceptionHandler.ShowErrorWithOptionToSubmit(exNotSupported) Then
                Throw
            Else
                Torritix.Common.Bll.ExceptionHandler.ShowThisMessage(
                    Torritix.Common.Resources.ErrorsRes.SaveFailed.Replace(":", ""), MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End Try

        ' Union drops duplicates, so an entity found in more than one list is handled once, in the
        ' order deletes, inserts, updates.
        Dim allchanges As IEnumerable(Of Object) = changeSet.Deletes

        allchanges = allchanges.Union(changeSet.Inserts)
        allchanges = allchanges.Union(changeSet.Updates)

        ' This query is deferred, so each For Each over it builds fresh ChangeEntity wrappers over
        ' the same captured change set. Every changed entity must derive from EntityBase, or the
        ' cast fails when the query is enumerated.
        Dim changeEntities = allchanges.Cast(Of EntityBase).Select(Function(b) New ChangeEntity(changeSet, b))

        'Changelog helper
        Dim vchangeloghelp = New ChangeLogHelp(Me)


        ' Change-log help rows are written only for deleted entities.
        For Each eta As Object In changeSet.Deletes
            Dim entitytype As Type = eta.GetType()

            Dim PropInfoChangeHelp As PropertyInfo = entitytype.GetProperties(
                                   BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public) _
                                   .FirstOrDefault(Function(b) b.Name = "RequiresChangeLogHelp")

            ' An entity opts out by exposing RequiresChangeLogHelp with the value False. An entity
            ' without that property is logged.
            If PropInfoChangeHelp IsNot Nothing AndAlso Not CBool(PropInfoChangeHelp.GetValue(eta, BindingFlags.Instance Or BindingFlags.GetProperty, Nothing, Nothing, Nothing)) Then
            Else

                ' The name match is exact and case-sensitive, because the IgnoreCase flag has no
                ' effect on this FirstOrDefault comparison. An entity without col_ID gets no log
                ' row.
                Dim PropInfoID As PropertyInfo = entitytype.GetProperties(
                            BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public) _
                            .FirstOrDefault(Function(b) b.Name = "col_ID")

                Dim iKeyID As Integer

                If PropInfoID Is Nothing Then
                Else
                    iKeyID = CInt(PropInfoID.GetValue(eta, BindingFlags.Instance Or BindingFlags.GetProperty, Nothing, Nothing, Nothing))
                    Dim tableAttributes = entitytype.GetCustomAttributes(GetType(TableAttribute), True)
                    Dim tblName As String
                    ' Assumes the entity type carries a TableAttribute. The schema prefix is
                    ' stripped, so "dbo.tbl_Animal" is logged as "tbl_Animal".
                    tblName = TryCast(tableAttributes(0), TableAttribute).Name
                    vchangeloghelp.InsertChangeLogHelp(iKeyID, tblName.Replace("dbo.", String.Empty), User.UserId, Now())
                End If

            End If

        Next
        'Changelog helper - end

        For Each changeEntity As ChangeEntity In changeEntities

            ' These hooks run before anything is sent to the database, so an exception thrown here
            ' stops the whole save.
            changeEntity.Entity.OnSaving(changeEntity.ChangeAction)
            changeEntity.Entity.ContextOnSubmit(Me, changeEntity.ChangeAction)
        Next

        If UseTransaction Then
            'Yes USE TRANSACTION
            Try
                ' BeginTransaction needs an open connection.
                If Connection.State <> ConnectionState.Open Then
                    Connection.Open()
                End If

                m_Transaction = Connection.BeginTransaction()
                ' Assigning DataContext.Transaction makes the base SubmitChanges enlist in this
                ' transaction instead of creating its own.
                Transaction = m_Transaction
                MyBase.SubmitChanges(failureMode)
                m_Transaction.Commit()

            Catch ex As Exception
                ' With a transaction, any failure is rolled back and thrown on to the caller
                ' after SubmitRollback is raised, and OnSaved and SubmitChangesLeave are not run.
                If m_Transaction IsNot Nothing Then m_Transaction.Rollback()
                m_RollbackDone = True
                Throw

            Finally
                ' The connection is closed after each transactional submit, including one that was
                ' already open on entry.
                If Connection IsNot Nothing Then Connection.Close()
                If m_Transaction IsNot Nothing Then m_Transaction.Dispose()
                If Transaction IsNot Nothing Then Transaction.Dispose()
                Transaction = Nothing
                m_Transaction = Nothing

                ' Finally runs before the rethrown exception leaves the method, so SubmitRollback
                ' handlers run after cleanup and before the caller sees the error.
                If m_RollbackDone Then
                    RaiseEvent SubmitRollback()
                    m_RollbackDone = False
                End If
            End Try

        Else
            'No TRANSACTION
            Dim count As Integer = 3 'No of retry attempts before error is generated
            ' Trace for a generic SQL error: count goes 3 to 2, then 2 to 1, then 1 to 0, and the
            ' third failure is rethrown.
            While count > 0
                Try
                    ' The SQL that LINQ to SQL generates is written to the local StringWriter.
                    Log = outString

                    MyBase.SubmitChanges(failureMode)
                    count = 0 'Success exit loop
                Catch vex As Torritix.Common.Bll.ValidationException
                    ' Validation failures are passed straight to the caller and are never retried.
                    Throw vex
                Catch dbEx As DBConcurrencyException
                    ' count is not decremented here, so after the message the loop submits again.
                    ShowMessage(dbEx)
                Catch ex As System.Data.SqlClient.SqlException
                    If count > 0 Then
                        count -= 1
                        Select Case ex.Number
                            ' When the Main form is open, a Retry answer keeps the loop going and
                            ' any other answer rethrows. Without the Main form the error is
                            ' rethrown at once.
                            Case 0, 2, 26, 40, 17142 ' Client side error, server connection problem, error locating server/instance specified, DB in single user mode.

                                'Ask question, quit if no
                                If Application.OpenForms.Item("Main") IsNot Nothing Then
                                    If CType(Application.OpenForms.Item("Main"), iMDIParent).ShowFailedServerCommunicationDialog(ex) <> DialogResult.Retry Then
                                        count = 0
                                        Throw
                                    End If
                                Else
                                    Throw
                                End If

                            Case Else
                                ' Other SQL errors are retried silently until count reaches 0.
                                If count = 0 Then Throw ex ' Rethrow exception
                        End Select
                    End If
                Catch cex As System.Data.Linq.ChangeConflictException
                    If count > 0 Then
                        count -= 1
                        Try
                            ' KeepCurrentValues keeps the in-memory values and refreshes the rest
                            ' from the database, so this user's changes win before the second
                            ' attempt. A failure of that attempt is rethrown.
                            For Each occ As ObjectChangeConflict In ChangeConflicts
                                occ.Resolve(RefreshMode.KeepCurrentValues)
                            Next
                            MyBase.SubmitChanges(failureMode)
                        Catch fex As Exception
                            Throw
                        End Try
                    End If
                Catch ex As Exception
                    ' The While guard keeps count above 0 here, so any other exception is rethrown
                    ' on its first occurrence.
                    If count > 0 Then
                        count -= 1
                        Throw
                    End If
                End Try
            End While

        End If


        ' Reached only after a successful write. Each entity's post-save hooks run over the same
        ' entities that were saved.
        For Each changeEntity As ChangeEntity In changeEntities
            changeEntity.Entity.OnSaved()
            changeEntity.Entity.ContextSubmitted(Me, changeEntity.ChangeAction)

        Next
        RaiseEvent SubmitChangesLeave()
    End Sub

    ''' <summary>
    ''' SubmitChanges does not raise ContextSubmitted itself. Callers raise it through this method.
    ''' </summary>
    Public Sub OnContextSubmitted()
        RaiseEvent ContextSubmitted()
    End Sub

    ''' <summary>
    ''' False by default, which selects the retry path in SubmitChanges.
    ''' </summary>
    Public Property UseTransaction As Boolean

#Region "RAD"
    ''' <summary>
    ''' Creates the top image-diagnostics node under the examination node, using the first structure
    ''' schema. It submits at once so that the database assigns col_Id before child nodes reference
    ''' it. The submit runs pContext's SubmitChanges, not this instance's.
    ''' </summary>
    Public Function AddDiagnoticsNode(pContext As TorriTixDataContext) As tbl_JournalStructureNode

        Dim DiagnoticsNode As New tbl_JournalStructureNode

        With DiagnoticsNode
            .col_Caption = Torritix.Common.Resources.StringsRes.PatientRecords_ImageDiagnostics
            .col_HasReportHeader = True
            .col_ReportHeader = Torritix.Common.Resources.StringsRes.PatientRecords_ImageDiagnostics
            .col_JournalSectionTypeId = 803
            .col_ShowSubItemsAs = 641
            .col_SortIndex = 0
            .col_UserId = Torritix.Security.User.UserId
            .tbl_JournalStructureNode = GetExaminationNode(pContext)
            .tbl_JournalStructureSchema = GetDefaultSchema(pContext)
        End With

        pContext.tbl_JournalStructureNodes.InsertOnSubmit(DiagnoticsNode)
        pContext.SubmitChanges()

        Return DiagnoticsNode
    End Function

    ''' <summary>
    ''' Queues a child node captioned with the modality name under the given diagnostics node.
    ''' Nothing is submitted, so the caller must call SubmitChanges.
    ''' </summary>
    Public Function AddModalityTypeNode(pContext As TorriTixDataContext, pDiagnoticsNode As tbl_JournalStructureNode, pModalityTypeName As String) As tbl_JournalStructureNode

        Dim ModalityTypeNode As New tbl_JournalStructureNode

        With ModalityTypeNode
            .col_Caption = pModalityTypeName
            .col_HasReportHeader = False
            .col_ReportHeader = pModalityTypeName
            .col_JournalSectionTypeId = 803
            .col_ShowSubItemsAs = 641
            .col_SortIndex = 0
            .col_UserId = Torritix.Security.User.UserId
            .tbl_JournalStructureNode = pDiagnoticsNode
            .tbl_JournalStructureSchema = GetDefaultSchema(pContext)
        End With
        pContext.tbl_JournalStructureNodes.InsertOnSubmit(ModalityTypeNode)

        Return ModalityTypeNode
    End Function

    ''' <summary>
    ''' Queues the link between an attachment type and a structure node. The caller must submit it.
    ''' </summary>
    Public Function CreateRadJournalStructureAttachmentType(pContext As TorriTixDataContext, pAttachmentID As Integer, pParentId As Integer) As tbl_JournalStructureAttachmentType
        Dim journalStructureAttachmentType As New tbl_JournalStructureAttachmentType
        With journalStructureAttachmentType
            .col_Docking = 742
            .col_JournalAttachmentTypeId = pAttachmentID
            .col_JournalStructureNodeId = pParentId
            .col_UserId = Torritix.Security.User.UserId
        End With

        pContext.tbl_JournalStructureAttachmentTypes.InsertOnSubmit(journalStructureAttachmentType)
        Return journalStructureAttachmentType

    End Function

    ''' <summary>
    ''' Find-or-create: reuses the existing diagnostics and modality nodes and creates only the
    ''' missing ones. Only a new diagnostics node is submitted here; a new modality node is left
    ''' queued.
    ''' </summary>
    Public Function CreateRadJournalStructureNode(pContext As TorriTixDataContext, pModalityTypeName As String) As tbl_JournalStructureNode
        'CreateRadJournalStructureNode -> Return ModalityTypeNode

        'Create DiagnoticsNode if missing

        Dim DiagnoticsNode As New tbl_JournalStructureNode
        ' The node created on the line above is discarded and replaced by the lookup result, which
        ' may be Nothing.
        DiagnoticsNode = GetDiagnoticsNode(pContext)
        If DiagnoticsNode Is Nothing Then DiagnoticsNode = AddDiagnoticsNode(pContext)

        Dim iId As Integer
        iId = DiagnoticsNode.col_Id

        'Create modality label from pModalityTypeName as CaptionLabel = pModalityTypeName
        Dim ModalityTypeNode As New tbl_JournalStructureNode
        ' If no node with this name is found, a new one is queued under the diagnostics node.
        ModalityTypeNode = GetModalityTypeNode(pContext, pModalityTypeName)
        If ModalityTypeNode Is Nothing Then ModalityTypeNode = AddModalityTypeNode(pContext, DiagnoticsNode, pModalityTypeName)
        Return ModalityTypeNode

    End Function

    ''' <summary>
    ''' Builds the key by hand with a floor of 10000001. A highest ID of 42 gives 10000001; a
    ''' highest ID of 10000005 gives 10000006. The row is queued but not submitted.
    ''' </summary>
    Public Function CreateRadJournalAttachmentType(pContext As TorriTixDataContext, pGroupJournalHelpId As Integer, pFrmName As String, pPvRef As String, pTableName As String, pText As String) As tbl_JournalAttachmentType

        Dim JournalAttachmentType As New tbl_JournalAttachmentType
        Dim NewJournalAttachmentTypeIDMax As Integer

        NewJournalAttachmentTypeIDMax = GetHighestIDJournalAttachmentType(pContext)

        NewJournalAttachmentTypeIDMax += 1
        If NewJournalAttachmentTypeIDMax < 10000001 Then NewJournalAttachmentTypeIDMax = 10000001

        JournalAttachmentType.col_ID = NewJournalAttachmentTypeIDMax
        JournalAttachmentType.col_GroupJournalHelpID = pGroupJournalHelpId
        JournalAttachmentType.col_FrmName = pFrmName
        JournalAttachmentType.col_pvRef = pPvRef
        JournalAttachmentType.col_TableName = pTableName
        JournalAttachmentType.col_Text = pText
        pContext.tbl_JournalAttachmentTypes.InsertOnSubmit(JournalAttachmentType)
        Return JournalAttachmentType

    End Function

    ''' <summary>
    ''' Writes en, no, sv and da translations with the same name and active flag under consecutive
    ''' IDs. With a highest ID of 10000003 they receive 10000004 to 10000007. Translations and
    ''' report definitions are submitted in two separate calls, so with UseTransaction on each call
    ''' is its own transaction.
    ''' </summary>
    Public Sub CreateRadJournalAttachmentTypeTranslationAndDefinition(pContext As TorriTixDataContext, pRefID As Integer, pName As String, pActive As Boolean)
        Dim JournalAttachmentTypeTranslation As New tbl_JournalAttachmentTypeTranslation
        Dim JournalAttachmentTypeTranslation_no As New tbl_JournalAttachmentTypeTranslation
        Dim JournalAttachmentTypeTranslation_sv As New tbl_JournalAttachmentTypeTranslation
        Dim JournalAttachmentTypeTranslation_da As New tbl_JournalAttachmentTypeTranslation
        Dim NewJournalAttachmentTypeTranslationIDMax As Integer

        ' The floor keeps new IDs at or above 10000001 even when existing rows have low IDs.
        NewJournalAttachmentTypeTranslationIDMax = GetHighestIDJournalAttachmentTypeTranslation(pContext)

        NewJournalAttachmentTypeTranslationIDMax += 1
        If NewJournalAttachmentTypeTranslationIDMax < 10000001 Then NewJournalAttachmentTypeTranslationIDMax = 10000001

        JournalAttachmentTypeTranslation.col_ID = NewJournalAttachmentTypeTranslationIDMax
        JournalAttachmentTypeTranslation.col_refID = pRefID
        JournalAttachmentTypeTranslation.col_LanguageCode = "en"
        JournalAttachmentTypeTranslation.col_Name = pName
        JournalAttachmentTypeTranslation.col_Active = pActive

        NewJournalAttachmentTypeTranslationIDMax += 1

        JournalAttachmentTypeTranslation_no.col_ID = NewJournalAttachmentTypeTranslationIDMax
        JournalAttachmentTypeTranslation_no.col_refID = pRefID
        JournalAttachmentTypeTranslation_no.col_LanguageCode = "no"
        JournalAttachmentTypeTranslation_no.col_Name = pName
        JournalAttachmentTypeTranslation_no.col_Active = pActive

        NewJournalAttachmentTypeTranslationIDMax += 1

        JournalAttachmentTypeTranslation_sv.col_ID = NewJournalAttachmentTypeTranslationIDMax
        JournalAttachmentTypeTranslation_sv.col_refID = pRefID
        JournalAttachmentTypeTranslation_sv.col_LanguageCode = "sv"
        JournalAttachmentTypeTranslation_sv.col_Name = pName
        JournalAttachmentTypeTranslation_sv.col_Active = pActive

        NewJournalAttachmentTypeTranslationIDMax += 1

        JournalAttachmentTypeTranslation_da.col_ID = NewJournalAttachmentTypeTranslationIDMax
        JournalAttachmentTypeTranslation_da.col_refID = pRefID
        JournalAttachmentTypeTranslation_da.col_LanguageCode = "da"
        JournalAttachmentTypeTranslation_da.col_Name = pName
        JournalAttachmentTypeTranslation_da.col_Active = pActive

        pContext.tbl_JournalAttachmentTypeTranslations.InsertOnSubmit(JournalAttachmentTypeTranslation)
        pContext.tbl_JournalAttachmentTypeTranslations.InsertOnSubmit(JournalAttachmentTypeTranslation_no)
        pContext.tbl_JournalAttachmentTypeTranslations.InsertOnSubmit(JournalAttachmentTypeTranslation_sv)
        pContext.tbl_JournalAttachmentTypeTranslations.InsertOnSubmit(JournalAttachmentTypeTranslation_da)

        pContext.SubmitChanges()

        ' One report definition per language, each taking its SQL expression from the matching
        ' resource string and pointing at the same attachment type, pRefID.
        Dim JournalAttachmentTypeReportDefinitionEn As New tbl_JournalAttachmentTypeReportDefinition
        Dim JournalAttachmentTypeReportDefinitionNo As New tbl_JournalAttachmentTypeReportDefinition
        Dim JournalAttachmentTypeReportDefinitionSv As New tbl_JournalAttachmentTypeReportDefinition
        Dim JournalAttachmentTypeReportDefinitionDa As New tbl_JournalAttachmentTypeReportDefinition

        JournalAttachmentTypeReportDefinitionEn.col_LanguageCode = "en"
        JournalAttachmentTypeReportDefinitionEn.col_JournalAttachmentTypeId = pRefID
        JournalAttachmentTypeReportDefinitionEn.col_SqlExpression = Torritix.Common.Resources.StringsRes.RadResultObservationReportDefinitionEn
        JournalAttachmentTypeReportDefinitionEn.col_UserID = Security.User.UserId
        JournalAttachmentTypeReportDefinitionEn.col_GenerateAs = 0

        JournalAttachmentTypeReportDefinitionNo.col_LanguageCode = "no"
        JournalAttachmentTypeReportDefinitionNo.col_JournalAttachmentTypeId = pRefID
        JournalAttachmentTypeReportDefinitionNo.col_SqlExpression = Torritix.Common.Resources.StringsRes.RadResultObservationReportDefinitionNo
        JournalAttachmentTypeReportDefinitionNo.col_UserID = Security.User.UserId
        JournalAttachmentTypeReportDefinitionNo.col_GenerateAs = 0

        JournalAttachmentTypeReportDefinitionSv.col_LanguageCode = "sv"
        JournalAttachmentTypeReportDefinitionSv.col_JournalAttachmentTypeId = pRefID
        JournalAttachmentTypeReportDefinitionSv.col_SqlExpression = Torritix.Common.Resources.StringsRes.RadResultObservationReportDefinitionSv
        JournalAttachmentTypeReportDefinitionSv.col_UserID = Security.User.UserId
        JournalAttachmentTypeReportDefinitionSv.col_GenerateAs = 0

        JournalAttachmentTypeReportDefinitionDa.col_LanguageCode = "da"
        JournalAttachmentTypeReportDefinitionDa.col_JournalAttachmentTypeId = pRefID
        JournalAttachmentTypeReportDefinitionDa.col_SqlExpression = Torritix.Common.Resources.StringsRes.RadResultObservationReportDefinitionDa
        JournalAttachmentTypeReportDefinitionDa.col_UserID = Security.User.UserId
        JournalAttachmentTypeReportDefinitionDa.col_GenerateAs = 0

        pContext.tbl_JournalAttachmentTypeReportDefinitions.InsertOnSubmit(JournalAttachmentTypeReportDefinitionEn)
        pContext.tbl_JournalAttachmentTypeReportDefinitions.InsertOnSubmit(JournalAttachmentTypeReportDefinitionNo)
        pContext.tbl_JournalAttachmentTypeReportDefinitions.InsertOnSubmit(JournalAttachmentTypeReportDefinitionSv)
        pContext.tbl_JournalAttachmentTypeReportDefinitions.InsertOnSubmit(JournalAttachmentTypeReportDefinitionDa)

        pContext.SubmitChanges()
    End Sub

    ''' <summary>
    ''' Returns Nothing when the table is empty. With no ordering, which row counts as first depends
    ''' on the database.
    ''' </summary>
    Public Function GetDefaultSchema(pContext As TorriTixDataContext) As tbl_JournalStructureSchema

        Return pContext.tbl_JournalStructureSchemas.FirstOrDefault()
    End Function


#End Region

End Class
