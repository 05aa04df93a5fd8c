' Maps each row of the view dbo.View_BillSubDenormalized_NO onto one object via LINQ to SQL
' attributes. Each row references a bill through col_BillID and carries account, tax, price,
' debit/credit and period columns alongside it. As in the bill view class, every property names a
' private field as Storage, and the library fills those fields directly when reading rows, so the
' setters matter only when code assigns values itself. No member is marked as primary key or
' database-generated, so the context treats the rows as query results it will not insert, update
' or delete.
Imports System.Data.Linq.Mapping

''' <summary>
''' No Column attribute sets a Name, so the view must expose columns named exactly like the
''' properties, such as col_RDate and BillNo. Renaming a property changes the column the context
''' asks for.
''' </summary>
<Table(Name:="dbo.View_BillSubDenormalized_NO")> _
Public Class View_BillSubDenormalized_NO


    ''' <summary>
    ''' Field types follow the view's nullability: NOT NULL columns get plain Integer, Decimal or
    ''' DateTime, and the others get Nullable(Of T). Note that col_CustomerID and
    ''' col_AccountClientID may be Nothing here, even though View_BillDenormalized declares both NOT
    ''' NULL.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_CustomerID As System.Nullable(Of Integer)
    Private _col_AccountUserID As Integer
    Private _col_BillID As Integer
    Private _col_DepartmentID As Integer
    Private _col_AccountName As String
    Private _col_AccountNo As String
    Private _col_AccountKey As String
    Private _col_Amount As Decimal
    Private _col_DiscountPercent As System.Nullable(Of Decimal)
    Private _col_RDate As DateTime
    Private _col_Year As System.Nullable(Of Integer)
    Private _col_Quarter As System.Nullable(Of Integer)
    Private _col_Month As System.Nullable(Of Integer)
    Private _col_Week As System.Nullable(Of Integer)
    Private _col_Text As String
    Private _col_TaxAccountName As String
    Private _col_TaxAccountNumber As String
    Private _col_PriceJournalID As System.Nullable(Of Integer)
    Private _col_Barcode As String
    Private _col_UnitPrice As System.Nullable(Of Decimal)
    Private _col_PriceGroup As String
    Private _col_Quantity As System.Nullable(Of Decimal)
    Private _col_SaleItemGroupName As String
    Private _col_DebitCreditEnumID As Integer
    Private _col_DebitCredit As String
    Private _col_TaxRate As System.Nullable(Of Decimal)
    Private _col_Debit As Decimal
    Private _col_Credit As System.Nullable(Of Decimal)
    Private _col_DebitWithTax As System.Nullable(Of Decimal)
    Private _col_CreditWithTax As System.Nullable(Of Decimal)
    Private _col_DiscountAmount As System.Nullable(Of Decimal)
    Private _col_AmountValue As System.Nullable(Of Decimal)
    Private _col_CreditAmountValue As System.Nullable(Of Decimal)
    Private _col_JournalID As System.Nullable(Of Integer)
    Private _col_AccountKeyEnumID As Integer
    Private _BillNo As String
    Private _InvoiceNo As String
    Private _col_AccountClientID As System.Nullable(Of Integer)


    ''' <summary>
    ''' LINQ to SQL needs this public parameterless constructor to create an instance before it
    ''' fills the storage fields.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Unlike col_ID in the bill view, this one has no IsDbGenerated or AutoSync setting. The
    ''' context never refreshes it after a submit and reads it like any other column.
    ''' </summary>
    <Column(Storage:="_col_ID", DbType:="Int NOT NULL")> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Comparing the equality result to False is the same test as <>. Assigning the stored
            ' value leaves the field untouched, and no notification follows either way.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_CustomerID", DbType:="Int")> _
    Public Property col_CustomerID() As System.Nullable(Of Integer)
        Get
            Return Me._col_CustomerID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable.Equals counts two Nothing values as equal, so clearing an already empty ID
            ' does nothing. Setting 3 over Nothing, or Nothing over 3, is a change and is stored.
            If (Me._col_CustomerID.Equals(value) = false) Then
                Me._col_CustomerID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_AccountUserID", DbType:="Int NOT NULL")> _
    Public Property col_AccountUserID() As Integer
        Get
            Return Me._col_AccountUserID
        End Get
        Set(ByVal value As Integer)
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
        Set(ByVal value As Integer)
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
        Set(ByVal value As Integer)
            If ((Me._col_DepartmentID = value)  _
                        = false) Then
                Me._col_DepartmentID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False marks the account name and number as non-nullable to the mapping. The other
    ''' string columns here default to allowing Nothing.
    ''' </summary>
    <Column(Storage:="_col_AccountName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)> _
    Public Property col_AccountName() As String
        Get
            Return Me._col_AccountName
        End Get
        Set(ByVal value As String)
            ' The comparison is ordinal and case-sensitive. Replacing "abc" with "ABC" counts as a
            ' change and is stored, while Nothing against Nothing does not.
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
        Set(ByVal value As String)
            If (String.Equals(Me._col_AccountNo, value) = false) Then
                Me._col_AccountNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_AccountKey", DbType:="NVarChar(100)")> _
    Public Property col_AccountKey() As String
        Get
            Return Me._col_AccountKey
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_AccountKey, value) = false) Then
                Me._col_AccountKey = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Amount", DbType:="Money NOT NULL")> _
    Public Property col_Amount() As Decimal
        Get
            Return Me._col_Amount
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality ignores scale. With 12.5 stored, assigning 12.50 is treated as
            ' equal and the field keeps 12.5.
            If ((Me._col_Amount = value)  _
                        = false) Then
                Me._col_Amount = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The discount percentage is typed as Money, so it carries four decimal places: a stored 12.5
    ''' arrives as 12.5000. The property uses Decimal, so no binary rounding is introduced.
    ''' </summary>
    <Column(Storage:="_col_DiscountPercent", DbType:="Money")> _
    Public Property col_DiscountPercent() As System.Nullable(Of Decimal)
        Get
            Return Me._col_DiscountPercent
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_DiscountPercent.Equals(value) = false) Then
                Me._col_DiscountPercent = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime equality compares ticks only. A new value that differs from the stored one only in
    ''' Kind is treated as unchanged, and the old Kind stays.
    ''' </summary>
    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> _
    Public Property col_RDate() As DateTime
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As DateTime)
            If ((Me._col_RDate = value)  _
                        = false) Then
                Me._col_RDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Year, quarter, month and week come from the view as separate nullable integers. The class
    ''' does not derive them from col_RDate, so whether they agree with it depends on the view.
    ''' </summary>
    <Column(Storage:="_col_Year", DbType:="Int")> _
    Public Property col_Year() As System.Nullable(Of Integer)
        Get
            Return Me._col_Year
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_Year.Equals(value) = false) Then
                Me._col_Year = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Quarter", DbType:="Int")> _
    Public Property col_Quarter() As System.Nullable(Of Integer)
        Get
            Return Me._col_Quarter
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_Quarter.Equals(value) = false) Then
                Me._col_Quarter = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Month", DbType:="Int")> _
    Public Property col_Month() As System.Nullable(Of Integer)
        Get
            Return Me._col_Month
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_Month.Equals(value) = false) Then
                Me._col_Month = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Week", DbType:="Int")> _
    Public Property col_Week() As System.Nullable(Of Integer)
        Get
            Return Me._col_Week
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_Week.Equals(value) = false) Then
                Me._col_Week = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Text", DbType:="NVarChar(250)")> _
    Public Property col_Text() As String
        Get
            Return Me._col_Text
        End Get
        Set(ByVal value As String)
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
        Set(ByVal value As String)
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
        Set(ByVal value As String)
            If (String.Equals(Me._col_TaxAccountNumber, value) = false) Then
                Me._col_TaxAccountNumber = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_PriceJournalID", DbType:="Int")> _
    Public Property col_PriceJournalID() As System.Nullable(Of Integer)
        Get
            Return Me._col_PriceJournalID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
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
        Set(ByVal value As String)
            If (String.Equals(Me._col_Barcode, value) = false) Then
                Me._col_Barcode = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_UnitPrice", DbType:="Money")> _
    Public Property col_UnitPrice() As System.Nullable(Of Decimal)
        Get
            Return Me._col_UnitPrice
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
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
        Set(ByVal value As String)
            If (String.Equals(Me._col_PriceGroup, value) = false) Then
                Me._col_PriceGroup = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(8,2) allows at most six digits before the point and two after, up to 999999.99. A
    ''' quantity of 1.5 is read as 1.50.
    ''' </summary>
    <Column(Storage:="_col_Quantity", DbType:="Decimal(8,2)")> _
    Public Property col_Quantity() As System.Nullable(Of Decimal)
        Get
            Return Me._col_Quantity
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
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
        Set(ByVal value As String)
            If (String.Equals(Me._col_SaleItemGroupName, value) = false) Then
                Me._col_SaleItemGroupName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' This integer column and the col_DebitCredit text below are exposed independently. Assigning
    ''' one does not update the other.
    ''' </summary>
    <Column(Storage:="_col_DebitCreditEnumID", DbType:="Int NOT NULL")> _
    Public Property col_DebitCreditEnumID() As Integer
        Get
            Return Me._col_DebitCreditEnumID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_DebitCreditEnumID = value)  _
                        = false) Then
                Me._col_DebitCreditEnumID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(6) is non-Unicode, unlike the NVarChar columns elsewhere, and holds at most six
    ''' characters. CanBeNull:=False marks it non-nullable to the mapping.
    ''' </summary>
    <Column(Storage:="_col_DebitCredit", DbType:="VarChar(6) NOT NULL", CanBeNull:=false)> _
    Public Property col_DebitCredit() As String
        Get
            Return Me._col_DebitCredit
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_DebitCredit, value) = false) Then
                Me._col_DebitCredit = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,4) keeps four decimal places, so a stored 25.0000 or 0.2500 arrives exactly. This
    ''' class applies no scaling to the rate.
    ''' </summary>
    <Column(Storage:="_col_TaxRate", DbType:="Decimal(18,4)")> _
    Public Property col_TaxRate() As System.Nullable(Of Decimal)
        Get
            Return Me._col_TaxRate
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_TaxRate.Equals(value) = false) Then
                Me._col_TaxRate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' col_Debit is a NOT NULL plain Decimal, while col_Credit below is nullable. Code totalling
    ''' both sides must handle a Nothing credit, since adding Nothing to a Nullable total yields
    ''' Nothing.
    ''' </summary>
    <Column(Storage:="_col_Debit", DbType:="Money NOT NULL")> _
    Public Property col_Debit() As Decimal
        Get
            Return Me._col_Debit
        End Get
        Set(ByVal value As Decimal)
            If ((Me._col_Debit = value)  _
                        = false) Then
                Me._col_Debit = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Credit", DbType:="Money")> _
    Public Property col_Credit() As System.Nullable(Of Decimal)
        Get
            Return Me._col_Credit
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_Credit.Equals(value) = false) Then
                Me._col_Credit = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(38,8) keeps up to eight decimal places, so 123.45678901 arrives unchanged. A value
    ''' wider than the range of .NET Decimal cannot be read into this property.
    ''' </summary>
    <Column(Storage:="_col_DebitWithTax", DbType:="Decimal(38,8)")> _
    Public Property col_DebitWithTax() As System.Nullable(Of Decimal)
        Get
            Return Me._col_DebitWithTax
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_DebitWithTax.Equals(value) = false) Then
                Me._col_DebitWithTax = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_CreditWithTax", DbType:="Decimal(38,8)")> _
    Public Property col_CreditWithTax() As System.Nullable(Of Decimal)
        Get
            Return Me._col_CreditWithTax
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_CreditWithTax.Equals(value) = false) Then
                Me._col_CreditWithTax = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' These three nullable Money columns are stored independently. Nothing here checks how
    ''' col_AmountValue or col_CreditAmountValue relate to col_Amount or col_DiscountAmount.
    ''' </summary>
    <Column(Storage:="_col_DiscountAmount", DbType:="Money")> _
    Public Property col_DiscountAmount() As System.Nullable(Of Decimal)
        Get
            Return Me._col_DiscountAmount
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_DiscountAmount.Equals(value) = false) Then
                Me._col_DiscountAmount = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_AmountValue", DbType:="Money")> _
    Public Property col_AmountValue() As System.Nullable(Of Decimal)
        Get
            Return Me._col_AmountValue
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_AmountValue.Equals(value) = false) Then
                Me._col_AmountValue = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_CreditAmountValue", DbType:="Money")> _
    Public Property col_CreditAmountValue() As System.Nullable(Of Decimal)
        Get
            Return Me._col_CreditAmountValue
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_CreditAmountValue.Equals(value) = false) Then
                Me._col_CreditAmountValue = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_JournalID", DbType:="Int")> _
    Public Property col_JournalID() As System.Nullable(Of Integer)
        Get
            Return Me._col_JournalID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_JournalID.Equals(value) = false) Then
                Me._col_JournalID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' This NOT NULL integer sits beside the nullable text col_AccountKey. A row can carry a key ID
    ''' while its text is Nothing.
    ''' </summary>
    <Column(Storage:="_col_AccountKeyEnumID", DbType:="Int NOT NULL")> _
    Public Property col_AccountKeyEnumID() As Integer
        Get
            Return Me._col_AccountKeyEnumID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_AccountKeyEnumID = value)  _
                        = false) Then
                Me._col_AccountKeyEnumID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' BillNo and InvoiceNo here are NVarChar(46), longer than the NVarChar(24) columns of the same
    ''' name in View_BillDenormalized. Code moving values between the two classes should not assume
    ''' the 24-character limit.
    ''' </summary>
    <Column(Storage:="_BillNo", DbType:="NVarChar(46)")> _
    Public Property BillNo() As String
        Get
            Return Me._BillNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._BillNo, value) = false) Then
                Me._BillNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_InvoiceNo", DbType:="NVarChar(46)")> _
    Public Property InvoiceNo() As String
        Get
            Return Me._InvoiceNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._InvoiceNo, value) = false) Then
                Me._InvoiceNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Columns bind by name, not position, so declaring this property last has no effect on how it
    ''' is read.
    ''' </summary>
    <Column(Storage:="_col_AccountClientID", DbType:="Int")> _
    Public Property col_AccountClientID() As System.Nullable(Of Integer)
        Get
            Return Me._col_AccountClientID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_AccountClientID.Equals(value) = false) Then
                Me._col_AccountClientID = value
            End If
        End Set
    End Property

End Class
