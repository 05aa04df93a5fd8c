' Extends the LINQ to SQL data context with a submit pipeline that notifies each changed entity
' before and after saving. It either wraps the write in an explicit database transaction or wraps
' failures with the SQL text logged during the write. SubmitChanges gathers deletes, inserts and
' updates from the change set and calls OnSaving and ContextOnSubmit on each. It then writes
' through the base DataContext, calls OnSaved and ContextSubmitted on each entity and raises
' SubmitChangesLeave. The UseTransaction flag picks the path, and m_RollbackDone carries a failure
' from the Catch block to the Finally block. Small lookups and typed table properties share the
' context, and SetBatch saves through this same pipeline.
Imports System.IO
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports CommonBll.Classes
Imports System.Data.SqlClient


<Database(Name:="TorriTix Clinic")> _
Partial Public Class TorriTixDataContext

    Inherits DataContext

#Region " - Members - "

    ''' <summary>
    ''' Chooses the save path in SubmitChanges; False by default, so a new context writes without an
    ''' explicit transaction unless a caller sets UseTransaction first.
    ''' </summary>
    Private m_UseTransaction As Boolean = False
    ''' <summary>
    ''' Set only in the Catch of the transactional path and read in its Finally, then reset to False
    ''' so the next submit on this context does not raise SubmitRollback again.
    ''' </summary>
    Private m_RollbackDone As Boolean = False


#End Region

#Region " - Events -"

#End Region

