' Extends the LINQ to SQL data context with reads and writes of single flags on journal and
' journal-diagnosis rows, lookups of users and journals, a translated enum-text lookup, and the
' constructors. The getters return a default (False, 0, Nothing or an empty string) when the row
' or value is missing. The setters skip missing rows and then call SubmitChanges at once, which
' also writes any other changes this context is tracking. Every constructor opens the base
' context, builds the same set of helper objects, each bound to this context, and calls OnCreated
' last.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Utility

Partial Public Class TorriTixDataContext
  Inherits DataContext

#Region "News"

  ''' <summary>
  ''' The column is a nullable integer. A missing journal or a null value both give False, and any
  ''' nonzero value gives True, so 1 and -1 both read as confirmed.
  ''' </summary>
  Public Function GetConfirmedAnimalIdentity(ByVal pJournalID As Integer) As Boolean
    ' SingleOrDefault gives Nothing when no row matches and throws if more than one row has this
    ' ID.
    Dim dRow As tbl_Journal = tbl_Journals.SingleOrDefault(Function(n) n.col_ID = pJournalID)
    If dRow Is Nothing Then Return False
    If Not dRow.col_ConfirmedAnimalIdentity.HasValue Then Return False
    Return (dRow.col_ConfirmedAnimalIdentity.Value <> 0)
  End Function

  Public Sub SetConfirmedAnimalIdentity(ByVal pJournalID As Integer, ByVal pValue As Boolean)
    Dim dRow As tbl_Journal = tbl_Journals.SingleOrDefault(Function(n) n.col_ID = pJournalID)
    If dRow Is Nothing Then Return
    ' In VB, CInt(True) is -1 and CInt(False) is 0, so a confirmation is stored as -1. This
    ' round-trips only because the getter treats any nonzero value as True.
    dRow.col_ConfirmedAnimalIdentity = CInt(pValue)
    ' SubmitChanges runs immediately and sends every pending change on this context, not just this
    ' column.
    SubmitChanges()
  End Sub


  Public Function GetUserById(ByVal pUserId As Integer) As tbl_User
    ' FirstOrDefault returns Nothing when no user matches and, unlike SingleOrDefault, does not
    ' throw on duplicate IDs.
    Return tbl_Users.Where(Function(u) u.col_ID = pUserId).FirstOrDefault
  End Function

  Public Function GetHealthCarePersonal() As IEnumerable(Of tbl_User)
    ' The query is deferred, so it runs each time it is enumerated and needs this context to still
    ' be alive. Only users whose type flag equals 1 are included. A missing user type or a null
    ' flag excludes the user.
    Return tbl_Users.Where(Function(u) u.tbl_UserType IsNot Nothing AndAlso u.tbl_UserType.col_IsHealthCarePersonal.HasValue AndAlso u.tbl_UserType.col_IsHealthCarePersonal.Value = 1)
  End Function

  'Batch
  Public Function GetBatch(ByVal pJournalDiagnosisID As Integer) As Boolean
    ' Callers cannot tell an undecided (null) batch flag or a missing diagnosis from an explicit
    ' False, because all three return False.
    Dim dRow As tbl_JournalDiagnosi = tbl_JournalDiagnosis.SingleOrDefault(Function(d) d.col_ID = pJournalDiagnosisID)
    If dRow Is Nothing Then Return False
    If Not dRow.col_Batch.HasValue Then Return False 'not yet decided
    Return dRow.col_Batch.Value
  End Function
  Public Sub SetBatch(ByVal pJournalDiagnosisID As Integer, ByVal pBatch As Boolean)
    Dim dRow As tbl_JournalDiagnosi = tbl_JournalDiagnosis.SingleOrDefault(Function(d) d.col_ID = pJournalDiagnosisID)
    If dRow Is Nothing Then Return
    ' This always writes a definite True or False, so these methods cannot set the flag back to
    ' undecided.
    dRow.col_Batch = pBatch
    SubmitChanges()
  End Sub

