' Maps each row of the wide view dbo.vie_JournalSearch onto an object through LINQ to SQL
' attributes. Required columns use plain Integer, Date and String types; columns that the view may
' leave NULL use Nullable types or String. Each Column attribute names the private field that the
' framework fills directly when a result row is read, so the setters run only when calling code
' assigns values. Every setter stores a value only when it differs from the current one and raises
' no event. No column is marked as a primary key, so LINQ to SQL offers these rows for querying
' only.
Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.vie_JournalSearch")> _
Public Class vie_JournalSearch

       ''' <summary>
       ''' Year and number are both nullable, so a row may lack one or both, and any code that
       ''' combines them must test HasValue before reading .Value.
       ''' </summary>
       Private _col_JournalYear As System.Nullable(Of Integer)

       Private _col_JournalNo As System.Nullable(Of Integer)

       Private _col_JournalPrefix As String

       ''' <summary>
       ''' Declared VarChar rather than NVarChar, so the column itself is non-Unicode even though
       ''' .NET holds it as an ordinary String.
       ''' </summary>
       Private _col_JournalNumberDisplayed As String

       ''' <summary>
       ''' A non-nullable Date, so it reads as Date.MinValue until a row fills it; a NULL cannot be
       ''' represented here.
       ''' </summary>
       Private _col_RDate As Date

       Private _col_Customer As String

       Private _col_AnimalName As String

       ''' <summary>
       ''' The status text is nullable while col_StatusID is a required integer, so a row can carry
       ''' an ID without a matching text.
       ''' </summary>
       Private _col_Status As String

       Private _col_DepartmentID As Integer

       Private _col_AnimalID As Integer

       Private _col_StatusID As Integer

       Private _col_UDate As Date

       Private _col_Student As String

       ''' <summary>
       ''' NVarChar(MAX) text held in a plain String field, with no deferred loading, so the full
       ''' text is read with every row the query returns.
       ''' </summary>
       Private _col_JournalAnamnesis As String

       Private _col_TaskSubject As String

       Private _col_ConnectedForms As String

       Private _col_UserName As String

       Private _col_InvestigateType As String

       Private _col_TreatmentType As String

       Private _col_MedicineName As String

       Private _col_SkilledDiagnosis As String

       ''' <summary>
       ''' Species and breed IDs are both nullable, so filters on them must allow for Nothing, and a
       ''' comparison against an empty value never matches a number.
       ''' </summary>
       Private _col_AnimalSpeciesID As System.Nullable(Of Integer)

       Private _col_BreedID As System.Nullable(Of Integer)

       ''' <summary>
       ''' Nullable and five characters wide here, whereas the normalized species and breed views
       ''' declare their language code NOT NULL.
       ''' </summary>
       Private _col_LanguageCode As String

       ''' <summary>
       ''' Nothing when the view returns NULL; Nullable.Equals makes Nothing-to-Nothing assignments
       ''' a no-op.
       ''' </summary>
       Private _col_ResponsibleUserID As System.Nullable(Of Integer)

       ''' <summary>
       ''' Required integer, yet not flagged IsPrimaryKey, so LINQ to SQL does not use it to
       ''' identify or track rows.
       ''' </summary>
       Private _col_ID As Integer

       ''' <summary>
       ''' VarChar like the journal number text, but with its own declared width of 151; the setter
       ''' checks neither width.
       ''' </summary>
       Private _col_BillNumberDisplayed As String

       ''' <summary>
       ''' Decimal(18,4) holds at most four decimal places in the column. Decimal equality ignores
       ''' trailing zeros, so 0.25 replacing 0.2500 is skipped.
       ''' </summary>
       Private _col_TaxRate As System.Nullable(Of Decimal)

       ''' <summary>
       ''' Nullable and up to 10 characters here, while vie_GoldCustomer declares its AccountNo NOT
       ''' NULL.
       ''' </summary>
       Private _col_AccountNo As String

       Private _col_CustomerID As Integer

       Public Sub New()
           MyBase.New()
       End Sub

       <Column(Storage:="_col_JournalYear", DbType:="Int")> _
       Public Property col_JournalYear() As System.Nullable(Of Integer)
           Get
               Return Me._col_JournalYear
           End Get
           Set(value As System.Nullable(Of Integer))
               If (Me._col_JournalYear.Equals(value) = false) Then
                   Me._col_JournalYear = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_JournalNo", DbType:="Int")> _
       Public Property col_JournalNo() As System.Nullable(Of Integer)
           Get
               Return Me._col_JournalNo
           End Get
           Set(value As System.Nullable(Of Integer))
               If (Me._col_JournalNo.Equals(value) = false) Then
                   Me._col_JournalNo = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_JournalPrefix", DbType:="NVarChar(10)")> _
       Public Property col_JournalPrefix() As String
           Get
               Return Me._col_JournalPrefix
           End Get
           Set(value As String)
               If (String.Equals(Me._col_JournalPrefix, value) = false) Then
                   Me._col_JournalPrefix = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_JournalNumberDisplayed", DbType:="VarChar(152)")> _
       Public Property col_JournalNumberDisplayed() As String
           Get
               Return Me._col_JournalNumberDisplayed
           End Get
           Set(value As String)
               If (String.Equals(Me._col_JournalNumberDisplayed, value) = false) Then
                   Me._col_JournalNumberDisplayed = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> _
       Public Property col_RDate() As Date
           Get
               Return Me._col_RDate
           End Get
           Set(value As Date)
               ' Date equality compares ticks only, so assigning the same moment with a different
               ' Kind leaves the field unchanged.
               If ((Me._col_RDate = value)  _
                           = false) Then
                   Me._col_RDate = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_Customer", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)> _
       Public Property col_Customer() As String
           Get
               Return Me._col_Customer
           End Get
           Set(value As String)
               If (String.Equals(Me._col_Customer, value) = false) Then
                   Me._col_Customer = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_AnimalName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)> _
       Public Property col_AnimalName() As String
           Get
               Return Me._col_AnimalName
           End Get
           Set(value As String)
               If (String.Equals(Me._col_AnimalName, value) = false) Then
                   Me._col_AnimalName = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_Status", DbType:="NVarChar(50)")> _
       Public Property col_Status() As String
           Get
               Return Me._col_Status
           End Get
           Set(value As String)
               If (String.Equals(Me._col_Status, value) = false) Then
                   Me._col_Status = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_DepartmentID", DbType:="Int NOT NULL")> _
       Public Property col_DepartmentID() As Integer
           Get
               Return Me._col_DepartmentID
           End Get
           Set(value As Integer)
               If ((Me._col_DepartmentID = value)  _
                           = false) Then
                   Me._col_DepartmentID = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_AnimalID", DbType:="Int NOT NULL")> _
       Public Property col_AnimalID() As Integer
           Get
               Return Me._col_AnimalID
           End Get
           Set(value As Integer)
               If ((Me._col_AnimalID = value)  _
                           = false) Then
                   Me._col_AnimalID = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_StatusID", DbType:="Int NOT NULL")> _
       Public Property col_StatusID() As Integer
           Get
               Return Me._col_StatusID
           End Get
           Set(value As Integer)
               If ((Me._col_StatusID = value)  _
                           = false) Then
                   Me._col_StatusID = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_UDate", DbType:="DateTime NOT NULL")> _
       Public Property col_UDate() As Date
           Get
               Return Me._col_UDate
           End Get
           Set(value As Date)
               If ((Me._col_UDate = value)  _
                           = false) Then
                   Me._col_UDate = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_Student", DbType:="NVarChar(50)")> _
       Public Property col_Student() As String
           Get
               Return Me._col_Student
           End Get
           Set(value As String)
               If (String.Equals(Me._col_Student, value) = false) Then
                   Me._col_Student = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_JournalAnamnesis", DbType:="NVarChar(MAX)")> _
       Public Property col_JournalAnamnesis() As String
           Get
               Return Me._col_JournalAnamnesis
           End Get
           Set(value As String)
               If (String.Equals(Me._col_JournalAnamnesis, value) = false) Then
                   Me._col_JournalAnamnesis = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_TaskSubject", DbType:="NVarChar(255)")> _
       Public Property col_TaskSubject() As String
           Get
               Return Me._col_TaskSubject
           End Get
           Set(value As String)
               If (String.Equals(Me._col_TaskSubject, value) = false) Then
                   Me._col_TaskSubject = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_ConnectedForms", DbType:="NVarChar(250)")> _
       Public Property col_ConnectedForms() As String
           Get
               Return Me._col_ConnectedForms
           End Get
           Set(value As String)
               If (String.Equals(Me._col_ConnectedForms, value) = false) Then
                   Me._col_ConnectedForms = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_UserName", DbType:="NVarChar(50)")> _
       Public Property col_UserName() As String
           Get
               Return Me._col_UserName
           End Get
           Set(value As String)
               If (String.Equals(Me._col_UserName, value) = false) Then
                   Me._col_UserName = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_InvestigateType", DbType:="NVarChar(100)")> _
       Public Property col_InvestigateType() As String
           Get
               Return Me._col_InvestigateType
           End Get
           Set(value As String)
               If (String.Equals(Me._col_InvestigateType, value) = false) Then
                   Me._col_InvestigateType = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_TreatmentType", DbType:="NVarChar(100)")> _
       Public Property col_TreatmentType() As String
           Get
               Return Me._col_TreatmentType
           End Get
           Set(value As String)
               If (String.Equals(Me._col_TreatmentType, value) = false) Then
                   Me._col_TreatmentType = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_MedicineName", DbType:="NVarChar(100)")> _
       Public Property col_MedicineName() As String
           Get
               Return Me._col_MedicineName
           End Get
           Set(value As String)
               If (String.Equals(Me._col_MedicineName, value) = false) Then
                   Me._col_MedicineName = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_SkilledDiagnosis", DbType:="NVarChar(1000)")> _
       Public Property col_SkilledDiagnosis() As String
           Get
               Return Me._col_SkilledDiagnosis
           End Get
           Set(value As String)
               If (String.Equals(Me._col_SkilledDiagnosis, value) = false) Then
                   Me._col_SkilledDiagnosis = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_AnimalSpeciesID", DbType:="Int")> _
       Public Property col_AnimalSpeciesID() As System.Nullable(Of Integer)
           Get
               Return Me._col_AnimalSpeciesID
           End Get
           Set(value As System.Nullable(Of Integer))
               If (Me._col_AnimalSpeciesID.Equals(value) = false) Then
                   Me._col_AnimalSpeciesID = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_BreedID", DbType:="Int")> _
       Public Property col_BreedID() As System.Nullable(Of Integer)
           Get
               Return Me._col_BreedID
           End Get
           Set(value As System.Nullable(Of Integer))
               If (Me._col_BreedID.Equals(value) = false) Then
                   Me._col_BreedID = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_LanguageCode", DbType:="NVarChar(5)")> _
       Public Property col_LanguageCode() As String
           Get
               Return Me._col_LanguageCode
           End Get
           Set(value As String)
               If (String.Equals(Me._col_LanguageCode, value) = false) Then
                   Me._col_LanguageCode = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_ResponsibleUserID", DbType:="Int")> _
       Public Property col_ResponsibleUserID() As System.Nullable(Of Integer)
           Get
               Return Me._col_ResponsibleUserID
           End Get
           Set(value As System.Nullable(Of Integer))
               If (Me._col_ResponsibleUserID.Equals(value) = false) Then
                   Me._col_ResponsibleUserID = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_ID", DbType:="Int NOT NULL")> _
       Public Property col_ID() As Integer
           Get
               Return Me._col_ID
           End Get
           Set(value As Integer)
               If ((Me._col_ID = value)  _
                           = false) Then
                   Me._col_ID = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_BillNumberDisplayed", DbType:="VarChar(151)")> _
       Public Property col_BillNumberDisplayed() As String
           Get
               Return Me._col_BillNumberDisplayed
           End Get
           Set(value As String)
               If (String.Equals(Me._col_BillNumberDisplayed, value) = false) Then
                   Me._col_BillNumberDisplayed = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_TaxRate", DbType:="Decimal(18,4)")> _
       Public Property col_TaxRate() As System.Nullable(Of Decimal)
           Get
               Return Me._col_TaxRate
           End Get
           Set(value As System.Nullable(Of Decimal))
               If (Me._col_TaxRate.Equals(value) = false) Then
                   Me._col_TaxRate = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_AccountNo", DbType:="NVarChar(10)")> _
       Public Property col_AccountNo() As String
           Get
               Return Me._col_AccountNo
           End Get
           Set(value As String)
               If (String.Equals(Me._col_AccountNo, value) = false) Then
                   Me._col_AccountNo = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_CustomerID", DbType:="Int NOT NULL")> _
       Public Property col_CustomerID() As Integer
           Get
               Return Me._col_CustomerID
           End Get
           Set(value As Integer)
               ' A plain integer comparison; with a non-nullable Integer, a missing customer
               ' cannot be represented, so 0 is the default before a row fills it.
               If ((Me._col_CustomerID = value)  _
                           = false) Then
                   Me._col_CustomerID = value
               End If
           End Set
       End Property
End Class