#Region " - Overrides - "

    ''' <summary>
    ''' Runs OnSaving and ContextOnSubmit for every changed entity before anything is written. When
    ''' UseTransaction is True and the save fails, the transaction is rolled back, SubmitRollback is
    ''' raised and the error is rethrown, and OnSaved, ContextSubmitted and SubmitChangesLeave do not
    ''' run. Without a transaction, every failure is rethrown with the logged SQL attached.
    ''' </summary>
    Public Overrides Sub SubmitChanges(ByVal failureMode As System.Data.Linq.ConflictMode)

        ' Receives the SQL text the base class writes to Log, but only on the non-transactional
        ' path, where it is attached; its contents are appended to the wrapped error messages.
        Dim StringBuilderLog As New StringWriter

        'Preperations for automatic Journal logging
        Dim LogChangeSet As ChangeSet = Me.GetChangeSet

        'Get all changes based on ChangeSet
        Dim TotalChanges As IEnumerable(Of Object) = LogChangeSet.Deletes
        ' Union drops duplicates by default equality, so an object that appears in more than one
        ' change list is notified once, not once per list.
        TotalChanges = TotalChanges.Union(LogChangeSet.Inserts)
        TotalChanges = TotalChanges.Union(LogChangeSet.Updates)

        'Get Entity and Action for each change object
        Dim EntityChangeAction As IEnumerable(Of ChangeEntity) = From LogChange As EntityBase In TotalChanges Select New ChangeEntity With {.Entity = LogChange, .ChangeAction = LogChange.ContextGetAction}

        'For each change object execute OnSaving Event on it
        For Each LogChange In EntityChangeAction
            'Raise OnSaving event for entity
            LogChange.Entity.OnSaving(LogChange.ChangeAction)

            'Raise ContextOnSubmit event for Entity
            LogChange.Entity.ContextOnSubmit(Me, LogChange.ChangeAction)
        Next


        ' The flag is read once per call, so changing UseTransaction during the OnSaving callbacks
        ' above still affects this submit.
        If Me.UseTransaction = True Then
            'If Transaction used, start new transaction
            Try
                ' Opens the connection only if needed, because BeginTransaction requires an open
                ' connection; the Finally below closes it in every case, even when the caller had
                ' opened it.
                If Me.Connection.State <> ConnectionState.Open Then
                    Me.Connection.Open()
                End If
                ' The new transaction is also assigned to the context's Transaction property, so
                ' the base SubmitChanges sends its commands inside it; Commit runs only if every
                ' command succeeded.
                Me.m_Transaction = Me.Connection.BeginTransaction
                Me.Transaction = Me.m_Transaction
                MyBase.SubmitChanges(failureMode)
                Me.m_Transaction.Commit()
            Catch ex As Exception
                'In case of error rollback changes
                If Me.m_Transaction IsNot Nothing Then
                    ' Guarded because the failure may come from Open or BeginTransaction, before
                    ' any transaction exists, and there is then nothing to roll back.
                    Me.m_Transaction.Rollback()
                End If
                ' Throw still runs Finally, which raises SubmitRollback before the caller gets
                ' the exception.
                Me.m_RollbackDone = True
                Throw
            Finally
                ' Cleanup order: close the connection, dispose and clear both transaction
                ' references, then raise SubmitRollback, so subscribers see the context with no
                ' open transaction.
                If Me.Connection IsNot Nothing Then
                    Me.Connection.Close()
                End If
                If Me.m_Transaction IsNot Nothing Then
                    Me.m_Transaction.Dispose()
                    Me.m_Transaction = Nothing
                End If
                ' Transaction was given the same object as m_Transaction, so clearing it keeps the
                ' context from reusing a finished transaction on the next submit.
                If Me.Transaction IsNot Nothing Then
                    Me.Transaction.Dispose()
                    Me.Transaction = Nothing
                End If
                If Me.m_RollbackDone = True Then
                    'Notify subscribed elements of transaction rollback
                    RaiseEvent SubmitRollback()
                    Me.m_RollbackDone = False
                End If
            End Try
        Else
            'If no Transaction used, simply use basic logic
            Try

                'Save changeset log to logging object
                Me.Log = StringBuilderLog
                ' Outside a transaction, the base class opens and closes the connection itself and
                ' applies its own transaction around the commands.
                MyBase.SubmitChanges(failureMode)

            Catch sqlexc As SqlException
                ' The catch order matters: SqlException and ChangeConflictException are matched
                ' before the general Exception, so each gets its own prefix. Example: a constraint
                ' violation yields "SQL Server Error: <message>", a new line, then " SQL
                ' Expression: <logged SQL>". The original exception is kept as InnerException.
                Throw New Exception("SQL Server Error: " & sqlexc.Message & vbNewLine & " SQL Expression: " & StringBuilderLog.ToString, sqlexc)
            Catch lce As ChangeConflictException
                Throw New Exception("Change Conflict Error: " & lce.Message & vbNewLine & " SQL Expression: " & StringBuilderLog.ToString, lce)
            Catch ex As Exception
                ' Any other failure type is named by its full type name, for example
                ' "System.InvalidOperationException Error:<message>", followed by the same logged
                ' SQL.
                Throw New Exception(ex.GetType.ToString & " Error:" & ex.Message & vbNewLine & " SQL Expression: " & StringBuilderLog.ToString, ex)
            End Try
        End If

        'Loop again thought change entity
        For Each LogChange In EntityChangeAction

            'Raise Saved event for each entity
            LogChange.Entity.OnSaved()

            'Raise ContextSubmitted event for Entity
            LogChange.Entity.ContextSubmitted(Me, LogChange.ChangeAction)
        Next

        ' Reached only after a successful write on either path, because every failure above is
        ' rethrown before this point.
        RaiseEvent SubmitChangesLeave()

    End Sub

    ''' <summary>
    ''' Raises the context-level ContextSubmitted event when a caller asks for it; the loop in
    ''' SubmitChanges notifies each entity separately and does not go through this method.
    ''' </summary>
    Public Sub OnContextSubmitted()
        RaiseEvent ContextSubmitted()
    End Sub

    ''' <summary>
    ''' Must be set before SubmitChanges is called to take effect for that submit.
    ''' </summary>
    Public Property UseTransaction() As Boolean
        Get
            Return m_UseTransaction
        End Get
        Set(ByVal Value As Boolean)
            m_UseTransaction = Value
        End Set
    End Property

#End Region

#Region " - Functions - "

    ''' <summary>
    ''' Opens its own short-lived context through the parameterless constructor, so the lookup uses
    ''' the configured connection string and never touches any caller's pending changes. The result
    ''' is the translated text in the language code of the first tbl_Systems row. It is an empty
    ''' string when no enum value matches both type and ID, or when that value has no translation in
    ''' that language.
    ''' </summary>
    Public Shared Function GetEnumValue(ByVal pEnumValueID As Integer, ByVal pEnumType As String) As String
        Dim enumValueTrans As tbl_EnumValueTranslation = Nothing
        Dim strOutput As String = String.Empty
        Using _dataContext As New TorriTixDataContext
            With _dataContext
                Dim enumValue = (From e In .tbl_EnumValues Where e.col_EnumType = pEnumType AndAlso e.col_ID = pEnumValueID).FirstOrDefault
                If enumValue IsNot Nothing Then
                    ' FirstOrDefault returns Nothing when tbl_Systems is empty, and reading
                    ' col_LanguageCode then throws a NullReferenceException instead of returning
                    ' an empty string.
                    Dim langCode = (From s In .tbl_Systems).FirstOrDefault.col_LanguageCode
                    enumValueTrans = (From t In .tbl_EnumValueTranslations _
                                      Where t.col_RefEnumValueID = enumValue.col_ID _
                                        AndAlso t.col_Languagecode = langCode).FirstOrDefault
                    If Not enumValueTrans Is Nothing Then
                        strOutput = enumValueTrans.col_EnumText
                    End If
                End If
            End With
        End Using
        Return strOutput
    End Function

    ''' <summary>
    ''' VB runs instance field initializers after the base constructor call in every constructor, so
    ''' Me is a constructed context here. Each context therefore owns one controller bound to it.
    ''' </summary>
    Private m_JournalControllerInstance As New JournalController(Me)
    Public ReadOnly Property JournalControllerInstance As JournalController
        Get
            Return m_JournalControllerInstance
        End Get
    End Property

    ''' <summary>
    ''' Declared WithEvents, so handlers in this class that name MedicalRecords in a Handles clause
    ''' are connected to this instance.
    ''' </summary>
    Public WithEvents MedicalRecords As New m_MedicalRecords(Me)

    Public WithEvents RichText As New m_RichText(Me)

    Private m_WebServiceTransferControllerInstance As New WebServiceTransferController(Me)
    Public ReadOnly Property WebServiceTransferControllerInstance As WebServiceTransferController
        Get
            Return m_WebServiceTransferControllerInstance
        End Get
    End Property


    ''' <summary>
    ''' Returns the diagnosis row's batch flag, treating a missing row and a null col_Batch alike as
    ''' False. SingleOrDefault throws if more than one row has the given ID.
    ''' </summary>
    Public Function GetBatch(ByVal pJournalDiagnosisID As Integer) As Boolean
        Dim ret = Me.tbl_JournalDiagnosis.SingleOrDefault(Function(d) d.col_ID = pJournalDiagnosisID)
        If Not ret Is Nothing AndAlso ret.col_Batch.HasValue Then
            ' HasValue was checked above, so converting the nullable value to Boolean here cannot
            ' fail.
            Return ret.col_Batch
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Does nothing when no row has the ID. Otherwise, the parameterless SubmitChanges calls the
    ''' overridden SubmitChanges(ConflictMode) above, so entity callbacks, the UseTransaction choice
    ''' and error wrapping all apply. Any other pending changes on this context are saved along with
    ''' the flag.
    ''' </summary>
    Public Sub SetBatch(ByVal pJournalDiagnosisID As Integer, ByVal pBatch As Boolean)
        Dim ret = Me.tbl_JournalDiagnosis.SingleOrDefault(Function(d) d.col_ID = pJournalDiagnosisID)
        If Not ret Is Nothing Then
            ret.col_Batch = pBatch
            Me.SubmitChanges()
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when no user has the given ID; the query is sent when FirstOrDefault runs.
    ''' </summary>
    Public Function GetUserById(ByVal pUserId As Integer) As tbl_User
        Return (From u As tbl_User In Me.tbl_Users Where u.col_ID = pUserId).FirstOrDefault
    End Function

#Region "Constructors"
    ''' <summary>
    ''' Uses the connection string from the application settings; GetEnumValue relies on this
    ''' constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New(My.Settings.TorriTix_ClinicConnectionString, mappingSource)
    End Sub

    Public Sub New(ByVal connection As String)
        MyBase.New(connection, mappingSource)
    End Sub

    ''' <summary>
    ''' Takes an existing connection; in the transactional path, SubmitChanges closes this
    ''' connection after each submit.
    ''' </summary>
    Public Sub New(ByVal connection As System.Data.IDbConnection)
        MyBase.New(connection, mappingSource)
    End Sub

    ''' <summary>
    ''' The parameter name shadows the shared mappingSource used by the other constructors, so the
    ''' caller's mapping source is the one passed to the base class.
    ''' </summary>
    Public Sub New(ByVal connection As String, ByVal mappingSource As System.Data.Linq.Mapping.MappingSource)
        MyBase.New(connection, mappingSource)
    End Sub

    Public Sub New(ByVal connection As System.Data.IDbConnection, ByVal mappingSource As System.Data.Linq.Mapping.MappingSource)
        MyBase.New(connection, mappingSource)
    End Sub