#End Region

  ''' <summary>
  ''' Returns 0 when no journal has this ID, so 0 cannot be told apart from a stored animal ID of 0.
  ''' </summary>
  Public Function GetAnimalIdByJournalId(ByVal pJournalId As Integer) As Integer
    Dim vJournalRow As tbl_Journal
    vJournalRow = tbl_Journals.Where(Function(vRow) vRow.col_ID = pJournalId).FirstOrDefault
    If vJournalRow Is Nothing Then Return 0
    Return vJournalRow.col_AnimalID
  End Function
  Public Function GetAnimalSpeciesIdByJournalId(ByVal pJournalId As Integer) As Integer
    ' Goes through GetJournalById and then the journal's animal association. A missing journal,
    ' missing animal or null species each fall through to 0.
    Dim j As tbl_Journal = GetJournalById(pJournalId)
    If j IsNot Nothing AndAlso j.tbl_Animal IsNot Nothing Then
      If j.tbl_Animal.col_AnimalSpeciesID.HasValue Then Return j.tbl_Animal.col_AnimalSpeciesID.Value
    End If
    Return 0
  End Function

  Public Function GetJournalById(ByVal pId As Integer) As tbl_Journal
    Return tbl_Journals.FirstOrDefault(Function(j) j.col_ID = pId)
  End Function

  ''' <summary>
  ''' Shared, so it opens and disposes its own context. It does not see unsubmitted changes held by
  ''' any other context. Returns an empty string when no enum value matches both the type and the
  ''' ID, or when no translation exists in the configured language.
  ''' </summary>
  Public Shared Function GetEnumValue(pEnumValueID As Integer, pEnumType As String) As String
    Dim ret As String = String.Empty
    Using vDbc As New TorriTixDataContext()
      Dim dEnumValue As tbl_EnumValue
      Dim translation As tbl_EnumValueTranslation
      dEnumValue = vDbc.tbl_EnumValues.Where(Function(e) e.col_EnumType = pEnumType And e.col_ID = pEnumValueID).FirstOrDefault
      If dEnumValue Is Nothing Then Return ret
      Dim vLanguageCode = Torritix.AppConfig.Settings.Enterprise.LanguageCode
      ' Translations come from DataCache rather than from vDbc, so the result depends on what that
      ' cache holds. When several translations match the value and language, the first one wins.
      translation = DataCache.GetEnumTranslations().Where(Function(n) n.col_RefEnumValueID = dEnumValue.col_ID AndAlso n.col_Languagecode = vLanguageCode).FirstOrDefault
      If translation IsNot Nothing Then ret = translation.col_EnumText
    End Using
    Return ret
  End Function


#Region "New Table Layout (Animal List)"

  ''' <summary>
  ''' Declared WithEvents so this class can handle m_Enum events with Handles clauses. Every
  ''' constructor assigns it.
  ''' </summary>
  Public WithEvents TorritixEnum As m_Enum

