' Maps rows of several SQL Server views onto plain LINQ to SQL entity classes. Each class is one
' view, and it has one private storage field and one public property per column. When a
' DataContext runs a query against one of these classes, it writes each row straight into the
' field named by each column's Storage argument. The property setters therefore run only when
' application code assigns a value. No column in any class is marked IsPrimaryKey, so LINQ to SQL
' treats these types as read-only: rows are not identity-cached or change-tracked, and insert,
' update or delete calls through their tables fail.
Option Explicit On

Imports System.Data.Linq.Mapping

''' <summary>
''' Each instance holds one row of dbo.View_BillSubDenormalizedExtended. Bill, account, customer,
''' price, quantity, tax and debit/credit values arrive side by side in that one row, so a query
''' needs no joins. The class implements no change-notification interface, and every setter below
''' only compares and stores.
''' </summary>
<Table(Name:="dbo.View_BillSubDenormalizedExtended")>
Public Class View_BillSubDenormalizedExtended

    ''' <summary>
    ''' Int NOT NULL but not declared as a key, so LINQ to SQL never uses it to recognise a row it
    ''' has already read. Two queries returning the same ID yield two separate objects.
    ''' </summary>
    Private _col_ID As Integer

    ''' <summary>
    ''' Nullable because the view column allows NULL. Reading .Value when HasValue is False throws
    ''' InvalidOperationException, so callers should test HasValue or use GetValueOrDefault.
    ''' </summary>
    Private _col_CustomerID As System.Nullable(Of System.Int32)

    Private _col_Customer As String

    ''' <summary>
    ''' Non-nullable Integer. A NULL arriving from the view for this column makes materialisation
    ''' fail instead of yielding zero.
    ''' </summary>
    Private _col_AccountUserID As Integer

    Private _col_BillID As Integer

    Private _col_DepartmentID As Integer

    Private _col_AccountName As String

    Private _col_AccountNo As String

    Private _col_AccountKey As String

    ''' <summary>
    ''' Money NOT NULL maps to a plain Decimal, so a freshly constructed instance reads 0D until it
    ''' is filled from a row.
    ''' </summary>
    Private _col_Amount As Decimal

    ''' <summary>
    ''' Typed as Money in the view rather than as a percentage-specific type. Values come back with
    ''' at most four decimal places, for example 12.5 or 12.3457.
    ''' </summary>
    Private _col_DiscountPercent As System.Nullable(Of Decimal)

    ''' <summary>
    ''' DateTime NOT NULL maps to a plain Date. On an instance built in code and never filled, it
    ''' stays at Date.MinValue.
    ''' </summary>
    Private _col_RDate As Date

    ''' <summary>
    ''' Year, quarter, month and week are separate nullable integers supplied by the view. Nothing
    ''' here derives them from col_RDate, so they can disagree with it if the view computes them
    ''' differently.
    ''' </summary>
    Private _col_Year As System.Nullable(Of System.Int32)

    Private _col_Quarter As System.Nullable(Of System.Int32)

    Private _col_Month As System.Nullable(Of System.Int32)

    Private _col_Week As System.Nullable(Of System.Int32)

    Private _col_Text As String

    Private _col_TaxAccountName As String

    Private _col_TaxAccountNumber As String

    Private _col_PriceJournalID As System.Nullable(Of System.Int32)

    Private _col_Barcode As String

    Private _col_UnitPrice As System.Nullable(Of Decimal)

    Private _col_PriceGroup As String

    ''' <summary>
    ''' Decimal(8,2) allows at most six digits before the point and two after, so the largest
    ''' magnitude the view can return is 999999.99.
    ''' </summary>
    Private _col_Quantity As System.Nullable(Of Decimal)

    Private _col_SaleItemGroupName As String

    ''' <summary>
    ''' Integer paired with the text column below. The setter does not check that the two stay
    ''' consistent.
    ''' </summary>
    Private _col_DebitCreditEnumID As Integer

    Private _col_DebitCredit As String

    Private _col_TaxRate As System.Nullable(Of Decimal)

    Private _col_Debit As Decimal

    Private _col_Credit As System.Nullable(Of Decimal)

    ''' <summary>
    ''' Decimal(38,8) permits more integer digits than a .NET Decimal can hold. A view value beyond
    ''' roughly 7.9E+28 cannot be converted into this field when the row is read.
    ''' </summary>
    Private _col_DebitWithTax As System.Nullable(Of Decimal)

    Private _col_CreditWithTax As System.Nullable(Of Decimal)

    Private _col_DiscountAmount As System.Nullable(Of Decimal)

    Private _col_AmountValue As System.Nullable(Of Decimal)

    Private _col_CreditAmountValue As System.Nullable(Of Decimal)

    Private _col_JournalID As System.Nullable(Of System.Int32)

    Private _col_AccountKeyEnumID As Integer

    ''' <summary>
    ''' Has no col_ prefix, unlike its neighbours. Because the Column attribute gives no Name, LINQ
    ''' to SQL maps the property to a view column called exactly BillNo.
    ''' </summary>
    Private _BillNo As String

    Private _col_AccountClientID As System.Nullable(Of System.Int32)

    ''' <summary>
    ''' Integer invoice column named col_InvoiceNo, distinct from the string _InvoiceNo field below.
    ''' The two map to different view columns and are not kept in step.
    ''' </summary>
    Private _col_InvoiceNo As System.Nullable(Of System.Int32)

    Private _col_AccountingDate As System.Nullable(Of Date)

    Private _col_InvoiceDueDate As System.Nullable(Of Date)

    ''' <summary>
    ''' String counterpart of _col_InvoiceNo, mapped to the view column named InvoiceNo with up to
    ''' 46 characters.
    ''' </summary>
    Private _InvoiceNo As String

    ''' <summary>
    ''' Storage points LINQ to SQL at the private field, so query results bypass this property
    ''' entirely. Only code that assigns col_ID goes through the setter.
    ''' </summary>
    <Column(Storage:="_col_ID", DbType:="Int NOT NULL")>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Writes only when the value differs. No event is raised either way, so the outcome
            ' matches a plain assignment: setting 7 over 7 leaves the field untouched, and setting
            ' 8 over 7 stores 8.
            If ((Me._col_ID = value) _
                        = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Int column. Whether HasValue is True follows the view row directly.
    ''' </summary>
    <Column(Storage:="_col_CustomerID", DbType:="Int")>
    Public Property col_CustomerID() As System.Nullable(Of System.Int32)
        Get
            Return Me._col_CustomerID
        End Get
        Set
            ' Nullable(Of Int32).Equals treats two Nothing values as equal and Nothing versus 5 as
            ' different. Assigning 5 over Nothing therefore stores 5, and assigning Nothing over
            ' Nothing skips the write.
            If (Me._col_CustomerID.Equals(value) = False) Then
                Me._col_CustomerID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' NVarChar(100) describes the view column only. The setter enforces no length, so a longer
    ''' string assigned in code is kept as is.
    ''' </summary>
    <Column(Storage:="_col_Customer", DbType:="NVarChar(100)")>
    Public Property col_Customer() As String
        Get
            Return Me._col_Customer
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side without throwing and
            ' compares ordinally with case, so "Smith" replacing "smith" is stored.
            If (String.Equals(Me._col_Customer, value) = False) Then
                Me._col_Customer = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_AccountUserID", DbType:="Int NOT NULL")>
    Public Property col_AccountUserID() As Integer
        Get
            Return Me._col_AccountUserID
        End Get
        Set
            If ((Me._col_AccountUserID = value) _
                        = False) Then
                Me._col_AccountUserID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_BillID", DbType:="Int NOT NULL")>
    Public Property col_BillID() As Integer
        Get
            Return Me._col_BillID
        End Get
        Set
            If ((Me._col_BillID = value) _
                        = False) Then
                Me._col_BillID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_DepartmentID", DbType:="Int NOT NULL")>
    Public Property col_DepartmentID() As Integer
        Get
            Return Me._col_DepartmentID
        End Get
        Set
            If ((Me._col_DepartmentID = value) _
                        = False) Then
                Me._col_DepartmentID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False tells LINQ to SQL the column never holds NULL, which it uses when
    ''' translating comparisons in queries. The field itself is still Nothing on a new instance
    ''' until a row fills it.
    ''' </summary>
    <Column(Storage:="_col_AccountName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_AccountName() As String
        Get
            Return Me._col_AccountName
        End Get
        Set
            If (String.Equals(Me._col_AccountName, value) = False) Then
                Me._col_AccountName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' NVarChar(10) NOT NULL: values read from the view have at most ten characters and are never
    ''' Nothing once loaded.
    ''' </summary>
    <Column(Storage:="_col_AccountNo", DbType:="NVarChar(10) NOT NULL", CanBeNull:=False)>
    Public Property col_AccountNo() As String
        Get
            Return Me._col_AccountNo
        End Get
        Set
            If (String.Equals(Me._col_AccountNo, value) = False) Then
                Me._col_AccountNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_AccountKey", DbType:="NVarChar(100)")>
    Public Property col_AccountKey() As String
        Get
            Return Me._col_AccountKey
        End Get
        Set
            If (String.Equals(Me._col_AccountKey, value) = False) Then
                Me._col_AccountKey = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money NOT NULL maps to Decimal, and values come back with up to four decimal places.
    ''' </summary>
    <Column(Storage:="_col_Amount", DbType:="Money NOT NULL")>
    Public Property col_Amount() As Decimal
        Get
            Return Me._col_Amount
        End Get
        Set
            ' Decimal equality ignores trailing zeros. If the field holds 10.5 and 10.50 is
            ' assigned, the values compare equal, no write happens, and the field keeps the scale
            ' of 10.5.
            If ((Me._col_Amount = value) _
                        = False) Then
                Me._col_Amount = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Money column. The comparison below falls back to Decimal.Equals once both sides
    ''' have a value, so it shares the trailing-zero behaviour of col_Amount.
    ''' </summary>
    <Column(Storage:="_col_DiscountPercent", DbType:="Money")>
    Public Property col_DiscountPercent() As System.Nullable(Of Decimal)
        Get
            Return Me._col_DiscountPercent
        End Get
        Set
            If (Me._col_DiscountPercent.Equals(value) = False) Then
                Me._col_DiscountPercent = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime NOT NULL, read as a Date that is never Nothing.
    ''' </summary>
    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")>
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set
            ' Date equality compares ticks only and ignores Kind. Assigning a value with the same
            ' ticks but a different Kind is skipped, and the old Kind stays.
            If ((Me._col_RDate = value) _
                        = False) Then
                Me._col_RDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Int. Any range checking for these date-part columns happens only in the view's own
    ''' definition.
    ''' </summary>
    <Column(Storage:="_col_Year", DbType:="Int")>
    Public Property col_Year() As System.Nullable(Of System.Int32)
        Get
            Return Me._col_Year
        End Get
        Set
            If (Me._col_Year.Equals(value) = False) Then
                Me._col_Year = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Quarter", DbType:="Int")>
    Public Property col_Quarter() As System.Nullable(Of System.Int32)
        Get
            Return Me._col_Quarter
        End Get
        Set
            If (Me._col_Quarter.Equals(value) = False) Then
                Me._col_Quarter = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Month", DbType:="Int")>
    Public Property col_Month() As System.Nullable(Of System.Int32)
        Get
            Return Me._col_Month
        End Get
        Set
            If (Me._col_Month.Equals(value) = False) Then
                Me._col_Month = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Week", DbType:="Int")>
    Public Property col_Week() As System.Nullable(Of System.Int32)
        Get
            Return Me._col_Week
        End Get
        Set
            If (Me._col_Week.Equals(value) = False) Then
                Me._col_Week = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Free text up to 250 characters in the view. Nothing trims or validates it here.
    ''' </summary>
    <Column(Storage:="_col_Text", DbType:="NVarChar(250)")>
    Public Property col_Text() As String
        Get
            Return Me._col_Text
        End Get
        Set
            If (String.Equals(Me._col_Text, value) = False) Then
                Me._col_Text = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_TaxAccountName", DbType:="NVarChar(50)")>
    Public Property col_TaxAccountName() As String
        Get
            Return Me._col_TaxAccountName
        End Get
        Set
            If (String.Equals(Me._col_TaxAccountName, value) = False) Then
                Me._col_TaxAccountName = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_TaxAccountNumber", DbType:="NVarChar(10)")>
    Public Property col_TaxAccountNumber() As String
        Get
            Return Me._col_TaxAccountNumber
        End Get
        Set
            If (String.Equals(Me._col_TaxAccountNumber, value) = False) Then
                Me._col_TaxAccountNumber = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable link value. Nothing means the view row carries no price journal reference.
    ''' </summary>
    <Column(Storage:="_col_PriceJournalID", DbType:="Int")>
    Public Property col_PriceJournalID() As System.Nullable(Of System.Int32)
        Get
            Return Me._col_PriceJournalID
        End Get
        Set
            If (Me._col_PriceJournalID.Equals(value) = False) Then
                Me._col_PriceJournalID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' NVarChar(20) in the view, handled as an ordinary string with no format checks.
    ''' </summary>
    <Column(Storage:="_col_Barcode", DbType:="NVarChar(20)")>
    Public Property col_Barcode() As String
        Get
            Return Me._col_Barcode
        End Get
        Set
            If (String.Equals(Me._col_Barcode, value) = False) Then
                Me._col_Barcode = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Money. A query that multiplies it by col_Quantity in VB yields Nothing whenever
    ''' either side is Nothing.
    ''' </summary>
    <Column(Storage:="_col_UnitPrice", DbType:="Money")>
    Public Property col_UnitPrice() As System.Nullable(Of Decimal)
        Get
            Return Me._col_UnitPrice
        End Get
        Set
            If (Me._col_UnitPrice.Equals(value) = False) Then
                Me._col_UnitPrice = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_PriceGroup", DbType:="NVarChar(50)")>
    Public Property col_PriceGroup() As String
        Get
            Return Me._col_PriceGroup
        End Get
        Set
            If (String.Equals(Me._col_PriceGroup, value) = False) Then
                Me._col_PriceGroup = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mirrors the Decimal(8,2) field. Assigning a value with more than two decimals in code is
    ''' accepted here, because rounding to the column's scale would only ever happen in the
    ''' database.
    ''' </summary>
    <Column(Storage:="_col_Quantity", DbType:="Decimal(8,2)")>
    Public Property col_Quantity() As System.Nullable(Of Decimal)
        Get
            Return Me._col_Quantity
        End Get
        Set
            If (Me._col_Quantity.Equals(value) = False) Then
                Me._col_Quantity = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_SaleItemGroupName", DbType:="NVarChar(50)")>
    Public Property col_SaleItemGroupName() As String
        Get
            Return Me._col_SaleItemGroupName
        End Get
        Set
            If (String.Equals(Me._col_SaleItemGroupName, value) = False) Then
                Me._col_SaleItemGroupName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int NOT NULL. The property exposes the number unchanged, with no mapping to an enumeration
    ''' type.
    ''' </summary>
    <Column(Storage:="_col_DebitCreditEnumID", DbType:="Int NOT NULL")>
    Public Property col_DebitCreditEnumID() As Integer
        Get
            Return Me._col_DebitCreditEnumID
        End Get
        Set
            If ((Me._col_DebitCreditEnumID = value) _
                        = False) Then
                Me._col_DebitCreditEnumID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(6) is non-Unicode in the view, but the property is an ordinary .NET String.
    ''' CanBeNull:=False marks the column as never NULL for query translation.
    ''' </summary>
    <Column(Storage:="_col_DebitCredit", DbType:="VarChar(6) NOT NULL", CanBeNull:=False)>
    Public Property col_DebitCredit() As String
        Get
            Return Me._col_DebitCredit
        End Get
        Set
            If (String.Equals(Me._col_DebitCredit, value) = False) Then
                Me._col_DebitCredit = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,4) leaves fourteen integer digits and four decimals, for example 0.2500.
    ''' </summary>
    <Column(Storage:="_col_TaxRate", DbType:="Decimal(18,4)")>
    Public Property col_TaxRate() As System.Nullable(Of Decimal)
        Get
            Return Me._col_TaxRate
        End Get
        Set
            If (Me._col_TaxRate.Equals(value) = False) Then
                Me._col_TaxRate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-nullable while col_Credit below is nullable. In VB, col_Debit + col_Credit on a row
    ''' where col_Credit is Nothing evaluates to Nothing rather than the debit amount, for example
    ''' 100D + Nothing gives Nothing.
    ''' </summary>
    <Column(Storage:="_col_Debit", DbType:="Money NOT NULL")>
    Public Property col_Debit() As Decimal
        Get
            Return Me._col_Debit
        End Get
        Set
            If ((Me._col_Debit = value) _
                        = False) Then
                Me._col_Debit = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Money. Test HasValue or call GetValueOrDefault before adding it into totals.
    ''' </summary>
    <Column(Storage:="_col_Credit", DbType:="Money")>
    Public Property col_Credit() As System.Nullable(Of Decimal)
        Get
            Return Me._col_Credit
        End Get
        Set
            If (Me._col_Credit.Equals(value) = False) Then
                Me._col_Credit = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(38,8) column. Its values can carry eight decimal places, more than the four of the
    ''' Money columns around it.
    ''' </summary>
    <Column(Storage:="_col_DebitWithTax", DbType:="Decimal(38,8)")>
    Public Property col_DebitWithTax() As System.Nullable(Of Decimal)
        Get
            Return Me._col_DebitWithTax
        End Get
        Set
            If (Me._col_DebitWithTax.Equals(value) = False) Then
                Me._col_DebitWithTax = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Decimal(38,8) range as col_DebitWithTax, with the same limit on converting very large
    ''' values into a .NET Decimal.
    ''' </summary>
    <Column(Storage:="_col_CreditWithTax", DbType:="Decimal(38,8)")>
    Public Property col_CreditWithTax() As System.Nullable(Of Decimal)
        Get
            Return Me._col_CreditWithTax
        End Get
        Set
            If (Me._col_CreditWithTax.Equals(value) = False) Then
                Me._col_CreditWithTax = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Money. Its relationship to col_DiscountPercent and col_Amount is computed in the
    ''' view, not here.
    ''' </summary>
    <Column(Storage:="_col_DiscountAmount", DbType:="Money")>
    Public Property col_DiscountAmount() As System.Nullable(Of Decimal)
        Get
            Return Me._col_DiscountAmount
        End Get
        Set
            If (Me._col_DiscountAmount.Equals(value) = False) Then
                Me._col_DiscountAmount = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_AmountValue", DbType:="Money")>
    Public Property col_AmountValue() As System.Nullable(Of Decimal)
        Get
            Return Me._col_AmountValue
        End Get
        Set
            If (Me._col_AmountValue.Equals(value) = False) Then
                Me._col_AmountValue = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_CreditAmountValue", DbType:="Money")>
    Public Property col_CreditAmountValue() As System.Nullable(Of Decimal)
        Get
            Return Me._col_CreditAmountValue
        End Get
        Set
            If (Me._col_CreditAmountValue.Equals(value) = False) Then
                Me._col_CreditAmountValue = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_JournalID", DbType:="Int")>
    Public Property col_JournalID() As System.Nullable(Of System.Int32)
        Get
            Return Me._col_JournalID
        End Get
        Set
            If (Me._col_JournalID.Equals(value) = False) Then
                Me._col_JournalID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int NOT NULL paired with the nullable string col_AccountKey. The two are read independently
    ''' and never cross-checked.
    ''' </summary>
    <Column(Storage:="_col_AccountKeyEnumID", DbType:="Int NOT NULL")>
    Public Property col_AccountKeyEnumID() As Integer
        Get
            Return Me._col_AccountKeyEnumID
        End Get
        Set
            If ((Me._col_AccountKeyEnumID = value) _
                        = False) Then
                Me._col_AccountKeyEnumID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' No Name argument is given, so the mapped column name is the property name BillNo. Renaming
    ''' this property without adding Name:="BillNo" would break the mapping.
    ''' </summary>
    <Column(Storage:="_BillNo", DbType:="NVarChar(46)")>
    Public Property BillNo() As String
        Get
            Return Me._BillNo
        End Get
        Set
            If (String.Equals(Me._BillNo, value) = False) Then
                Me._BillNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_AccountClientID", DbType:="Int")>
    Public Property col_AccountClientID() As System.Nullable(Of System.Int32)
        Get
            Return Me._col_AccountClientID
        End Get
        Set
            If (Me._col_AccountClientID.Equals(value) = False) Then
                Me._col_AccountClientID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to the integer view column col_InvoiceNo. Do not confuse it with the string property
    ''' InvoiceNo further down, which maps to a different column.
    ''' </summary>
    <Column(Storage:="_col_InvoiceNo", DbType:="Int")>
    Public Property col_InvoiceNo() As System.Nullable(Of System.Int32)
        Get
            Return Me._col_InvoiceNo
        End Get
        Set
            If (Me._col_InvoiceNo.Equals(value) = False) Then
                Me._col_InvoiceNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable DateTime. Nothing marks rows with no accounting date, which a sort or filter on
    ''' this property must handle.
    ''' </summary>
    <Column(Storage:="_col_AccountingDate", DbType:="DateTime")>
    Public Property col_AccountingDate() As System.Nullable(Of Date)
        Get
            Return Me._col_AccountingDate
        End Get
        Set
            If (Me._col_AccountingDate.Equals(value) = False) Then
                Me._col_AccountingDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable DateTime. A comparison such as col_InvoiceDueDate &lt; Today in VB yields Nothing,
    ''' treated as False in an If, when the row has no due date.
    ''' </summary>
    <Column(Storage:="_col_InvoiceDueDate", DbType:="DateTime")>
    Public Property col_InvoiceDueDate() As System.Nullable(Of Date)
        Get
            Return Me._col_InvoiceDueDate
        End Get
        Set
            If (Me._col_InvoiceDueDate.Equals(value) = False) Then
                Me._col_InvoiceDueDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to the NVarChar(46) view column InvoiceNo, separate from the integer col_InvoiceNo.
    ''' Both can be present on the same row.
    ''' </summary>
    <Column(Storage:="_InvoiceNo", DbType:="NVarChar(46)")>
    Public Property InvoiceNo() As String
        Get
            Return Me._InvoiceNo
        End Get
        Set
            If (String.Equals(Me._InvoiceNo, value) = False) Then
                Me._InvoiceNo = value
            End If
        End Set
    End Property
