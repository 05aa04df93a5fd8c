' Maps SQL Server views to plain classes that LINQ to SQL fills row by row. Each class names its
' view in a TableAttribute, and each property carries a ColumnAttribute whose Storage points at
' the private field that the framework writes directly. No ColumnAttribute sets Name, so every
' view must expose columns named exactly like the properties, such as col_BillID. None of the
' classes marks a column IsPrimaryKey, so LINQ to SQL reads rows through them but will not insert,
' update or delete through them, and no setter raises change notifications. The classes share no
' state; each instance holds one row, and Option Strict Off allows implicit narrowing conversions
' anywhere in the file.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data.SqlClient
Imports System.Data
Imports pvStdLib.Ado
Imports System.Data.linq.Mapping

#Region "vie_JournalsAndSalesOnBill"
''' <summary>
''' Each row of dbo.vie_JournalsAndSalesOnBill becomes one instance, pairing bill identity columns
''' with one journal-or-sale entry and its customer. The view is chosen by the TableAttribute
''' string, not by the class name, so the class can be renamed without touching the database, but
''' the string must match the view exactly.
''' </summary>
<System.Data.Linq.Mapping.TableAttribute(Name:="dbo.vie_JournalsAndSalesOnBill")> _
Public Class vie_JournalsAndSalesOnBill
    ''' <summary>
    ''' LINQ to SQL writes this field through the Storage setting on col_BillID, so loading a row
    ''' never runs the property setter. Renaming the field without changing that Storage string
    ''' makes the mapping fail when it is built.
    ''' </summary>
    Private _col_BillID As Integer

    ''' <summary>
    ''' Nullable because the BillNo column is plain Int without NOT NULL: a database NULL arrives as
    ''' Nothing rather than 0, so callers must test HasValue before reading .Value.
    ''' </summary>
    Private _col_BillNo As System.Nullable(Of Integer)

    Private _col_BillYear As System.Nullable(Of Integer)

    ''' <summary>
    ''' Int NOT NULL, so unlike the bill number this value is always present in a row read from the
    ''' view; only an instance built by hand can still hold the default 0.
    ''' </summary>
    Private _col_JournalSaleID As Integer

    ''' <summary>
    ''' Backed by a VarChar(4) column, so values read from the view have at most four characters;
    ''' this class gives no meaning to any particular value.
    ''' </summary>
    Private _col_Type As String

    Private _col_Amount As Decimal

    Private _col_Year As System.Nullable(Of Integer)

    Private _col_No As System.Nullable(Of Integer)

    Private _col_CustomerID As Integer

    Private _col_Customer As String

    Private _col_AccountClientID As Integer

    ''' <summary>
    ''' LINQ to SQL needs a parameterless constructor to create an instance for each row before it
    ''' fills the mapped fields.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' With no Name given, LINQ to SQL looks for a column called col_BillID in the view; renaming
    ''' the property therefore changes the column it reads, unless a Name is added to the attribute.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BillID", DbType:="Int NOT NULL")> _
    Public Property col_BillID() As Integer
        Get
            Return Me._col_BillID
        End Get
        Set(ByVal value As Integer)
            ' The guard skips the write when the value is unchanged. Because the class raises no
            ' change events, the outcome is the same either way; any change hook added later
            ' belongs inside this If so it fires only on real changes.
            If ((Me._col_BillID = value) _
                        = False) Then
                Me._col_BillID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' DbType Int without NOT NULL goes with Nullable(Of Integer); a plain Integer here would lose
    ''' the difference between NULL and 0.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BillNo", DbType:="Int")> _
    Public Property col_BillNo() As System.Nullable(Of Integer)
        Get
            Return Me._col_BillNo
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal and Nothing against 5 as
            ' different, so clearing a set value to Nothing still assigns. Writing (a = b) = False
            ' instead would give Nothing whenever either side is Nothing, the If would then be
            ' skipped, and setting 5 over Nothing would silently do nothing.
            If ((Me._col_BillNo.Equals(value) = True) _
                        = False) Then
                Me._col_BillNo = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BillYear", DbType:="Int")> _
    Public Property col_BillYear() As System.Nullable(Of Integer)
        Get
            Return Me._col_BillYear
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Same null-aware comparison as col_BillNo: assigning 7 over Nothing, or Nothing over
            ' 7, both store the new value, while 7 over 7 leaves the field alone.
            If ((Me._col_BillYear.Equals(value) = True) _
                        = False) Then
                Me._col_BillYear = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalSaleID", DbType:="Int NOT NULL")> _
    Public Property col_JournalSaleID() As Integer
        Get
            Return Me._col_JournalSaleID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_JournalSaleID = value) _
                        = False) Then
                Me._col_JournalSaleID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull false tells LINQ to SQL the string column is NOT NULL; string columns without this
    ''' setting are treated as nullable.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Type", DbType:="VarChar(4) NOT NULL", CanBeNull:=false)> _
    Public Property col_Type() As String
        Get
            Return Me._col_Type
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side without throwing and
            ' compares ordinally and case-sensitively, so changing "ab" to "AB" does assign, and
            ' Nothing versus an empty string counts as a change.
            If (String.Equals(Me._col_Type, value) = false) Then
                Me._col_Type = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL money keeps four decimal places and fits within Decimal, so an amount such as 12.3456
    ''' comes back exactly; a Double would not hold such amounts exactly.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Amount", DbType:="Money NOT NULL")> _
    Public Property col_Amount() As Decimal
        Get
            Return Me._col_Amount
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality compares numeric value, not scale, so setting 10.5 over a stored
            ' 10.50 counts as equal and the field keeps its old scale.
            If ((Me._col_Amount = value) _
                        = False) Then
                Me._col_Amount = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Year", DbType:="Int")> _
    Public Property col_Year() As System.Nullable(Of Integer)
        Get
            Return Me._col_Year
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If ((Me._col_Year.Equals(value) = True) _
                        = False) Then
                Me._col_Year = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_No", DbType:="Int")> _
    Public Property col_No() As System.Nullable(Of Integer)
        Get
            Return Me._col_No
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If ((Me._col_No.Equals(value) = True) _
                        = False) Then
                Me._col_No = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same col_CustomerID name and Integer type appear in vie_JournalSearch and
    ''' vie_LastCustomerSale, so LINQ queries can join results from those views on this property
    ''' directly.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerID", DbType:="Int NOT NULL")> _
    Public Property col_CustomerID() As Integer
        Get
            Return Me._col_CustomerID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_CustomerID = value) _
                        = False) Then
                Me._col_CustomerID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Declared NVarChar(30) here but NVarChar(100) in vie_JournalSearch; the DbType text describes
    ''' the column to LINQ to SQL and does not shorten strings read from the view.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Customer", DbType:="NVarChar(30) NOT NULL", CanBeNull:=false)> _
    Public Property col_Customer() As String
        Get
            Return Me._col_Customer
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Customer, value) = false) Then
                Me._col_Customer = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountClientID", DbType:="Int NOT NULL")> _
    Public Property col_AccountClientID() As Integer
        Get
            Return Me._col_AccountClientID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_AccountClientID = value) _
                        = False) Then
                Me._col_AccountClientID = value
            End If
        End Set
    End Property

End Class
#End Region

#Region "vie_JournalSearch"
''' <summary>
''' Each row of dbo.vie_JournalSearch brings a journal's numbering, dates, customer, animal, status,
''' user, treatment and bill fields together into one flat record. Many text columns lack NOT NULL
''' and come back as Nothing, so display code must handle missing values column by column.
''' </summary>
<System.Data.Linq.Mapping.TableAttribute(Name:="dbo.vie_JournalSearch")> _
Public Class vie_JournalSearch
    Private _col_JournalYear As System.Nullable(Of Integer)

    Private _col_JournalNo As System.Nullable(Of Integer)

    Private _col_JournalPrefix As String

    Private _col_JournalNumberDisplayed As String

    ''' <summary>
    ''' Non-nullable Date because RDate is DateTime NOT NULL; every row read from the view carries a
    ''' real value here.
    ''' </summary>
    Private _col_RDate As Date

    Private _col_Customer As String

    Private _col_AnimalName As String

    Private _col_Status As String

    Private _col_DepartmentID As Integer

    Private _col_AnimalID As Integer

    Private _col_StatusID As Integer

    Private _col_TimeOfDay As System.Nullable(Of Date)

    Private _col_UDate As Date

    Private _col_Student As String

    Private _col_JournalAnamnesis As String

    Private _col_TaskSubject As String

    Private _col_ConnectedForms As String

    Private _col_UserName As String

    Private _col_InvestigateType As String

    Private _col_TreatmentType As String

    Private _col_MedicineName As String

    Private _col_SkilledDiagnosis As String

    Private _col_AnimalSpeciesID As System.Nullable(Of Integer)

    Private _col_BreedID As System.Nullable(Of Integer)

    Private _col_LanguageCode As String

    Private _col_ResponsibleUserID As System.Nullable(Of Integer)

    Private _col_ID As Integer

    Private _col_BillNumberDisplayed As String

    Private _col_TaxRate As System.Nullable(Of Decimal)

    Private _col_AccountNo As String

    Private _col_CustomerID As Integer

    Public Sub New()
        MyBase.New()
    End Sub

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalYear", DbType:="Int")> _
    Public Property col_JournalYear() As System.Nullable(Of Integer)
        Get
            Return Me._col_JournalYear
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If ((Me._col_JournalYear.Equals(value) = True) _
                        = False) Then
                Me._col_JournalYear = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalNo", DbType:="Int")> _
    Public Property col_JournalNo() As System.Nullable(Of Integer)
        Get
            Return Me._col_JournalNo
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If ((Me._col_JournalNo.Equals(value) = True) _
                        = False) Then
                Me._col_JournalNo = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalPrefix", DbType:="NVarChar(10)")> _
    Public Property col_JournalPrefix() As String
        Get
            Return Me._col_JournalPrefix
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_JournalPrefix, value) = False) Then
                Me._col_JournalPrefix = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Display text comes ready-made from the view, up to 152 characters. This class does not build
    ''' it from col_JournalPrefix, col_JournalYear and col_JournalNo, so any change to its format
    ''' has to be made in the view.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalNumberDisplayed", DbType:="VarChar(152)")> _
    Public Property col_JournalNumberDisplayed() As String
        Get
            Return Me._col_JournalNumberDisplayed
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_JournalNumberDisplayed, value) = False) Then
                Me._col_JournalNumberDisplayed = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL datetime stores times to roughly three-millisecond steps, so values read here are
    ''' already rounded to that resolution and can differ slightly from a Date built in code.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> _
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            ' Date.Compare compares ticks only and ignores Kind, so a Local and a Utc value with
            ' equal ticks count as equal and leave the field unchanged.
            If (Date.Compare(Me._col_RDate, value) <> 0) Then
                Me._col_RDate = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Customer", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property col_Customer() As String
        Get
            Return Me._col_Customer
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Customer, value) = false) Then
                Me._col_Customer = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AnimalName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)> _
    Public Property col_AnimalName() As String
        Get
            Return Me._col_AnimalName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_AnimalName, value) = false) Then
                Me._col_AnimalName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' col_Status may come back Nothing even though col_StatusID is Int NOT NULL and always set, so
    ''' code showing the status text should not assume it exists.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Status", DbType:="NVarChar(50)")> _
    Public Property col_Status() As String
        Get
            Return Me._col_Status
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Status, value) = False) Then
                Me._col_Status = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DepartmentID", DbType:="Int NOT NULL")> _
    Public Property col_DepartmentID() As Integer
        Get
            Return Me._col_DepartmentID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_DepartmentID = value) _
                        = False) Then
                Me._col_DepartmentID = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AnimalID", DbType:="Int NOT NULL")> _
    Public Property col_AnimalID() As Integer
        Get
            Return Me._col_AnimalID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_AnimalID = value) _
                        = False) Then
                Me._col_AnimalID = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_StatusID", DbType:="Int NOT NULL")> _
    Public Property col_StatusID() As Integer
        Get
            Return Me._col_StatusID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_StatusID = value) _
                        = False) Then
                Me._col_StatusID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as a full nullable DateTime; when HasValue is true, the date part is whatever the
    ''' view returns, and only .Value.TimeOfDay isolates the clock time.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TimeOfDay", DbType:="DateTime")> _
    Public Property col_TimeOfDay() As System.Nullable(Of Date)
        Get
            Return Me._col_TimeOfDay
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            ' Nullable(Of Date).Equals compares the underlying ticks when both sides have values,
            ' matching the Date.Compare test used by the non-nullable date setters.
            If ((Me._col_TimeOfDay.Equals(value) = True) _
                        = False) Then
                Me._col_TimeOfDay = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UDate", DbType:="DateTime NOT NULL")> _
    Public Property col_UDate() As Date
        Get
            Return Me._col_UDate
        End Get
        Set(ByVal value As Date)
            If (Date.Compare(Me._col_UDate, value) <> 0) Then
                Me._col_UDate = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Student", DbType:="NVarChar(50)")> _
    Public Property col_Student() As String
        Get
            Return Me._col_Student
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Student, value) = False) Then
                Me._col_Student = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' NVarChar(MAX) has no length limit, so this may hold very long text, and every row read from
    ''' the view keeps it in memory whether or not the caller uses it.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalAnamnesis", DbType:="NVarChar(MAX)")> _
    Public Property col_JournalAnamnesis() As String
        Get
            Return Me._col_JournalAnamnesis
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_JournalAnamnesis, value) = False) Then
                Me._col_JournalAnamnesis = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TaskSubject", DbType:="NVarChar(255)")> _
    Public Property col_TaskSubject() As String
        Get
            Return Me._col_TaskSubject
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_TaskSubject, value) = False) Then
                Me._col_TaskSubject = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ConnectedForms", DbType:="NVarChar(250)")> _
    Public Property col_ConnectedForms() As String
        Get
            Return Me._col_ConnectedForms
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ConnectedForms, value) = False) Then
                Me._col_ConnectedForms = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserName", DbType:="NVarChar(50)")> _
    Public Property col_UserName() As String
        Get
            Return Me._col_UserName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_UserName, value) = False) Then
                Me._col_UserName = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InvestigateType", DbType:="NVarChar(100)")> _
    Public Property col_InvestigateType() As String
        Get
            Return Me._col_InvestigateType
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_InvestigateType, value) = False) Then
                Me._col_InvestigateType = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TreatmentType", DbType:="NVarChar(100)")> _
    Public Property col_TreatmentType() As String
        Get
            Return Me._col_TreatmentType
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_TreatmentType, value) = False) Then
                Me._col_TreatmentType = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineName", DbType:="NVarChar(100)")> _
    Public Property col_MedicineName() As String
        Get
            Return Me._col_MedicineName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_MedicineName, value) = False) Then
                Me._col_MedicineName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable text of up to 1000 characters; a NULL column reaches the caller as Nothing, not as
    ''' an empty string.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SkilledDiagnosis", DbType:="NVarChar(1000)")> _
    Public Property col_SkilledDiagnosis() As String
        Get
            Return Me._col_SkilledDiagnosis
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_SkilledDiagnosis, value) = False) Then
                Me._col_SkilledDiagnosis = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AnimalSpeciesID", DbType:="Int")> _
    Public Property col_AnimalSpeciesID() As System.Nullable(Of Integer)
        Get
            Return Me._col_AnimalSpeciesID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If ((Me._col_AnimalSpeciesID.Equals(value) = True) _
                        = False) Then
                Me._col_AnimalSpeciesID = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BreedID", DbType:="Int")> _
    Public Property col_BreedID() As System.Nullable(Of Integer)
        Get
            Return Me._col_BreedID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If ((Me._col_BreedID.Equals(value) = True) _
                        = False) Then
                Me._col_BreedID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' At most two characters. Rows whose code is NULL give Nothing, so comparisons should use
    ''' String.Equals or check for Nothing first.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LanguageCode", DbType:="NVarChar(2)")> _
    Public Property col_LanguageCode() As String
        Get
            Return Me._col_LanguageCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_LanguageCode, value) = False) Then
                Me._col_LanguageCode = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ResponsibleUserID", DbType:="Int")> _
    Public Property col_ResponsibleUserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ResponsibleUserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If ((Me._col_ResponsibleUserID.Equals(value) = True) _
                        = False) Then
                Me._col_ResponsibleUserID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Although named ID, this column is not marked IsPrimaryKey, so LINQ to SQL does not use it
    ''' for identity: two rows with the same col_ID become two separate instances.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", DbType:="Int NOT NULL")> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) _
                        = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Another prebuilt text column from the view, up to 151 characters and nullable, so a search
    ''' row may have no bill number to show.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BillNumberDisplayed", DbType:="VarChar(151)")> _
    Public Property col_BillNumberDisplayed() As String
        Get
            Return Me._col_BillNumberDisplayed
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_BillNumberDisplayed, value) = False) Then
                Me._col_BillNumberDisplayed = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,4) keeps four decimal places, so a stored 0.255 comes back as 0.2550; the column
    ''' allows NULL, hence Nullable(Of Decimal).
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TaxRate", DbType:="Decimal(18,4)")> _
    Public Property col_TaxRate() As System.Nullable(Of Decimal)
        Get
            Return Me._col_TaxRate
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            ' Nullable(Of Decimal).Equals compares values, so 0.2550 and 0.255 are equal and a
            ' scale-only difference does not replace the stored value.
            If ((Me._col_TaxRate.Equals(value) = True) _
                        = False) Then
                Me._col_TaxRate = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountNo", DbType:="NVarChar(10)")> _
    Public Property col_AccountNo() As String
        Get
            Return Me._col_AccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_AccountNo, value) = False) Then
                Me._col_AccountNo = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerID", DbType:="Int NOT NULL")> _
    Public Property col_CustomerID() As Integer
        Get
            Return Me._col_CustomerID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_CustomerID = value) _
                        = False) Then
                Me._col_CustomerID = value
            End If
        End Set
    End Property

End Class
#End Region

#Region "vie_LastCustomerSale"
''' <summary>
''' Each row of dbo.vie_LastCustomerSale carries a date, a text, a required customer ID and an
''' optional animal ID. Which sale counts as last is decided in the view; this class only holds what
''' the view returns.
''' </summary>
<System.Data.Linq.Mapping.TableAttribute(Name:="dbo.vie_LastCustomerSale")> _
Public Class vie_LastCustomerSale
    Private _col_RDate As Date

    Private _col_Text As String

    Private _col_CustomerID As Integer

    ''' <summary>
    ''' Nullable because the AnimalID column allows NULL; rows without an animal give Nothing, so
    ''' callers must check HasValue before using it.
    ''' </summary>
    Private _col_AnimalID As System.Nullable(Of Integer)

    Public Sub New()
        MyBase.New()
    End Sub

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> _
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            If (Date.Compare(Me._col_RDate, value) <> 0) Then
                Me._col_RDate = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Text", DbType:="NVarChar(250)")> _
    Public Property col_Text() As String
        Get
            Return Me._col_Text
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Text, value) = False) Then
                Me._col_Text = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerID", DbType:="Int NOT NULL")> _
    Public Property col_CustomerID() As Integer
        Get
            Return Me._col_CustomerID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_CustomerID = value) _
                        = False) Then
                Me._col_CustomerID = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AnimalID", DbType:="Int")> _
    Public Property col_AnimalID() As System.Nullable(Of Integer)
        Get
            Return Me._col_AnimalID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If ((Me._col_AnimalID.Equals(value) = True) _
                        = False) Then
                Me._col_AnimalID = value
            End If
        End Set
    End Property

