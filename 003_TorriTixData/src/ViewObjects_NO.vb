' Maps the rows of three denormalized database views onto plain classes for LINQ to SQL reads:
' animals, bill lines, and customer contacts. Each class has the view name in its Table attribute,
' and each property has a Column attribute that names a private backing field as Storage, so the
' query engine fills those fields directly when it builds an object. Application code goes through
' the properties instead, and each setter writes only when the new value differs from the stored
' one. None of the columns is marked as a primary key, so these classes are meant for reading
' rows, not for pushing changes back through a DataContext.
Imports System.Data.Linq.Mapping

''' <summary>
''' Binds this class to the animal view. With no IsPrimaryKey column, LINQ to SQL cannot insert,
''' update or delete through it, and SubmitChanges refuses such changes for a key-less type.
''' </summary>
<Table(name:="dbo.View_AnimalDenormalized_NO")> _
Public Class View_AnimalDenormalized_NO
    ''' <summary>
    ''' Non-nullable Integer for an "Int NOT NULL" column, so a missing value reads as 0 on a new
    ''' object. A NULL from the database cannot be stored here, and materializing such a row would
    ''' fail.
    ''' </summary>
    Private _col_ID As Integer
    Private _Customer As String
    Private _InsuredBy As String
    ''' <summary>
    ''' The full birth date and the separate year, month and day parts are independent nullable
    ''' fields. Nothing in this class keeps them consistent, so a row may carry a year with no date,
    ''' or a date whose parts are all Nothing.
    ''' </summary>
    Private _col_BirthDate As Nullable(Of Date)
    Private _col_BirthYear As Nullable(Of Integer)
    Private _col_BirthMonth As Nullable(Of Integer)
    Private _col_BirthDay As Nullable(Of Integer)
    Private _col_Comment As String
    Private _col_IDChipDate As Nullable(Of Date)
    Private _col_IDChipNo As String
    Private _col_InactiveDate As Nullable(Of Date)
    ''' <summary>
    ''' Nullable(Of Boolean) holds three states for a nullable Bit column: True, False, and Nothing
    ''' for NULL. Code that reads it must handle Nothing and not treat it as False by default.
    ''' </summary>
    Private _col_IsRemovedFromList As Nullable(Of Boolean)
    Private _col_IsVerifiedDB As Nullable(Of Boolean)
    Private _col_Name As String
    Private _col_PedigreeName As String
    Private _col_Passport As String
    Private _col_RegNo As String
    Private _col_SentDB As Nullable(Of Date)
    Private _col_RDate As Nullable(Of Date)
    ''' <summary>
    ''' Held as String because the column is NChar(2), not a number. Its neighbour _col_RYearId is
    ''' the integer column.
    ''' </summary>
    Private _col_RYear As String
    Private _col_RYearId As Nullable(Of Integer)
    Private _PaidForBy As String
    Private _col_InsuranceNo As String
    Private _col_StatusID As Nullable(Of Integer)
    Private _Breed As String
    Private _Species As String
    Private _Gender As String
    Private _Color As String
    Private _Status As String
    Private _InactiveDueTo As String
    ''' <summary>
    ''' The owning customer's id is non-nullable, unlike _col_UserID below, which may be Nothing.
    ''' </summary>
    Private _col_CustomerID As Integer
    Private _AnnualID As String
    Private _col_UserID As Nullable(Of Integer)
    
    ''' <summary>
    ''' LINQ to SQL needs a public parameterless constructor to create an object for each row before
    ''' filling its Storage fields. Removing or hiding this constructor would stop queries against
    ''' the view from materializing.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Storage names the private field that LINQ to SQL assigns when reading a row, so this setter
    ''' runs only when application code sets the property. DbType records the SQL type and
    ''' nullability; the property itself enforces neither.
    ''' </summary>
    <Column(Storage:="_col_ID", DbType:="Int NOT NULL")> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Integer equality guard: setting 5 when the field already holds 5 leaves the field
            ' untouched, and any other value replaces it. No event or tracking follows either way,
            ' so the guard only skips a redundant write.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me._col_ID = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' CanBeNull:=false tells the mapping the column is NOT NULL. The setter below still accepts
    ''' Nothing, because String.Equals treats (Nothing, "x") as unequal and assigns.
    ''' </summary>
    <Column(Storage:="_Customer", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property Customer() As String
        Get
            Return Me._Customer
        End Get
        Set
            ' The shared String.Equals is null-safe and ordinal. Nothing vs Nothing counts as
            ' equal and skips the write, while "Rex" vs "rex" counts as different and assigns,
            ' since case is compared exactly.
            If (String.Equals(Me._Customer, value) = false) Then
                Me._Customer = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_InsuredBy", DbType:="NVarChar(100)")> _
    Public Property InsuredBy() As String
        Get
            Return Me._InsuredBy
        End Get
        Set
            If (String.Equals(Me._InsuredBy, value) = false) Then
                Me._InsuredBy = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' DateTime columns map to Nullable(Of Date), so a NULL in the view arrives as Nothing rather
    ''' than Date.MinValue.
    ''' </summary>
    <Column(Storage:="_col_BirthDate", DbType:="DateTime")> _
    Public Property col_BirthDate() As Nullable(Of Date)
        Get
            Return Me._col_BirthDate
        End Get
        Set
            ' Nullable(Of T).Equals counts two Nothing values as equal and Nothing vs a date as
            ' unequal. Setting Nothing over Nothing is therefore a no-op, while setting Nothing
            ' over a date clears it.
            If (Me._col_BirthDate.Equals(value) = false) Then
                Me._col_BirthDate = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_BirthYear", DbType:="Int")> _
    Public Property col_BirthYear() As Nullable(Of Integer)
        Get
            Return Me._col_BirthYear
        End Get
        Set
            If (Me._col_BirthYear.Equals(value) = false) Then
                Me._col_BirthYear = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_BirthMonth", DbType:="Int")> _
    Public Property col_BirthMonth() As Nullable(Of Integer)
        Get
            Return Me._col_BirthMonth
        End Get
        Set
            If (Me._col_BirthMonth.Equals(value) = false) Then
                Me._col_BirthMonth = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_BirthDay", DbType:="Int")> _
    Public Property col_BirthDay() As Nullable(Of Integer)
        Get
            Return Me._col_BirthDay
        End Get
        Set
            If (Me._col_BirthDay.Equals(value) = false) Then
                Me._col_BirthDay = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The declared lengths, such as 500 here, exist only in the mapping metadata. The setter does
    ''' not check length, so a longer string is kept in memory unchanged.
    ''' </summary>
    <Column(Storage:="_col_Comment", DbType:="NVarChar(500)")> _
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set
            If (String.Equals(Me._col_Comment, value) = false) Then
                Me._col_Comment = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_IDChipDate", DbType:="DateTime")> _
    Public Property col_IDChipDate() As Nullable(Of Date)
        Get
            Return Me._col_IDChipDate
        End Get
        Set
            If (Me._col_IDChipDate.Equals(value) = false) Then
                Me._col_IDChipDate = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_IDChipNo", DbType:="NVarChar(20)")> _
    Public Property col_IDChipNo() As String
        Get
            Return Me._col_IDChipNo
        End Get
        Set
            If (String.Equals(Me._col_IDChipNo, value) = false) Then
                Me._col_IDChipNo = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_InactiveDate", DbType:="DateTime")> _
    Public Property col_InactiveDate() As Nullable(Of Date)
        Get
            Return Me._col_InactiveDate
        End Get
        Set
            If (Me._col_InactiveDate.Equals(value) = false) Then
                Me._col_InactiveDate = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same three-state pattern as the other Bit columns: the guard compares HasValue first, so
    ''' Nothing and False are treated as different values.
    ''' </summary>
    <Column(Storage:="_col_IsRemovedFromList", DbType:="Bit")> _
    Public Property col_IsRemovedFromList() As Nullable(Of Boolean)
        Get
            Return Me._col_IsRemovedFromList
        End Get
        Set
            If (Me._col_IsRemovedFromList.Equals(value) = false) Then
                Me._col_IsRemovedFromList = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_IsVerifiedDB", DbType:="Bit")> _
    Public Property col_IsVerifiedDB() As Nullable(Of Boolean)
        Get
            Return Me._col_IsVerifiedDB
        End Get
        Set
            If (Me._col_IsVerifiedDB.Equals(value) = false) Then
                Me._col_IsVerifiedDB = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' One of only two strings in this class declared NOT NULL, the other being Customer. All the
    ''' remaining string columns here may come back as Nothing.
    ''' </summary>
    <Column(Storage:="_col_Name", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)> _
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set
            If (String.Equals(Me._col_Name, value) = false) Then
                Me._col_Name = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_PedigreeName", DbType:="NVarChar(40)")> _
    Public Property col_PedigreeName() As String
        Get
            Return Me._col_PedigreeName
        End Get
        Set
            If (String.Equals(Me._col_PedigreeName, value) = false) Then
                Me._col_PedigreeName = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_Passport", DbType:="NVarChar(50)")> _
    Public Property col_Passport() As String
        Get
            Return Me._col_Passport
        End Get
        Set
            If (String.Equals(Me._col_Passport, value) = false) Then
                Me._col_Passport = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_RegNo", DbType:="NVarChar(50)")> _
    Public Property col_RegNo() As String
        Get
            Return Me._col_RegNo
        End Get
        Set
            If (String.Equals(Me._col_RegNo, value) = false) Then
                Me._col_RegNo = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_SentDB", DbType:="DateTime")> _
    Public Property col_SentDB() As Nullable(Of Date)
        Get
            Return Me._col_SentDB
        End Get
        Set
            If (Me._col_SentDB.Equals(value) = false) Then
                Me._col_SentDB = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_RDate", DbType:="DateTime")> _
    Public Property col_RDate() As Nullable(Of Date)
        Get
            Return Me._col_RDate
        End Get
        Set
            If (Me._col_RDate.Equals(value) = false) Then
                Me._col_RDate = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NChar(2) is fixed length in SQL Server, which pads shorter stored values with spaces. A
    ''' one-character value therefore reads back as that character plus a trailing space, and
    ''' ordinal String.Equals will not match it against the unpadded text.
    ''' </summary>
    <Column(Storage:="_col_RYear", DbType:="NChar(2)")> _
    Public Property col_RYear() As String
        Get
            Return Me._col_RYear
        End Get
        Set
            If (String.Equals(Me._col_RYear, value) = false) Then
                Me._col_RYear = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Nullable integer companion to the two-character col_RYear. The two are separate columns, and
    ''' this class does not derive one from the other.
    ''' </summary>
    <Column(Storage:="_col_RYearId", DbType:="Int")> _
    Public Property col_RYearId() As Nullable(Of Integer)
        Get
            Return Me._col_RYearId
        End Get
        Set
            If (Me._col_RYearId.Equals(value) = false) Then
                Me._col_RYearId = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_PaidForBy", DbType:="NVarChar(100)")> _
    Public Property PaidForBy() As String
        Get
            Return Me._PaidForBy
        End Get
        Set
            If (String.Equals(Me._PaidForBy, value) = false) Then
                Me._PaidForBy = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_InsuranceNo", DbType:="NVarChar(50)")> _
    Public Property col_InsuranceNo() As String
        Get
            Return Me._col_InsuranceNo
        End Get
        Set
            If (String.Equals(Me._col_InsuranceNo, value) = false) Then
                Me._col_InsuranceNo = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_StatusID", DbType:="Int")> _
    Public Property col_StatusID() As Nullable(Of Integer)
        Get
            Return Me._col_StatusID
        End Get
        Set
            If (Me._col_StatusID.Equals(value) = false) Then
                Me._col_StatusID = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_Breed", DbType:="NVarChar(50)")> _
    Public Property Breed() As String
        Get
            Return Me._Breed
        End Get
        Set
            If (String.Equals(Me._Breed, value) = false) Then
                Me._Breed = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_Species", DbType:="NVarChar(50)")> _
    Public Property Species() As String
        Get
            Return Me._Species
        End Get
        Set
            If (String.Equals(Me._Species, value) = false) Then
                Me._Species = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_Gender", DbType:="NVarChar(50)")> _
    Public Property Gender() As String
        Get
            Return Me._Gender
        End Get
        Set
            If (String.Equals(Me._Gender, value) = false) Then
                Me._Gender = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_Color", DbType:="NVarChar(50)")> _
    Public Property Color() As String
        Get
            Return Me._Color
        End Get
        Set
            If (String.Equals(Me._Color, value) = false) Then
                Me._Color = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_Status", DbType:="NVarChar(50)")> _
    Public Property Status() As String
        Get
            Return Me._Status
        End Get
        Set
            If (String.Equals(Me._Status, value) = false) Then
                Me._Status = value
            End If
        End Set
    End Property
    
    <Column(Storage:="_InactiveDueTo", DbType:="NVarChar(50)")> _
    Public Property InactiveDueTo() As String
        Get
            Return Me._InactiveDueTo
        End Get
        Set
            If (String.Equals(Me._InactiveDueTo, value) = false) Then
                Me._InactiveDueTo = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Non-nullable like col_ID, so the guard uses the Integer = operator rather than
    ''' Nullable.Equals.
    ''' </summary>
    <Column(Storage:="_col_CustomerID", DbType:="Int NOT NULL")> _
    Public Property col_CustomerID() As Integer
        Get
            Return Me._col_CustomerID
        End Get
        Set
            If ((Me._col_CustomerID = value)  _
                        = false) Then
                Me._col_CustomerID = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Mapped as NVarChar(33). As with the other strings, the length is not enforced in this class.
    ''' </summary>
    <Column(Storage:="_AnnualID", DbType:="NVarChar(33)")> _
    Public Property AnnualID() As String
        Get
            Return Me._AnnualID
        End Get
        Set
            If (String.Equals(Me._AnnualID, value) = false) Then
                Me._AnnualID = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Nullable user id: Nothing means the view returned NULL, which differs from 0.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            If (Me._col_UserID.Equals(value) = false) Then
                Me._col_UserID = value
            End If
        End Set
    End Property
End Class

''' <summary>
''' Bill-line view, holding account, tax, price and debit/credit amounts per row. As with the animal
''' view, no column is a primary key, so the type serves reads only.
''' </summary>
<Table(name:="dbo.View_BillSubDenormalized_NO")> _
Public Class View_BillSubDenormalized_NO
    ''' <summary>
    ''' Backing field for the identity column mapped below. Before any read it holds 0.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_AccountUserID As Integer
    Private _col_BillID As Integer
    Private _col_DepartmentID As Integer
    Private _col_UserID As Nullable(Of Integer)
    Private _col_AccountName As String
    Private _col_AccountNo As String
    ''' <summary>
    ''' Amount is a non-nullable Decimal for a "Money NOT NULL" column, whereas most other amounts
    ''' below are Nullable(Of Decimal) and can be Nothing.
    ''' </summary>
    Private _col_Amount As Decimal
    Private _col_DiscountPercent As Nullable(Of Decimal)
    ''' <summary>
    ''' The posting date is a non-nullable Date here, unlike the nullable col_RDate in the animal
    ''' view. A fresh object holds Date.MinValue until a row is loaded.
    ''' </summary>
    Private _col_RDate As Date
    Private _col_Text As String
    Private _col_TaxAccountName As String
    Private _col_TaxAccountNumber As String
    Private _col_PriceJournalID As Nullable(Of Integer)
    Private _col_Barcode As String
    Private _col_UnitPrice As Nullable(Of Decimal)
    Private _col_PriceGroup As String
    Private _col_AccountKey As String
    Private _col_Quantity As Nullable(Of Decimal)
    Private _col_SaleItemGroupName As String
    ''' <summary>
    ''' The enum id is an Integer and col_DebitCredit its text; both are NOT NULL. Nothing in this
    ''' class checks that the two agree.
    ''' </summary>
    Private _col_DebitCreditEnumID As Integer
    Private _col_DebitCredit As String
    Private _col_TaxRate As Nullable(Of Decimal)
    Private _col_Debit As Nullable(Of Decimal)
    Private _col_Credit As Nullable(Of Decimal)
    Private _col_DebitWithTax As Nullable(Of Decimal)
    Private _col_CreditWithTax As Nullable(Of Decimal)
    Private _col_DiscountAmount As Nullable(Of Decimal)
    Private _col_AmountValue As Nullable(Of Decimal)
    
    ''' <summary>
    ''' Parameterless constructor required by LINQ to SQL to create one object per row.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    

    ''' <summary>
    ''' IsDbGenerated marks the value as produced by the database, and AutoSync.Always asks LINQ to
    ''' SQL to read it back after an insert or update. Reads simply fill the field from the view.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.Always, DbType:="Int NOT NULL IDENTITY", IsDbGenerated:=true)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            If ((Me._col_ID = value)  _
                        = false) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_AccountUserID", DbType:="Int NOT NULL")> _
    Public Property col_AccountUserID() As Integer
        Get
            Return Me._col_AccountUserID
        End Get
        Set
            If ((Me._col_AccountUserID = value)  _
                        = false) Then
                Me._col_AccountUserID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_BillID", DbType:="Int NOT NULL")> _
    Public Property col_BillID() As Integer
        Get
            Return Me._col_BillID
        End Get
        Set
            If ((Me._col_BillID = value)  _
                        = false) Then
                Me._col_BillID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_DepartmentID", DbType:="Int NOT NULL")> _
    Public Property col_DepartmentID() As Integer
        Get
            Return Me._col_DepartmentID
        End Get
        Set
            If ((Me._col_DepartmentID = value)  _
                        = false) Then
                Me._col_DepartmentID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            If (Me._col_UserID.Equals(value) = false) Then
                Me._col_UserID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_AccountName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)> _
    Public Property col_AccountName() As String
        Get
            Return Me._col_AccountName
        End Get
        Set
            If (String.Equals(Me._col_AccountName, value) = false) Then
                Me._col_AccountName = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_AccountNo", DbType:="NVarChar(10) NOT NULL", CanBeNull:=false)> _
    Public Property col_AccountNo() As String
        Get
            Return Me._col_AccountNo
        End Get
        Set
            If (String.Equals(Me._col_AccountNo, value) = false) Then
                Me._col_AccountNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Amount", DbType:="Money NOT NULL")> _
    Public Property col_Amount() As Decimal
        Get
            Return Me._col_Amount
        End Get
        Set
            ' Decimal = ignores scale: with 10.5 stored, setting 10.50 compares equal and is
            ' skipped, so the field keeps the scale of the value it already holds.
            If ((Me._col_Amount = value)  _
                        = false) Then
                Me._col_Amount = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Typed as Money, so the database keeps four decimal places. A percent of 12.5 therefore reads
    ''' back as 12.5000, which compares equal to 12.5 in the guard.
    ''' </summary>
    <Column(Storage:="_col_DiscountPercent", DbType:="Money")> _
    Public Property col_DiscountPercent() As Nullable(Of Decimal)
        Get
            Return Me._col_DiscountPercent
        End Get
        Set
            If (Me._col_DiscountPercent.Equals(value) = false) Then
                Me._col_DiscountPercent = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> _
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set
            ' Date = compares ticks only and ignores DateTimeKind. A Local and a Utc value with
            ' the same ticks count as equal, and the write is skipped.
            If ((Me._col_RDate = value)  _
                        = false) Then
                Me._col_RDate = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Text", DbType:="NVarChar(250)")> _
    Public Property col_Text() As String
        Get
            Return Me._col_Text
        End Get
        Set
            If (String.Equals(Me._col_Text, value) = false) Then
                Me._col_Text = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_TaxAccountName", DbType:="NVarChar(50)")> _
    Public Property col_TaxAccountName() As String
        Get
            Return Me._col_TaxAccountName
        End Get
        Set
            If (String.Equals(Me._col_TaxAccountName, value) = false) Then
                Me._col_TaxAccountName = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_TaxAccountNumber", DbType:="NVarChar(10)")> _
    Public Property col_TaxAccountNumber() As String
        Get
            Return Me._col_TaxAccountNumber
        End Get
        Set
            If (String.Equals(Me._col_TaxAccountNumber, value) = false) Then
                Me._col_TaxAccountNumber = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_PriceJournalID", DbType:="Int")> _
    Public Property col_PriceJournalID() As Nullable(Of Integer)
        Get
            Return Me._col_PriceJournalID
        End Get
        Set
            If (Me._col_PriceJournalID.Equals(value) = false) Then
                Me._col_PriceJournalID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Barcode", DbType:="NVarChar(20)")> _
    Public Property col_Barcode() As String
        Get
            Return Me._col_Barcode
        End Get
        Set
            If (String.Equals(Me._col_Barcode, value) = false) Then
                Me._col_Barcode = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_UnitPrice", DbType:="Money")> _
    Public Property col_UnitPrice() As Nullable(Of Decimal)
        Get
            Return Me._col_UnitPrice
        End Get
        Set
            If (Me._col_UnitPrice.Equals(value) = false) Then
                Me._col_UnitPrice = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_PriceGroup", DbType:="NVarChar(50)")> _
    Public Property col_PriceGroup() As String
        Get
            Return Me._col_PriceGroup
        End Get
        Set
            If (String.Equals(Me._col_PriceGroup, value) = false) Then
                Me._col_PriceGroup = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_AccountKey", DbType:="NVarChar(100)")> _
    Public Property col_AccountKey() As String
        Get
            Return Me._col_AccountKey
        End Get
        Set
            If (String.Equals(Me._col_AccountKey, value) = false) Then
                Me._col_AccountKey = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(8,2) holds at most 999999.99 with two decimal places. The in-memory Decimal has no
    ''' such limit, so a larger value set here does not fit that column type.
    ''' </summary>
    <Column(Storage:="_col_Quantity", DbType:="Decimal(8,2)")> _
    Public Property col_Quantity() As Nullable(Of Decimal)
        Get
            Return Me._col_Quantity
        End Get
        Set
            If (Me._col_Quantity.Equals(value) = false) Then
                Me._col_Quantity = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_SaleItemGroupName", DbType:="NVarChar(50)")> _
    Public Property col_SaleItemGroupName() As String
        Get
            Return Me._col_SaleItemGroupName
        End Get
        Set
            If (String.Equals(Me._col_SaleItemGroupName, value) = false) Then
                Me._col_SaleItemGroupName = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_DebitCreditEnumID", DbType:="Int NOT NULL")> _
    Public Property col_DebitCreditEnumID() As Integer
        Get
            Return Me._col_DebitCreditEnumID
        End Get
        Set
            If ((Me._col_DebitCreditEnumID = value)  _
                        = false) Then
                Me._col_DebitCreditEnumID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(6) is non-Unicode and NOT NULL, and the mapping forbids NULL for it. The setter
    ''' itself accepts any string, including Nothing.
    ''' </summary>
    <Column(Storage:="_col_DebitCredit", DbType:="VarChar(6) NOT NULL", CanBeNull:=false)> _
    Public Property col_DebitCredit() As String
        Get
            Return Me._col_DebitCredit
        End Get
        Set
            If (String.Equals(Me._col_DebitCredit, value) = false) Then
                Me._col_DebitCredit = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,4) keeps four decimal places, so a rate such as 0.25 reads back as 0.2500, which
    ''' Decimal equality treats as equal to 0.25.
    ''' </summary>
    <Column(Storage:="_col_TaxRate", DbType:="Decimal(18,4)")> _
    Public Property col_TaxRate() As Nullable(Of Decimal)
        Get
            Return Me._col_TaxRate
        End Get
        Set
            If (Me._col_TaxRate.Equals(value) = false) Then
                Me._col_TaxRate = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Debit", DbType:="Money")> _
    Public Property col_Debit() As Nullable(Of Decimal)
        Get
            Return Me._col_Debit
        End Get
        Set
            If (Me._col_Debit.Equals(value) = false) Then
                Me._col_Debit = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Credit", DbType:="Money")> _
    Public Property col_Credit() As Nullable(Of Decimal)
        Get
            Return Me._col_Credit
        End Get
        Set
            If (Me._col_Credit.Equals(value) = false) Then
                Me._col_Credit = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(38,8) can exceed .NET Decimal's range of about 7.9 × 10^28. A value of that size
    ''' cannot be held in this field, and converting it would overflow.
    ''' </summary>
    <Column(Storage:="_col_DebitWithTax", DbType:="Decimal(38,8)")> _
    Public Property col_DebitWithTax() As Nullable(Of Decimal)
        Get
            Return Me._col_DebitWithTax
        End Get
        Set
            If (Me._col_DebitWithTax.Equals(value) = false) Then
                Me._col_DebitWithTax = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Decimal(38,8) mapping and range limit as col_DebitWithTax.
    ''' </summary>
    <Column(Storage:="_col_CreditWithTax", DbType:="Decimal(38,8)")> _
    Public Property col_CreditWithTax() As Nullable(Of Decimal)
        Get
            Return Me._col_CreditWithTax
        End Get
        Set
            If (Me._col_CreditWithTax.Equals(value) = false) Then
                Me._col_CreditWithTax = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_DiscountAmount", DbType:="Money")> _
    Public Property col_DiscountAmount() As Nullable(Of Decimal)
        Get
            Return Me._col_DiscountAmount
        End Get
        Set
            If (Me._col_DiscountAmount.Equals(value) = false) Then
                Me._col_DiscountAmount = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Money amount: Nothing here is distinct from 0 and must be handled apart from it
    ''' when summing.
    ''' </summary>
    <Column(Storage:="_col_AmountValue", DbType:="Money")> _
    Public Property col_AmountValue() As Nullable(Of Decimal)
        Get
            Return Me._col_AmountValue
        End Get
        Set
            If (Me._col_AmountValue.Equals(value) = false) Then
                Me._col_AmountValue = value
            End If
        End Set
    End Property
End Class

''' <summary>
''' Contact view for customers: one row per contact value, with its type text, comment and SMS flag,
''' tied to a customer by col_CustomerID. It has no primary key column, so the type is used for
''' reads only.
''' </summary>
<Table(Name:="dbo.View_CustomerContactDenormalized_NO")> _
Public Class View_CustomerContactDenormalized_NO
    Private _col_ID As Integer
    Private _Type As String
    Private _col_CustomerID As Integer
    Private _col_ContactValue As String
    Private _col_Comment As String
    ''' <summary>
    ''' Three-state flag from a nullable Bit column: True, False, or Nothing when the view gives
    ''' NULL.
    ''' </summary>
    Private _IsSMS As Nullable(Of Boolean)

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Same identity mapping as the bill view: the database generates the value, and
    ''' AutoSync.Always asks for it to be read back after an insert or update.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.Always, DbType:="Int NOT NULL IDENTITY", IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Plain Integer comparison: an equal id is skipped, and any other value, including 0,
            ' is assigned.
            If ((Me._col_ID = value) = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property
    <Column(Storage:="_Type", DbType:="NVarChar(50)")> _
    Public Property Type() As String
        Get
            Return Me._Type
        End Get
        Set
            If (String.Equals(Me._Type, value) = False) Then
                Me._Type = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_CustomerID", DbType:="Int NOT NULL")> _
    Public Property col_CustomerID() As Integer
        Get
            Return Me._col_CustomerID
        End Get
        Set
            If ((Me._col_CustomerID = value) = False) Then
                Me._col_CustomerID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The only NOT NULL string in this class. The setter still accepts Nothing, since the mapping
    ''' flag is not checked here.
    ''' </summary>
    <Column(Storage:="_col_ContactValue", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property col_ContactValue() As String
        Get
            Return Me._col_ContactValue
        End Get
        Set
            If (String.Equals(Me._col_ContactValue, value) = False) Then
                Me._col_ContactValue = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(200)")> _
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me._col_Comment = value
            End If
        End Set
    End Property

    <Column(Storage:="_IsSMS", DbType:="Bit")> _
    Public Property IsSMS() As Nullable(Of Boolean)
        Get
            Return Me._IsSMS
        End Get
        Set
            ' Nullable.Equals separates Nothing from False, so setting False over Nothing assigns,
            ' while setting Nothing over Nothing does not.
            If (Me._IsSMS.Equals(value) = False) Then
                Me._IsSMS = value
            End If
        End Set
    End Property
End Class