End Class


''' <summary>
''' Each instance holds one row of dbo.view_ChangeLogBillNo. A row pairs a table name, a column name
''' and a row ID with the old and new text values and a date.
''' </summary>
<Table(Name:="dbo.view_ChangeLogBillNo")>
Public Class view_ChangeLogBillNo

    Private _col_ID As Integer

    Private _col_ColumnName As String

    Private _col_Date As Date

    Private _col_OldValue As String

    Private _col_NewValue As String

    Private _col_RowID As Integer

    Private _col_TableName As String

    ''' <summary>
    ''' IsDbGenerated with AutoSync.Always tells LINQ to SQL the database supplies this value and is
    ''' read back after writes, so it is never sent in an insert. With no key column, such writes do
    ''' not occur for this type anyway.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.Always, DbType:="Int NOT NULL IDENTITY", IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Same compare-then-store pattern as the other setters. An assignment made in code
            ' only changes the in-memory object.
            If ((Me._col_ID = value) _
                        = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_ColumnName", DbType:="NVarChar(100)")>
    Public Property col_ColumnName() As String
        Get
            Return Me._col_ColumnName
        End Get
        Set
            If (String.Equals(Me._col_ColumnName, value) = False) Then
                Me._col_ColumnName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime NOT NULL, so every loaded row has a concrete Date.
    ''' </summary>
    <Column(Storage:="_col_Date", DbType:="DateTime NOT NULL")>
    Public Property col_Date() As Date
        Get
            Return Me._col_Date
        End Get
        Set
            If ((Me._col_Date = value) _
                        = False) Then
                Me._col_Date = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Old and new values are both held as NVarChar(100) strings whatever the type of the logged
    ''' column. Either can be Nothing, for example when a value was first set or cleared.
    ''' </summary>
    <Column(Storage:="_col_OldValue", DbType:="NVarChar(100)")>
    Public Property col_OldValue() As String
        Get
            Return Me._col_OldValue
        End Get
        Set
            If (String.Equals(Me._col_OldValue, value) = False) Then
                Me._col_OldValue = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_NewValue", DbType:="NVarChar(100)")>
    Public Property col_NewValue() As String
        Get
            Return Me._col_NewValue
        End Get
        Set
            If (String.Equals(Me._col_NewValue, value) = False) Then
                Me._col_NewValue = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int NOT NULL row identifier, read alongside col_TableName. The pair is not enforced as a key
    ''' here.
    ''' </summary>
    <Column(Storage:="_col_RowID", DbType:="Int NOT NULL")>
    Public Property col_RowID() As Integer
        Get
            Return Me._col_RowID
        End Get
        Set
            If ((Me._col_RowID = value) _
                        = False) Then
                Me._col_RowID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False marks the table name as always present in the view for query translation.
    ''' </summary>
    <Column(Storage:="_col_TableName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property col_TableName() As String
        Get
            Return Me._col_TableName
        End Get
        Set
            If (String.Equals(Me._col_TableName, value) = False) Then
                Me._col_TableName = value
            End If
        End Set
    End Property
End Class

''' <summary>
''' Uses fully qualified Global.System.Data.Linq.Mapping attribute names. These are the same
''' TableAttribute and ColumnAttribute types the Imports line makes available, so the mapping
''' behaves identically to the other classes.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.View_CustomerContactDenormalized_NO")>
Public Class View_CustomerContactDenormalized_NO

    Private _col_ID As Integer

    Private _Type As String

    Private _col_CustomerID As Integer

    Private _col_ContactValue As String

    Private _col_Comment As String

    Private _IsSMS As System.Nullable(Of Boolean)

    ''' <summary>
    ''' Database-generated Int with AutoSync.Always, configured like col_ID in view_ChangeLogBillNo.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.Always, DbType:="Int NOT NULL IDENTITY", IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            If ((Me._col_ID = value) _
                        = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property named Type with no col_ prefix and no Name argument, so it maps to a view column
    ''' called Type.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Type", DbType:="NVarChar(50)")>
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

    ''' <summary>
    ''' Int NOT NULL here, while col_CustomerID in View_BillSubDenormalizedExtended is nullable.
    ''' Code moving values between the two must handle Nothing on the other side.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerID", DbType:="Int NOT NULL")>
    Public Property col_CustomerID() As Integer
        Get
            Return Me._col_CustomerID
        End Get
        Set
            If ((Me._col_CustomerID = value) _
                        = False) Then
                Me._col_CustomerID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required NVarChar(100). CanBeNull:=False declares that the view never returns NULL for it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ContactValue", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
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

    ''' <summary>
    ''' Optional comment up to 200 characters, Nothing when the view has none.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(200)")>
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

    ''' <summary>
    ''' Nullable Bit gives three states. In a VB If statement, Nothing is treated as False, so If
    ''' row.IsSMS Then skips rows whose flag is NULL as well as rows where it is False.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsSMS", DbType:="Bit")>
    Public Property IsSMS() As System.Nullable(Of Boolean)
        Get
            Return Me._IsSMS
        End Get
        Set
            ' Nullable(Of Boolean).Equals distinguishes Nothing from False, so assigning False
            ' over Nothing stores False.
            If (Me._IsSMS.Equals(value) = False) Then
                Me._IsSMS = value
            End If
        End Set
    End Property
End Class

#If False Then ' left out of the build: View_CustomerDenormalized is built from AllViews.vb
''' <summary>
''' The compiler skips everything up to #End If. Edits to this class change nothing in the built
''' assembly, and any other class of the same name stays free of conflict.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.View_CustomerDenormalized")>
Public Class View_CustomerDenormalized

    Private _col_ID As Integer

    Private _Type As String

    ''' <summary>
    ''' Another unprefixed storage field. With no Name argument, its property would map to a column
    ''' named PreferredVeterinary.
    ''' </summary>
    Private _PreferredVeterinary As String

    Private _City As String

    Private _PostalCode As String

    Private _col_Address As String

    Private _col_BirthDate As System.Nullable(Of Date)

    Private _col_Comment As String

    Private _col_Customer As String

    ''' <summary>
    ''' Nullable Integer, unlike the Int NOT NULL col_ID above it, so rows without a customer number
    ''' would read as Nothing.
    ''' </summary>
    Private _col_CustomerNumber As System.Nullable(Of Integer)

    Private _col_FirstName As String

    Private _col_IsAllowedCredit As System.Nullable(Of Boolean)

    Private _col_IsGoldCustomer As System.Nullable(Of Boolean)

    Private _col_IsImportantMessage As System.Nullable(Of Boolean)

    ''' <summary>
    ''' The Is... flags in this class are all nullable Bit columns, each able to be True, False or
    ''' Nothing independently.
    ''' </summary>
    Private _col_IsInActive As System.Nullable(Of Boolean)

    Private _col_LastName As String

    Private _col_RDate As System.Nullable(Of Date)

    ''' <summary>
    ''' Nullable Money paired with col_RevenueUDate. Nothing here keeps the two in step.
    ''' </summary>
    Private _col_Revenue As System.Nullable(Of Decimal)

    Private _col_RevenueUDate As System.Nullable(Of Date)

    Private _col_UDate As System.Nullable(Of Date)

    Private _col_VisitAddress As String

    Private _col_IsUsingSMSAsCommunication As System.Nullable(Of Boolean)

    Private _col_IsUsingEmailAsCommunication As System.Nullable(Of Boolean)

    Private _col_IsUsingLetterAsCommunication As System.Nullable(Of Boolean)

    Private _col_OrgNumber As String

    Private _col_UserID As System.Nullable(Of Integer)

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.Always, DbType:="Int NOT NULL IDENTITY", IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            If ((Me._col_ID = value) _
                        = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Type", DbType:="NVarChar(50)")>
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PreferredVeterinary", DbType:="NVarChar(100)")>
    Public Property PreferredVeterinary() As String
        Get
            Return Me._PreferredVeterinary
        End Get
        Set
            If (String.Equals(Me._PreferredVeterinary, value) = False) Then
                Me._PreferredVeterinary = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_City", DbType:="NVarChar(30)")>
    Public Property City() As String
        Get
            Return Me._City
        End Get
        Set
            If (String.Equals(Me._City, value) = False) Then
                Me._City = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PostalCode", DbType:="NVarChar(10)")>
    Public Property PostalCode() As String
        Get
            Return Me._PostalCode
        End Get
        Set
            If (String.Equals(Me._PostalCode, value) = False) Then
                Me._PostalCode = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Address", DbType:="NVarChar(200)")>
    Public Property col_Address() As String
        Get
            Return Me._col_Address
        End Get
        Set
            If (String.Equals(Me._col_Address, value) = False) Then
                Me._col_Address = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BirthDate", DbType:="DateTime")>
    Public Property col_BirthDate() As System.Nullable(Of Date)
        Get
            Return Me._col_BirthDate
        End Get
        Set
            If (Me._col_BirthDate.Equals(value) = False) Then
                Me._col_BirthDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' NVarChar(MAX) has no length limit in the view, unlike the 200-character comment in
    ''' View_CustomerContactDenormalized_NO.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>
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

    ''' <summary>
    ''' The only string in this class marked CanBeNull:=False.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Customer", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property col_Customer() As String
        Get
            Return Me._col_Customer
        End Get
        Set
            If (String.Equals(Me._col_Customer, value) = False) Then
                Me._col_Customer = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerNumber", DbType:="Int")>
    Public Property col_CustomerNumber() As System.Nullable(Of Integer)
        Get
            Return Me._col_CustomerNumber
        End Get
        Set
            If (Me._col_CustomerNumber.Equals(value) = False) Then
                Me._col_CustomerNumber = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_FirstName", DbType:="NVarChar(50)")>
    Public Property col_FirstName() As String
        Get
            Return Me._col_FirstName
        End Get
        Set
            If (String.Equals(Me._col_FirstName, value) = False) Then
                Me._col_FirstName = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsAllowedCredit", DbType:="Bit")>
    Public Property col_IsAllowedCredit() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsAllowedCredit
        End Get
        Set
            If (Me._col_IsAllowedCredit.Equals(value) = False) Then
                Me._col_IsAllowedCredit = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsGoldCustomer", DbType:="Bit")>
    Public Property col_IsGoldCustomer() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsGoldCustomer
        End Get
        Set
            If (Me._col_IsGoldCustomer.Equals(value) = False) Then
                Me._col_IsGoldCustomer = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsImportantMessage", DbType:="Bit")>
    Public Property col_IsImportantMessage() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsImportantMessage
        End Get
        Set
            If (Me._col_IsImportantMessage.Equals(value) = False) Then
                Me._col_IsImportantMessage = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsInActive", DbType:="Bit")>
    Public Property col_IsInActive() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsInActive
        End Get
        Set
            If (Me._col_IsInActive.Equals(value) = False) Then
                Me._col_IsInActive = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LastName", DbType:="NVarChar(50)")>
    Public Property col_LastName() As String
        Get
            Return Me._col_LastName
        End Get
        Set
            If (String.Equals(Me._col_LastName, value) = False) Then
                Me._col_LastName = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime")>
    Public Property col_RDate() As System.Nullable(Of Date)
        Get
            Return Me._col_RDate
        End Get
        Set
            If (Me._col_RDate.Equals(value) = False) Then
                Me._col_RDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Money, so totals built from it in VB propagate Nothing unless GetValueOrDefault is
    ''' used.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Revenue", DbType:="Money")>
    Public Property col_Revenue() As System.Nullable(Of Decimal)
        Get
            Return Me._col_Revenue
        End Get
        Set
            If (Me._col_Revenue.Equals(value) = False) Then
                Me._col_Revenue = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RevenueUDate", DbType:="DateTime")>
    Public Property col_RevenueUDate() As System.Nullable(Of Date)
        Get
            Return Me._col_RevenueUDate
        End Get
        Set
            If (Me._col_RevenueUDate.Equals(value) = False) Then
                Me._col_RevenueUDate = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UDate", DbType:="DateTime")>
    Public Property col_UDate() As System.Nullable(Of Date)
        Get
            Return Me._col_UDate
        End Get
        Set
            If (Me._col_UDate.Equals(value) = False) Then
                Me._col_UDate = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_VisitAddress", DbType:="NVarChar(50)")>
    Public Property col_VisitAddress() As String
        Get
            Return Me._col_VisitAddress
        End Get
        Set
            If (String.Equals(Me._col_VisitAddress, value) = False) Then
                Me._col_VisitAddress = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Three separate nullable communication flags follow. Nothing in the setters requires at least
    ''' one of them to be True.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsUsingSMSAsCommunication", DbType:="Bit")>
    Public Property col_IsUsingSMSAsCommunication() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsUsingSMSAsCommunication
        End Get
        Set
            If (Me._col_IsUsingSMSAsCommunication.Equals(value) = False) Then
                Me._col_IsUsingSMSAsCommunication = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsUsingEmailAsCommunication", DbType:="Bit")>
    Public Property col_IsUsingEmailAsCommunication() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsUsingEmailAsCommunication
        End Get
        Set
            If (Me._col_IsUsingEmailAsCommunication.Equals(value) = False) Then
                Me._col_IsUsingEmailAsCommunication = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsUsingLetterAsCommunication", DbType:="Bit")>
    Public Property col_IsUsingLetterAsCommunication() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsUsingLetterAsCommunication
        End Get
        Set
            If (Me._col_IsUsingLetterAsCommunication.Equals(value) = False) Then
                Me._col_IsUsingLetterAsCommunication = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' NVarChar(30) held as a string, so any leading zeros are preserved.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_OrgNumber", DbType:="NVarChar(30)")>
    Public Property col_OrgNumber() As String
        Get
            Return Me._col_OrgNumber
        End Get
        Set
            If (String.Equals(Me._col_OrgNumber, value) = False) Then
                Me._col_OrgNumber = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Integer with no relation declared to other classes. Any link to a user row would
    ''' exist only in queries written elsewhere.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            If (Me._col_UserID.Equals(value) = False) Then
                Me._col_UserID = value
            End If
        End Set
    End Property
End Class
#End If