End Class
#End Region

#Region "vie_LastSale"
''' <summary>
''' Mapped to dbo.vie_LastSales, plural, while the class name is singular; the TableAttribute
''' string, not the class name, must match the view.
''' </summary>
<System.Data.Linq.Mapping.TableAttribute(Name:="dbo.vie_LastSales")> _
Public Class vie_LastSale
    Private _col_ID As Integer

    Private _col_RDate As Date

    Private _col_Customer As String

    Public Sub New()
        MyBase.New()
    End Sub

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", DbType:="Int NOT NULL")> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) _
                        = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> _
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            If (Date.Compare(Me._col_RDate, value) <> 0) Then
                Me._col_RDate = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Customer", DbType:="NVarChar(30) NOT NULL", CanBeNull:=false)> _
    Public Property col_Customer() As String
        Get
            Return Me._col_Customer
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Customer, value) = false) Then
                Me._col_Customer = value
            End If
        End Set
    End Property

End Class
#End Region

#Region "vie_Property"
''' <summary>
''' Reads dbo.vie_Properties, plural. Each row ties a property name and its text value to a control,
''' class and form together with screen width, height and DPI; any choice of row for the current
''' display happens outside this class.
''' </summary>
<System.Data.Linq.Mapping.TableAttribute(Name:="dbo.vie_Properties")> _
Public Class vie_Property
    Private _col_ControlType As String

    Private _col_ClassName As String

    Private _col_ControlName As String

    Private _col_PropertyName As String

    Private _col_Value As String

    ''' <summary>
    ''' Screen width, height and DPI are plain NOT NULL Integers, so every row has all three and
    ''' matching them against a display is an exact integer comparison left to the caller.
    ''' </summary>
    Private _col_ScreenResWidth As Integer

    Private _col_ScreenResHeight As Integer

    Private _col_ScreenDpi As Integer

    Private _col_FormID As Integer

    Private _col_ParentControlID As System.Nullable(Of Integer)

    Public Sub New()
        MyBase.New()
    End Sub

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ControlType", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property col_ControlType() As String
        Get
            Return Me._col_ControlType
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ControlType, value) = false) Then
                Me._col_ControlType = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ClassName", DbType:="NVarChar(200) NOT NULL", CanBeNull:=false)> _
    Public Property col_ClassName() As String
        Get
            Return Me._col_ClassName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ClassName, value) = false) Then
                Me._col_ClassName = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ControlName", DbType:="NVarChar(200) NOT NULL", CanBeNull:=false)> _
    Public Property col_ControlName() As String
        Get
            Return Me._col_ControlName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ControlName, value) = false) Then
                Me._col_ControlName = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PropertyName", DbType:="NVarChar(200) NOT NULL", CanBeNull:=false)> _
    Public Property col_PropertyName() As String
        Get
            Return Me._col_PropertyName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PropertyName, value) = false) Then
                Me._col_PropertyName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Every value arrives as text, whatever type the named property really has, so callers must
    ''' convert it before applying it; with Option Strict Off that conversion can also happen
    ''' implicitly.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Value", DbType:="NVarChar(200) NOT NULL", CanBeNull:=false)> _
    Public Property col_Value() As String
        Get
            Return Me._col_Value
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Value, value) = false) Then
                Me._col_Value = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ScreenResWidth", DbType:="Int NOT NULL")> _
    Public Property col_ScreenResWidth() As Integer
        Get
            Return Me._col_ScreenResWidth
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ScreenResWidth = value) _
                        = False) Then
                Me._col_ScreenResWidth = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ScreenResHeight", DbType:="Int NOT NULL")> _
    Public Property col_ScreenResHeight() As Integer
        Get
            Return Me._col_ScreenResHeight
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ScreenResHeight = value) _
                        = False) Then
                Me._col_ScreenResHeight = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ScreenDpi", DbType:="Int NOT NULL")> _
    Public Property col_ScreenDpi() As Integer
        Get
            Return Me._col_ScreenDpi
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ScreenDpi = value) _
                        = False) Then
                Me._col_ScreenDpi = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_FormID", DbType:="Int NOT NULL")> _
    Public Property col_FormID() As Integer
        Get
            Return Me._col_FormID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_FormID = value) _
                        = False) Then
                Me._col_FormID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' A NULL in the view becomes Nothing here, so code that walks control parents must check
    ''' HasValue before reading .Value.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ParentControlID", DbType:="Int")> _
    Public Property col_ParentControlID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ParentControlID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If ((Me._col_ParentControlID.Equals(value) = True) _
                        = False) Then
                Me._col_ParentControlID = value
            End If
        End Set
    End Property

