' Maps each row of the database view dbo.View_BillDenormalized onto one object through LINQ to SQL
' attributes, so a DataContext can query the view and return instances of this class. Every column
' pairs a private field with a public property whose Column attribute names that field as Storage.
' When rows are loaded, the library fills the fields directly, so the property setters run only
' when application code assigns values. No member is marked as primary key, so the context treats
' these objects as read results and refuses to insert, update or delete them through this table.
Imports System.Data.Linq.Mapping

''' <summary>
''' No Column attribute sets a Name, so each column name is taken from its property name. The view
''' must therefore expose columns called exactly col_ID, col_AccountClientID, BillNo and so on.
''' Renaming a property breaks its binding unless a Name is added to the attribute.
''' </summary>
<Table(Name:="dbo.View_BillDenormalized")> _
Public Class View_BillDenormalized

    ''' <summary>
    ''' Each field is the Storage target of one property below. Its type must accept every value the
    ''' view can return: a NULL read into a plain Integer, Decimal or DateTime field makes loading
    ''' the row throw instead of yielding zero.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_AccountClientID As Integer
    Private _col_CustomerID As Integer
    Private _col_ReceiptWrittenFromDepartmentID As System.Nullable(Of Integer)
    Private _col_UserID As System.Nullable(Of Integer)
    Private _col_AccountingDate As System.Nullable(Of DateTime)
    Private _col_BillNo As System.Nullable(Of Integer)
    Private _col_BillPrefix As String
    Private _col_BillStatusEnumID As Integer
    Private _col_BillYear As System.Nullable(Of Integer)
    Private _col_CreatedDate As DateTime
    Private _col_CustomerNote As String
    Private _col_InvoiceDiscardedReason As String
    Private _col_InvoiceDueDate As System.Nullable(Of DateTime)
    Private _col_InvoiceInfo As String
    Private _col_InvoiceKID As String
    Private _col_InvoiceNo As System.Nullable(Of Integer)
    Private _col_InvoicePrefix As String
    Private _col_InvoiceRunningNumber As System.Nullable(Of Integer)
    Private _col_InvoiceToBankAccountNo As String
    Private _col_InvoiceYear As System.Nullable(Of Integer)
    Private _col_IsPrinted As Integer
    Private _col_Note As String
    Private _col_PayMethodEnumID As System.Nullable(Of Integer)
    Private _col_AmountUnpaid As Decimal
    Private _col_IsInsuranceBill As System.Nullable(Of Integer)
    Private _col_RefBillID As System.Nullable(Of Integer)
    Private _col_AmountExclTax As System.Nullable(Of Decimal)
    Private _col_AmountInclTax As System.Nullable(Of Decimal)
    ''' <summary>
    ''' From here on the properties carry no col_ prefix, so the view columns they bind to are named
    ''' without it as well, such as BillNo, BillStatus and AccountingMonth.
    ''' </summary>
    Private _BillNo As String
    Private _InvoiceNo As String
    Private _BillStatus As String
    Private _AccountingMonth As System.Nullable(Of Integer)
    Private _AccountingQuarter As System.Nullable(Of Integer)
    Private _AccountingWeek As System.Nullable(Of Integer)
    Private _Paymethod As String

    ''' <summary>
    ''' LINQ to SQL creates instances through this parameterless constructor before it fills the
    ''' storage fields, so the constructor must stay public and take no arguments.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' IsDbGenerated tells the context that the database supplies this value. AutoSync.Always makes
    ''' the context reread the column after any insert or update it submits. The Int NOT NULL
    ''' IDENTITY text describes the column type to the mapping.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.Always, DbType:="Int NOT NULL IDENTITY", IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' The inequality guard turns assigning the current value into a no-op. No change
            ' notification is raised in either branch, so the visible effect is the same as a
            ' plain assignment.
            If (Me._col_ID <> value) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' NOT NULL integer columns map to a plain Integer. If the view returned NULL here, loading the
    ''' row would fail rather than give 0.
    ''' </summary>
    <Column(Storage:="_col_AccountClientID", DbType:="Int NOT NULL")> _
    Public Property col_AccountClientID() As Integer
        Get
            Return Me._col_AccountClientID
        End Get
        Set(ByVal value As Integer)
            If (Me._col_AccountClientID <> value) Then
                Me._col_AccountClientID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_CustomerID", DbType:="Int NOT NULL")> _
    Public Property col_CustomerID() As Integer
        Get
            Return Me._col_CustomerID
        End Get
        Set(ByVal value As Integer)
            If (Me._col_CustomerID <> value) Then
                Me._col_CustomerID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_ReceiptWrittenFromDepartmentID", DbType:="Int")> _
    Public Property col_ReceiptWrittenFromDepartmentID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ReceiptWrittenFromDepartmentID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable.Equals treats two empty values as equal and otherwise compares the wrapped
            ' integers. Setting Nothing over Nothing, or 5 over 5, skips the write, while setting
            ' Nothing over 5 stores Nothing.
            If (Not Me._col_ReceiptWrittenFromDepartmentID.Equals(value)) Then
                Me._col_ReceiptWrittenFromDepartmentID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Not Me._col_UserID.Equals(value)) Then
                Me._col_UserID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_AccountingDate", DbType:="DateTime")> _
    Public Property col_AccountingDate() As System.Nullable(Of DateTime)
        Get
            Return Me._col_AccountingDate
        End Get
        Set(ByVal value As System.Nullable(Of DateTime))
            ' For Nullable(Of DateTime) the comparison uses DateTime equality, which looks only at
            ' ticks. A value that differs from the stored one only in its Kind counts as equal, so
            ' the stored Kind is kept.
            If (Not Me._col_AccountingDate.Equals(value)) Then
                Me._col_AccountingDate = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_BillNo", DbType:="Int")> _
    Public Property col_BillNo() As System.Nullable(Of Integer)
        Get
            Return Me._col_BillNo
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Not Me._col_BillNo.Equals(value)) Then
                Me._col_BillNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False declares the prefix column non-nullable to the mapping. String columns
    ''' without this setting default to allowing Nothing.
    ''' </summary>
    <Column(Storage:="_col_BillPrefix", DbType:="NVarChar(10) NOT NULL", CanBeNull:=False)> _
    Public Property col_BillPrefix() As String
        Get
            Return Me._col_BillPrefix
        End Get
        Set(ByVal value As String)
            ' String.Equals is ordinal and accepts Nothing on either side. Nothing against Nothing
            ' is equal and skips the write, but Nothing against an empty string is not, so
            ' assigning "" over Nothing stores the empty string.
            If (Not String.Equals(Me._col_BillPrefix, value)) Then
                Me._col_BillPrefix = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_BillStatusEnumID", DbType:="Int NOT NULL")> _
    Public Property col_BillStatusEnumID() As Integer
        Get
            Return Me._col_BillStatusEnumID
        End Get
        Set(ByVal value As Integer)
            If (Me._col_BillStatusEnumID <> value) Then
                Me._col_BillStatusEnumID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_BillYear", DbType:="Int")> _
    Public Property col_BillYear() As System.Nullable(Of Integer)
        Get
            Return Me._col_BillYear
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Not Me._col_BillYear.Equals(value)) Then
                Me._col_BillYear = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column is NOT NULL and so uses a plain DateTime. An instance built in code and never
    ''' loaded holds DateTime.MinValue here, not Nothing.
    ''' </summary>
    <Column(Storage:="_col_CreatedDate", DbType:="DateTime NOT NULL")> _
    Public Property col_CreatedDate() As DateTime
        Get
            Return Me._col_CreatedDate
        End Get
        Set(ByVal value As DateTime)
            If (Me._col_CreatedDate <> value) Then
                Me._col_CreatedDate = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_CustomerNote", DbType:="NVarChar(MAX)")> _
    Public Property col_CustomerNote() As String
        Get
            Return Me._col_CustomerNote
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._col_CustomerNote, value)) Then
                Me._col_CustomerNote = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_InvoiceDiscardedReason", DbType:="NVarChar(MAX)")> _
    Public Property col_InvoiceDiscardedReason() As String
        Get
            Return Me._col_InvoiceDiscardedReason
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._col_InvoiceDiscardedReason, value)) Then
                Me._col_InvoiceDiscardedReason = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_InvoiceDueDate", DbType:="DateTime")> _
    Public Property col_InvoiceDueDate() As System.Nullable(Of DateTime)
        Get
            Return Me._col_InvoiceDueDate
        End Get
        Set(ByVal value As System.Nullable(Of DateTime))
            If (Not Me._col_InvoiceDueDate.Equals(value)) Then
                Me._col_InvoiceDueDate = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_InvoiceInfo", DbType:="NVarChar(MAX)")> _
    Public Property col_InvoiceInfo() As String
        Get
            Return Me._col_InvoiceInfo
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._col_InvoiceInfo, value)) Then
                Me._col_InvoiceInfo = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_InvoiceKID", DbType:="NVarChar(50)")> _
    Public Property col_InvoiceKID() As String
        Get
            Return Me._col_InvoiceKID
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._col_InvoiceKID, value)) Then
                Me._col_InvoiceKID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_InvoiceNo", DbType:="Int")> _
    Public Property col_InvoiceNo() As System.Nullable(Of Integer)
        Get
            Return Me._col_InvoiceNo
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Not Me._col_InvoiceNo.Equals(value)) Then
                Me._col_InvoiceNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_InvoicePrefix", DbType:="NVarChar(10)")> _
    Public Property col_InvoicePrefix() As String
        Get
            Return Me._col_InvoicePrefix
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._col_InvoicePrefix, value)) Then
                Me._col_InvoicePrefix = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_InvoiceRunningNumber", DbType:="Int")> _
    Public Property col_InvoiceRunningNumber() As System.Nullable(Of Integer)
        Get
            Return Me._col_InvoiceRunningNumber
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Not Me._col_InvoiceRunningNumber.Equals(value)) Then
                Me._col_InvoiceRunningNumber = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_InvoiceToBankAccountNo", DbType:="NVarChar(50)")> _
    Public Property col_InvoiceToBankAccountNo() As String
        Get
            Return Me._col_InvoiceToBankAccountNo
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._col_InvoiceToBankAccountNo, value)) Then
                Me._col_InvoiceToBankAccountNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_InvoiceYear", DbType:="Int")> _
    Public Property col_InvoiceYear() As System.Nullable(Of Integer)
        Get
            Return Me._col_InvoiceYear
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Not Me._col_InvoiceYear.Equals(value)) Then
                Me._col_InvoiceYear = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is an Int column rather than a bit, so it is exposed as Integer and any integer the
    ''' view produces is kept as is. Callers compare it numerically, not as a Boolean.
    ''' </summary>
    <Column(Storage:="_col_IsPrinted", DbType:="Int NOT NULL")> _
    Public Property col_IsPrinted() As Integer
        Get
            Return Me._col_IsPrinted
        End Get
        Set(ByVal value As Integer)
            If (Me._col_IsPrinted <> value) Then
                Me._col_IsPrinted = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Note", DbType:="NVarChar(MAX)")> _
    Public Property col_Note() As String
        Get
            Return Me._col_Note
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._col_Note, value)) Then
                Me._col_Note = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_PayMethodEnumID", DbType:="Int")> _
    Public Property col_PayMethodEnumID() As System.Nullable(Of Integer)
        Get
            Return Me._col_PayMethodEnumID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Not Me._col_PayMethodEnumID.Equals(value)) Then
                Me._col_PayMethodEnumID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money maps to Decimal. SQL money keeps four decimal places, so a stored 1234.5678 arrives
    ''' exactly as 1234.5678.
    ''' </summary>
    <Column(Storage:="_col_AmountUnpaid", DbType:="Money NOT NULL")> _
    Public Property col_AmountUnpaid() As Decimal
        Get
            Return Me._col_AmountUnpaid
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality ignores scale. Assigning 100.00 when 100.0 is stored counts as
            ' equal and keeps the old representation, which changes how ToString prints the value
            ' (100.0 rather than 100.00).
            If (Me._col_AmountUnpaid <> value) Then
                Me._col_AmountUnpaid = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike col_IsPrinted, this Int column is nullable, so code reading it must handle Nothing as
    ''' well as numeric values.
    ''' </summary>
    <Column(Storage:="_col_IsInsuranceBill", DbType:="Int")> _
    Public Property col_IsInsuranceBill() As System.Nullable(Of Integer)
        Get
            Return Me._col_IsInsuranceBill
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Not Me._col_IsInsuranceBill.Equals(value)) Then
                Me._col_IsInsuranceBill = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_RefBillID", DbType:="Int")> _
    Public Property col_RefBillID() As System.Nullable(Of Integer)
        Get
            Return Me._col_RefBillID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Not Me._col_RefBillID.Equals(value)) Then
                Me._col_RefBillID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Both tax amounts are nullable Money columns, unlike the NOT NULL col_AmountUnpaid. In VB,
    ''' adding a Nothing amount to a Nullable running total makes the whole total Nothing, so sums
    ''' need GetValueOrDefault or a null check.
    ''' </summary>
    <Column(Storage:="_col_AmountExclTax", DbType:="Money")> _
    Public Property col_AmountExclTax() As System.Nullable(Of Decimal)
        Get
            Return Me._col_AmountExclTax
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Not Me._col_AmountExclTax.Equals(value)) Then
                Me._col_AmountExclTax = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_AmountInclTax", DbType:="Money")> _
    Public Property col_AmountInclTax() As System.Nullable(Of Decimal)
        Get
            Return Me._col_AmountInclTax
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Not Me._col_AmountInclTax.Equals(value)) Then
                Me._col_AmountInclTax = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' BillNo and InvoiceNo are NVarChar(24) text columns, separate from the integer col_BillNo and
    ''' col_InvoiceNo above. The view supplies both forms, and the 24-character limit bounds what it
    ''' can return.
    ''' </summary>
    <Column(Storage:="_BillNo", DbType:="NVarChar(24)")> _
    Public Property BillNo() As String
        Get
            Return Me._BillNo
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._BillNo, value)) Then
                Me._BillNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_InvoiceNo", DbType:="NVarChar(24)")> _
    Public Property InvoiceNo() As String
        Get
            Return Me._InvoiceNo
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._InvoiceNo, value)) Then
                Me._InvoiceNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_BillStatus", DbType:="NVarChar(100)")> _
    Public Property BillStatus() As String
        Get
            Return Me._BillStatus
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._BillStatus, value)) Then
                Me._BillStatus = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Month, quarter and week arrive from the view as separate nullable integers. Nothing in this
    ''' class derives them from col_AccountingDate, so whether they agree with it depends on the
    ''' view alone.
    ''' </summary>
    <Column(Storage:="_AccountingMonth", DbType:="Int")> _
    Public Property AccountingMonth() As System.Nullable(Of Integer)
        Get
            Return Me._AccountingMonth
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Not Me._AccountingMonth.Equals(value)) Then
                Me._AccountingMonth = value
            End If
        End Set
    End Property

    <Column(Storage:="_AccountingQuarter", DbType:="Int")> _
    Public Property AccountingQuarter() As System.Nullable(Of Integer)
        Get
            Return Me._AccountingQuarter
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Not Me._AccountingQuarter.Equals(value)) Then
                Me._AccountingQuarter = value
            End If
        End Set
    End Property

    <Column(Storage:="_AccountingWeek", DbType:="Int")> _
    Public Property AccountingWeek() As System.Nullable(Of Integer)
        Get
            Return Me._AccountingWeek
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Not Me._AccountingWeek.Equals(value)) Then
                Me._AccountingWeek = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Paymethod is a text column beside the numeric col_PayMethodEnumID. The class keeps no link
    ''' between them, so assigning one property leaves the other unchanged.
    ''' </summary>
    <Column(Storage:="_Paymethod", DbType:="NVarChar(100)")> _
    Public Property Paymethod() As String
        Get
            Return Me._Paymethod
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._Paymethod, value)) Then
                Me._Paymethod = value
            End If
        End Set
    End Property

End Class