#End Region

#End Region

#Region " - Tables - "

    ''' <summary>
    ''' Each table property returns GetTable for its entity type; queries built on it run only when
    ''' enumerated, and changes to its rows are saved by SubmitChanges.
    ''' </summary>
    Public ReadOnly Property tbl_Accounts() As System.Data.Linq.Table(Of tbl_Account)
        Get
            Return Me.GetTable(Of tbl_Account)()
        End Get
    End Property

    Public ReadOnly Property tbl_ZipCodes() As System.Data.Linq.Table(Of tbl_ZipCode)
        Get
            Return Me.GetTable(Of tbl_ZipCode)()
        End Get
    End Property

    Public ReadOnly Property tbl_AccountClients() As System.Data.Linq.Table(Of tbl_AccountClient)
        Get
            Return Me.GetTable(Of tbl_AccountClient)()
        End Get
    End Property

    Public ReadOnly Property tbl_AccountClientAccountDeviations() As System.Data.Linq.Table(Of tbl_AccountClientAccountDeviation)
        Get
            Return Me.GetTable(Of tbl_AccountClientAccountDeviation)()
        End Get
    End Property

    Public ReadOnly Property tbl_AccountClientBankAccounts() As System.Data.Linq.Table(Of tbl_AccountClientBankAccount)
        Get
            Return Me.GetTable(Of tbl_AccountClientBankAccount)()
        End Get
    End Property

    Public ReadOnly Property tbl_AccountClientLedgerExports() As System.Data.Linq.Table(Of tbl_AccountClientLedgerExport)
        Get
            Return Me.GetTable(Of tbl_AccountClientLedgerExport)()
        End Get
    End Property

    Public ReadOnly Property tbl_AccountsExports() As System.Data.Linq.Table(Of tbl_AccountsExport)
        Get
            Return Me.GetTable(Of tbl_AccountsExport)()
        End Get
    End Property

    Public ReadOnly Property tbl_AccountsExportSubs() As System.Data.Linq.Table(Of tbl_AccountsExportSub)
        Get
            Return Me.GetTable(Of tbl_AccountsExportSub)()
        End Get
    End Property

    Public ReadOnly Property tbl_Addresses() As System.Data.Linq.Table(Of tbl_Address)
        Get
            Return Me.GetTable(Of tbl_Address)()
        End Get
    End Property

    Public ReadOnly Property tbl_ADSecurityGroups() As System.Data.Linq.Table(Of tbl_ADSecurityGroup)
        Get
            Return Me.GetTable(Of tbl_ADSecurityGroup)()
        End Get
    End Property

    Public ReadOnly Property tbl_Agents() As System.Data.Linq.Table(Of tbl_Agent)
        Get
            Return Me.GetTable(Of tbl_Agent)()
        End Get
    End Property

    Public ReadOnly Property tbl_AgentHistories() As System.Data.Linq.Table(Of tbl_AgentHistory)
        Get
            Return Me.GetTable(Of tbl_AgentHistory)()
        End Get
    End Property

    Public ReadOnly Property tbl_AgentInfos() As System.Data.Linq.Table(Of tbl_AgentInfo)
        Get
            Return Me.GetTable(Of tbl_AgentInfo)()
        End Get
    End Property

    Public ReadOnly Property tbl_AgentLogs() As System.Data.Linq.Table(Of tbl_AgentLog)
        Get
            Return Me.GetTable(Of tbl_AgentLog)()
        End Get
    End Property

    Public ReadOnly Property tbl_AgentStatus() As System.Data.Linq.Table(Of tbl_AgentStatus)
        Get
            Return Me.GetTable(Of tbl_AgentStatus)()
        End Get
    End Property

    Public ReadOnly Property tbl_AgriaClaims() As System.Data.Linq.Table(Of tbl_AgriaClaim)
        Get
            Return Me.GetTable(Of tbl_AgriaClaim)()
        End Get
    End Property

    Public ReadOnly Property tbl_Animals() As System.Data.Linq.Table(Of tbl_Animal)
        Get
            Return Me.GetTable(Of tbl_Animal)()
        End Get
    End Property

    Public ReadOnly Property tbl_AnimalBreeds() As System.Data.Linq.Table(Of tbl_AnimalBreed)
        Get
            Return Me.GetTable(Of tbl_AnimalBreed)()
        End Get
    End Property

    Public ReadOnly Property tbl_AnimalBreedTranslations() As System.Data.Linq.Table(Of tbl_AnimalBreedTranslation)
        Get
            Return Me.GetTable(Of tbl_AnimalBreedTranslation)()
        End Get
    End Property

    Public ReadOnly Property tbl_AnimalColors() As System.Data.Linq.Table(Of tbl_AnimalColor)
        Get
            Return Me.GetTable(Of tbl_AnimalColor)()
        End Get
    End Property

    Public ReadOnly Property tbl_AnimalColorTranslations() As System.Data.Linq.Table(Of tbl_AnimalColorTranslation)
        Get
            Return Me.GetTable(Of tbl_AnimalColorTranslation)()
        End Get
    End Property

    Public ReadOnly Property tbl_AnimalFjosloggs() As System.Data.Linq.Table(Of tbl_AnimalFjoslogg)
        Get
            Return Me.GetTable(Of tbl_AnimalFjoslogg)()
        End Get
    End Property

    Public ReadOnly Property tbl_AnimalInactives() As System.Data.Linq.Table(Of tbl_AnimalInactive)
        Get
            Return Me.GetTable(Of tbl_AnimalInactive)()
        End Get
    End Property

    Public ReadOnly Property tbl_AnimalInactiveTranslations() As System.Data.Linq.Table(Of tbl_AnimalInactiveTranslation)
        Get
            Return Me.GetTable(Of tbl_AnimalInactiveTranslation)()
        End Get
    End Property

    Public ReadOnly Property tbl_AnimalMetaIconRelations() As System.Data.Linq.Table(Of tbl_AnimalMetaIconRelation)
        Get
            Return Me.GetTable(Of tbl_AnimalMetaIconRelation)()
        End Get
    End Property

    Public ReadOnly Property tbl_AnimalMetaIcons() As System.Data.Linq.Table(Of tbl_AnimalMetaIcon)
        Get
            Return Me.GetTable(Of tbl_AnimalMetaIcon)()
        End Get
    End Property

    Public ReadOnly Property tbl_AnimalOwnerChanges() As System.Data.Linq.Table(Of tbl_AnimalOwnerChange)
        Get
            Return Me.GetTable(Of tbl_AnimalOwnerChange)()
        End Get
    End Property

    Public ReadOnly Property tbl_AnimalSexes() As System.Data.Linq.Table(Of tbl_AnimalSex)
        Get
            Return Me.GetTable(Of tbl_AnimalSex)()
        End Get
    End Property

    Public ReadOnly Property tbl_AnimalSexTranslations() As System.Data.Linq.Table(Of tbl_AnimalSexTranslation)
        Get
            Return Me.GetTable(Of tbl_AnimalSexTranslation)()
        End Get
    End Property

    ''' <summary>
    ''' The property and entity type names differ here; queries and inserts go by the entity type
    ''' tbl_AnimalSpecy.
    ''' </summary>
    Public ReadOnly Property tbl_AnimalSpecies() As System.Data.Linq.Table(Of tbl_AnimalSpecy)
        Get
            Return Me.GetTable(Of tbl_AnimalSpecy)()
        End Get
    End Property

    Public ReadOnly Property tbl_AnimalSpeciesTranslations() As System.Data.Linq.Table(Of tbl_AnimalSpeciesTranslation)
        Get
            Return Me.GetTable(Of tbl_AnimalSpeciesTranslation)()
        End Get
    End Property

    Public ReadOnly Property tbl_AnimalStatus() As System.Data.Linq.Table(Of tbl_AnimalStatus)
        Get
            Return Me.GetTable(Of tbl_AnimalStatus)()
        End Get
    End Property

    Public ReadOnly Property tbl_AnimalStatusTranslations() As System.Data.Linq.Table(Of tbl_AnimalStatusTranslation)
        Get
            Return Me.GetTable(Of tbl_AnimalStatusTranslation)()
        End Get
    End Property

    Public ReadOnly Property tbl_AnimalWeights() As System.Data.Linq.Table(Of tbl_AnimalWeight)
        Get
            Return Me.GetTable(Of tbl_AnimalWeight)()
        End Get
    End Property

    Public ReadOnly Property tbl_Appointments() As System.Data.Linq.Table(Of tbl_Appointment)
        Get
            Return Me.GetTable(Of tbl_Appointment)()
        End Get
    End Property

    Public ReadOnly Property tbl_AppointmentColors() As System.Data.Linq.Table(Of tbl_AppointmentColor)
        Get
            Return Me.GetTable(Of tbl_AppointmentColor)()
        End Get
    End Property

    Public ReadOnly Property tbl_AppointmentVisits() As System.Data.Linq.Table(Of tbl_AppointmentVisit)
        Get
            Return Me.GetTable(Of tbl_AppointmentVisit)()
        End Get
    End Property

    Public ReadOnly Property tbl_AttachmentDatas() As System.Data.Linq.Table(Of tbl_AttachmentData)
        Get
            Return Me.GetTable(Of tbl_AttachmentData)()
        End Get
    End Property

    Public ReadOnly Property tbl_AttachmentTemplates() As System.Data.Linq.Table(Of tbl_AttachmentTemplate)
        Get
            Return Me.GetTable(Of tbl_AttachmentTemplate)()
        End Get
    End Property

    Public ReadOnly Property tbl_AutomaticDebitationControls() As System.Data.Linq.Table(Of tbl_AutomaticDebitationControl)
        Get
            Return Me.GetTable(Of tbl_AutomaticDebitationControl)()
        End Get
    End Property

    Public ReadOnly Property tbl_AutomaticDebitationPriceJournals() As System.Data.Linq.Table(Of tbl_AutomaticDebitationPriceJournal)
        Get
            Return Me.GetTable(Of tbl_AutomaticDebitationPriceJournal)()
        End Get
    End Property

    Public ReadOnly Property tbl_Bills() As System.Data.Linq.Table(Of tbl_Bill)
        Get
            Return Me.GetTable(Of tbl_Bill)()
        End Get
    End Property

    Public ReadOnly Property tbl_BillPrints() As System.Data.Linq.Table(Of tbl_BillPrint)
        Get
            Return Me.GetTable(Of tbl_BillPrint)()
        End Get
    End Property

    Public ReadOnly Property tbl_BillReminders() As System.Data.Linq.Table(Of tbl_BillReminder)
        Get
            Return Me.GetTable(Of tbl_BillReminder)()
        End Get
    End Property

    Public ReadOnly Property tbl_BillStandardCustomerInfos() As System.Data.Linq.Table(Of tbl_BillStandardCustomerInfo)
        Get
            Return Me.GetTable(Of tbl_BillStandardCustomerInfo)()
        End Get
    End Property

    Public ReadOnly Property tbl_BillStatus() As System.Data.Linq.Table(Of tbl_BillStatus)
        Get
            Return Me.GetTable(Of tbl_BillStatus)()
        End Get
    End Property

    Public ReadOnly Property tbl_BillSubs() As System.Data.Linq.Table(Of tbl_BillSub)
        Get
            Return Me.GetTable(Of tbl_BillSub)()
        End Get
    End Property

    Public ReadOnly Property tbl_BillSubExports() As System.Data.Linq.Table(Of tbl_BillSubExport)
        Get
            Return Me.GetTable(Of tbl_BillSubExport)()
        End Get
    End Property

    Public ReadOnly Property tbl_BillSubExportCancelLogs() As System.Data.Linq.Table(Of tbl_BillSubExportCancelLog)
        Get
            Return Me.GetTable(Of tbl_BillSubExportCancelLog)()
        End Get
    End Property

    Public ReadOnly Property tbl_Boars() As System.Data.Linq.Table(Of tbl_Boar)
        Get
            Return Me.GetTable(Of tbl_Boar)()
        End Get
    End Property

    Public ReadOnly Property tbl_Budgets() As System.Data.Linq.Table(Of tbl_Budget)
        Get
            Return Me.GetTable(Of tbl_Budget)()
        End Get
    End Property

    Public ReadOnly Property tbl_CashPayTermLogs() As System.Data.Linq.Table(Of tbl_CashPayTermLog)
        Get
            Return Me.GetTable(Of tbl_CashPayTermLog)()
        End Get
    End Property

    Public ReadOnly Property tbl_CashWithdraws() As System.Data.Linq.Table(Of tbl_CashWithdraw)
        Get
            Return Me.GetTable(Of tbl_CashWithdraw)()
        End Get
    End Property

    Public ReadOnly Property tbl_Certificates() As System.Data.Linq.Table(Of tbl_Certificate)
        Get
            Return Me.GetTable(Of tbl_Certificate)()
        End Get
    End Property

    Public ReadOnly Property tbl_CertificateStds() As System.Data.Linq.Table(Of tbl_CertificateStd)
        Get
            Return Me.GetTable(Of tbl_CertificateStd)()
        End Get
    End Property

    ''' <summary>
    ''' Like the other table properties, this one holds no state of its own; each call asks the
    ''' context for the table of its entity type.
    ''' </summary>
    Public ReadOnly Property tbl_CertificateStdTexts() As System.Data.Linq.Table(Of tbl_CertificateStdText)
        Get
            Return Me.GetTable(Of tbl_CertificateStdText)()
        End Get
    End Property

#End Region

End Class