End Class
#End Region

#Region "vie_ReminderType"
''' <summary>
''' Each row of dbo.vie_ReminderType pairs an identity ID with a required name of up to 100
''' characters.
''' </summary>
<System.Data.Linq.Mapping.TableAttribute(Name:="dbo.vie_ReminderType")> _
Public Class vie_ReminderType
    Private _col_ID As Integer

    Private _col_Name As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' IsDbGenerated marks the value as coming from the IDENTITY column, so LINQ to SQL never sends
    ''' it in an INSERT, and AutoSync.Always refreshes it from the database after any write it
    ''' performs; rows read from the view simply arrive with it filled.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.Always, DbType:="Int NOT NULL IDENTITY", IsDbGenerated:=true)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) _
                        = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Name, value) = false) Then
                Me._col_Name = value
            End If
        End Set
    End Property

End Class
#End Region

#Region "vie_SaleItem"
''' <summary>
''' Each row of dbo.vie_SaleItems, plural, gives an item's identity ID, optional price code,
''' required name and an integer inactivity flag.
''' </summary>
<System.Data.Linq.Mapping.TableAttribute(Name:="dbo.vie_SaleItems")> _
Public Class vie_SaleItem
    Private _col_ID As Integer

    Private _col_PriceCode As String

    Private _col_ItemName As String

    ''' <summary>
    ''' Held as Integer rather than Boolean, so callers compare it numerically; this class attaches
    ''' no meaning to particular values.
    ''' </summary>
    Private _col_IsInactive As Integer

    Public Sub New()
        MyBase.New()
    End Sub

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.Always, DbType:="Int NOT NULL IDENTITY", IsDbGenerated:=true)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) _
                        = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' No CanBeNull setting and no NOT NULL in its DbType, so a missing price code arrives as
    ''' Nothing; code keyed on price codes must allow for it.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceCode", DbType:="NVarChar(15)")> _
    Public Property col_PriceCode() As String
        Get
            Return Me._col_PriceCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PriceCode, value) = False) Then
                Me._col_PriceCode = value
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ItemName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property col_ItemName() As String
        Get
            Return Me._col_ItemName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ItemName, value) = false) Then
                Me._col_ItemName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int NOT NULL, so every row has a value and a new instance starts at 0 until a row fills it.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsInactive", DbType:="Int NOT NULL")> _
    Public Property col_IsInactive() As Integer
        Get
            Return Me._col_IsInactive
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsInactive = value) _
                        = False) Then
                Me._col_IsInactive = value
            End If
        End Set
    End Property

End Class
#End Region