#End Region

  ''' <summary>
  ''' There is no setter, so callers always get the one controller built in the constructor for this
  ''' context.
  ''' </summary>
  Public ReadOnly Property WebServiceTransferControllerInstance() As WebServiceTransferController
    Get
      Return m_WebServiceTransferControllerInstance
    End Get
  End Property


  ''' <summary>
  ''' OnCreated runs at the end of every constructor, after all helpers are built. CommandTimeout is
  ''' in seconds, so queries may run for two minutes. Log is replaced with an OutputLogger only when
  ''' the clinic setting is on; otherwise it is left unchanged.
  ''' </summary>
  Private Sub OnCreated()
    CommandTimeout = 120

    If AppConfig.Settings.Clinic.LogPerfomanceInfo Then
      Log = New OutputLogger()
    End If
  End Sub

  Public Sub New()
    ' Takes the connection string from the application settings and uses the class's shared
    ' mappingSource.
    MyBase.New(My.MySettings.Default.TorriTix_ClinicConnectionString, mappingSource)
    ' Each helper gets this context, so its queries and SubmitChanges calls share this context's
    ' change tracking and connection.
    m_JournalControllerInstance = New JournalController(Me)
    MedicalRecords = New m_MedicalRecords(Me)
    RichText = New m_RichText(Me)
    ' The repositories are wrapped in Instance(Of T), each given a lambda that builds the
    ' repository over this context rather than an already built repository.
    AnimalRepository = New Instance(Of AnimalRepository)(Function() New AnimalRepository(Me))
    ClinicRepository = New Instance(Of ClinicRepository)(Function() New ClinicRepository(Me))
    CustomerContactLogRepository = New Instance(Of CustomerContactLogRepository)(Function() New CustomerContactLogRepository(Me))
    CustomerRepository = New Instance(Of CustomerRepository)(Function() New CustomerRepository(Me))
    DepartmentRepository = New Instance(Of DepartmentRepository)(Function() New DepartmentRepository(Me))
    DiagnosisRepository = New Instance(Of DiagnosisRepository)(Function() New DiagnosisRepository(Me))
    InseminationRepository = New Instance(Of InseminationRepository)(Function() New InseminationRepository(Me))
    MetricSystem = New Instance(Of MetricSystem)(Function() New MetricSystem(Me))
    PriceJournal = New Instance(Of PriceJournalRepo)(Function() New PriceJournalRepo(Me))
    RosterEmployeeRepository = New Instance(Of RosterEmployeeRepository)(Function() New RosterEmployeeRepository(Me))
    RosterFunctionRepository = New Instance(Of RosterFunctionRepository)(Function() New RosterFunctionRepository(Me))
    RosterLabelRepository = New Instance(Of RosterLabelRepository)(Function() New RosterLabelRepository(Me))
    m_VarFormControllerInstance = New VarFormController(Me)
    TorritixEnum = New m_Enum(Me)
    m_WebServiceTransferControllerInstance = New WebServiceTransferController(Me)
    InventoryLocation = New m_InventoryLocation(Me)
    InventoryMovement = New m_InventoryMovement(Me)
    InventoryPermission = New m_InventoryPermission(Me)
    InventoryStock = New m_InventoryStock(Me)
    InventoryUnit = New m_InventoryUnit(Me)
    PurchaseOrders = New m_PurchaseOrder(Me)
    ' Runs after the helpers are created, so the timeout and logger are applied to this context.
    OnCreated()
  End Sub

  Public Sub New(ByVal connection As String)
    ' Same sequence as the default constructor, but with a caller-supplied connection string. Any
    ' helper added to one constructor must be added to all four, or that constructor leaves it
    ' Nothing.
    MyBase.New(connection, mappingSource)
    m_JournalControllerInstance = New JournalController(Me)
    MedicalRecords = New m_MedicalRecords(Me)
    RichText = New m_RichText(Me)
    AnimalRepository = New Instance(Of AnimalRepository)(Function() New AnimalRepository(Me))
    ClinicRepository = New Instance(Of ClinicRepository)(Function() New ClinicRepository(Me))
    CustomerContactLogRepository = New Instance(Of CustomerContactLogRepository)(Function() New CustomerContactLogRepository(Me))
    CustomerRepository = New Instance(Of CustomerRepository)(Function() New CustomerRepository(Me))
    DepartmentRepository = New Instance(Of DepartmentRepository)(Function() New DepartmentRepository(Me))
    DiagnosisRepository = New Instance(Of DiagnosisRepository)(Function() New DiagnosisRepository(Me))
    InseminationRepository = New Instance(Of InseminationRepository)(Function() New InseminationRepository(Me))
    MetricSystem = New Instance(Of MetricSystem)(Function() New MetricSystem(Me))
    PriceJournal = New Instance(Of PriceJournalRepo)(Function() New PriceJournalRepo(Me))
    RosterEmployeeRepository = New Instance(Of RosterEmployeeRepository)(Function() New RosterEmployeeRepository(Me))
    RosterFunctionRepository = New Instance(Of RosterFunctionRepository)(Function() New RosterFunctionRepository(Me))
    RosterLabelRepository = New Instance(Of RosterLabelRepository)(Function() New RosterLabelRepository(Me))
    m_VarFormControllerInstance = New VarFormController(Me)
    TorritixEnum = New m_Enum(Me)
    m_WebServiceTransferControllerInstance = New WebServiceTransferController(Me)
    InventoryLocation = New m_InventoryLocation(Me)
    InventoryMovement = New m_InventoryMovement(Me)
    InventoryPermission = New m_InventoryPermission(Me)
    InventoryStock = New m_InventoryStock(Me)
    InventoryUnit = New m_InventoryUnit(Me)
    PurchaseOrders = New m_PurchaseOrder(Me)
    OnCreated()
  End Sub

  Public Sub New(ByVal connection As IDbConnection)
    ' Uses an existing IDbConnection, which lets this context share a connection the caller has
    ' already opened.
    MyBase.New(connection, mappingSource)
    m_JournalControllerInstance = New JournalController(Me)
    MedicalRecords = New m_MedicalRecords(Me)
    RichText = New m_RichText(Me)
    AnimalRepository = New Instance(Of AnimalRepository)(Function() New AnimalRepository(Me))
    ClinicRepository = New Instance(Of ClinicRepository)(Function() New ClinicRepository(Me))
    CustomerContactLogRepository = New Instance(Of CustomerContactLogRepository)(Function() New CustomerContactLogRepository(Me))
    CustomerRepository = New Instance(Of CustomerRepository)(Function() New CustomerRepository(Me))
    DepartmentRepository = New Instance(Of DepartmentRepository)(Function() New DepartmentRepository(Me))
    DiagnosisRepository = New Instance(Of DiagnosisRepository)(Function() New DiagnosisRepository(Me))
    InseminationRepository = New Instance(Of InseminationRepository)(Function() New InseminationRepository(Me))
    MetricSystem = New Instance(Of MetricSystem)(Function() New MetricSystem(Me))
    PriceJournal = New Instance(Of PriceJournalRepo)(Function() New PriceJournalRepo(Me))
    RosterEmployeeRepository = New Instance(Of RosterEmployeeRepository)(Function() New RosterEmployeeRepository(Me))
    RosterFunctionRepository = New Instance(Of RosterFunctionRepository)(Function() New RosterFunctionRepository(Me))
    RosterLabelRepository = New Instance(Of RosterLabelRepository)(Function() New RosterLabelRepository(Me))
    m_VarFormControllerInstance = New VarFormController(Me)
    TorritixEnum = New m_Enum(Me)
    m_WebServiceTransferControllerInstance = New WebServiceTransferController(Me)
    InventoryLocation = New m_InventoryLocation(Me)
    InventoryMovement = New m_InventoryMovement(Me)
    InventoryPermission = New m_InventoryPermission(Me)
    InventoryStock = New m_InventoryStock(Me)
    InventoryUnit = New m_InventoryUnit(Me)
    PurchaseOrders = New m_PurchaseOrder(Me)
    OnCreated()
  End Sub

  Public Sub New(ByVal connection As String, ByVal mappingSource As MappingSource)
    ' Here the mappingSource parameter shadows the shared field of the same name, so the caller's
    ' mapping is used instead of the default one.
    MyBase.New(connection, mappingSource)
    m_JournalControllerInstance = New JournalController(Me)
    MedicalRecords = New m_MedicalRecords(Me)
    RichText = New m_RichText(Me)
    AnimalRepository = New Instance(Of AnimalRepository)(Function() New AnimalRepository(Me))
    ClinicRepository = New Instance(Of ClinicRepository)(Function() New ClinicRepository(Me))
    CustomerContactLogRepository = New Instance(Of CustomerContactLogRepository)(Function() New CustomerContactLogRepository(Me))
    CustomerRepository = New Instance(Of CustomerRepository)(Function() New CustomerRepository(Me))
    DepartmentRepository = New Instance(Of DepartmentRepository)(Function() New DepartmentRepository(Me))
    DiagnosisRepository = New Instance(Of DiagnosisRepository)(Function() New DiagnosisRepository(Me))
    InseminationRepository = New Instance(Of InseminationRepository)(Function() New InseminationRepository(Me))
    MetricSystem = New Instance(Of MetricSystem)(Function() New MetricSystem(Me))
    PriceJournal = New Instance(Of PriceJournalRepo)(Function() New PriceJournalRepo(Me))
    RosterEmployeeRepository = New Instance(Of RosterEmployeeRepository)(Function() New RosterEmployeeRepository(Me))
    RosterFunctionRepository = New Instance(Of RosterFunctionRepository)(Function() New RosterFunctionRepository(Me))
    RosterLabelRepository = New Instance(Of RosterLabelRepository)(Function() New RosterLabelRepository(Me))
    m_VarFormControllerInstance = New VarFormController(Me)
    TorritixEnum = New m_Enum(Me)
    m_WebServiceTransferControllerInstance = New WebServiceTransferController(Me)
    InventoryLocation = New m_InventoryLocation(Me)
    InventoryMovement = New m_InventoryMovement(Me)
    InventoryPermission = New m_InventoryPermission(Me)
    InventoryStock = New m_InventoryStock(Me)
    InventoryUnit = New m_InventoryUnit(Me)
    PurchaseOrders = New m_PurchaseOrder(Me)
    OnCreated()
  End Sub


End Class
