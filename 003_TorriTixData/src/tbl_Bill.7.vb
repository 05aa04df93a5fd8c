' Maps one bill row to a LINQ to SQL entity and adds a test over the bill's sub-lines that decides
' whether it counts as a prepayment bill. Each column setter compares the incoming value with its
' storage field, then raises changing, stores the value and raises changed, so the DataContext
' records only real edits. The accounting-date and status setters first call hooks that save the
' prior values into fields. Foreign-key ID setters refuse to change once the matching navigation
' reference is loaded or assigned, while navigation setters update both ends of the link and the
' scalar key together. The constructor creates the EntitySets with their attach/detach callbacks
' and resets the EntityRefs, so it must run before any navigation property is used.
Option Strict On
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

Partial Public Class tbl_Bill
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Returner true hvis en faktura er markert som innbetalingsfaktura
    ''' dvs faktura som brukt for å innbetalt forskudd  
    ''' betingelse for at en bilag er markert som forskuddsbilag kan beskrives som følgende
    ''' 
    ''' belastet på kunde konto så må Underkonto være 2400
    ''' kreditter på kunden konto 'AccountKeyEnumID fra 17 til 39
    ''' kreditter på 2400 underkontor koblet til kreditt på kunde konto 
    ''' kreditter på 2400 underkontor koblet til betaling faktura
    ''' 
    ''' </summary>
    Public ReadOnly Property IsPrepaymentBill As Boolean
        Get
            ' Starts False, so a bill with no sub-lines is reported as not a prepayment bill. The
            ' same holds when every line falls into the third block. Only a line that matches one
            ' of the first two blocks can turn the result True.
            Dim _isAttachedToBilling As Boolean = False
            ' istedden for å lage sql spørring her så bruker eksisterende lambda uttrykk
            Dim _subsQuery = Me.tbl_BillSubs
            If Me IsNot Nothing Then
                ' Enumerating the EntitySet can trigger a deferred load of the sub-lines when the
                ' bill is attached to a DataContext. On a bill built in memory it walks only the
                ' lines added so far.
                For Each r In _subsQuery
                    ' først blokken med returns

                    If r.col_DebitCreditEnumID = 2 AndAlso r.col_AccountKeyEnumID = 454 Then
                        ' First block: a line with DebitCreditEnumID 2 on AccountKeyEnumID 454
                        ' marks the bill, and the loop moves on to check the remaining lines.
                        _isAttachedToBilling = True
                        Continue For
                    End If

                    ' Second block: DebitCreditEnumID 1 on key 454 counts only when the line
                    ' points at another sub-line through col_RefBillSubID. A line with the same
                    ' IDs but a null reference falls through to the checks below.
                    If r.col_DebitCreditEnumID = 1 AndAlso r.col_AccountKeyEnumID = 454 AndAlso r.col_RefBillSubID IsNot Nothing Then
                        ' fakturaen inneholder innbetaling av kunden så den tilhører exception
                        _isAttachedToBilling = True
                        Continue For
                    End If

                    ' Kontroen av betingelsen er i andre blokken

                    If (r.col_DebitCreditEnumID = 1 OrElse (r.col_DebitCreditEnumID = 2 AndAlso r.col_RefBillSubID IsNot Nothing)) AndAlso (r.col_AccountKeyEnumID = 17 OrElse r.col_AccountKeyEnumID = 19 OrElse r.col_AccountKeyEnumID = 24) Then
                        ' Third block: lines on keys 17, 19 or 24 are tolerated rather than
                        ' counted. Value 1 always qualifies, and value 2 qualifies only with a
                        ' referenced sub-line. These lines neither set nor clear the flag.
                        Continue For
                    End If

                    ' indikere at det er ikke en forskuddsfaktura
                    _isAttachedToBilling = False
                    ' Any line that matches none of the three blocks settles the answer as False,
                    ' whatever came before it. Example: lines (2,454), (1,17), (1,99) give True
                    ' after the first, keep True after the second, then the third forces False and
                    ' leaves the loop.
                    Exit For

                Next
            End If


            ' Put together, the result is True only when every sub-line matches one of the three
            ' blocks and at least one matches the first or second. Example: lines (1,17) and
            ' (2,454) give True, while a bill whose only line is (1,17) gives False.
            Return _isAttachedToBilling


        End Get
    End Property

    ''' <summary>
    ''' Turns a text date into a Date, falling back to pDate2 when the text does not match the
    ''' format exactly.
    ''' </summary>
    Private Function ParseDate(ByVal pDate1 As String, pDate2 As Date) As Date
        Dim _parsedDate = pDate2
        ' The provider is Nothing, so the current culture is used. The dots in the pattern are
        ' literal characters, and dd and MM each need two digits, so "5.3" style text fails. On
        ' failure TryParseExact overwrites _parsedDate with its default, so the fallback must be
        ' returned explicitly rather than through _parsedDate.
        If Not Date.TryParseExact(pDate1, "dd.MM.yyyy", Nothing, Globalization.DateTimeStyles.None, _parsedDate) Then Return pDate2
        Return _parsedDate
    End Function

    Private Sub Oncol_AccountingDateChanging(value As Date?)

        ' The col_AccountingDate setter calls this before assigning storage, so
        ' _col_AccountingDate still holds the previous value here. The setter runs it only when
        ' the value really differs, so repeating the same date leaves the recorded old value
        ' alone.
        m_AccountingDateOldValue = _col_AccountingDate

    End Sub


    ' Regnskapsdato som relater til Faktura revision loggen

    Private Sub Oncol_BillStatusEnumIDChanging(value As Integer)
        ' Read before the setter overwrites storage, so this captures the status the bill had
        ' before this change.
        m_BillStatusOldValue = _col_BillStatusEnumID

        ' Both ends of the transition are kept, so later code can see the old and new status of
        ' the most recent change. Setting the same status again does not reach this hook.
        m_BillStatusNewValue = value


    End Sub
    ''' <summary>
    ''' Must run before any navigation property is read or set, because those properties dereference
    ''' the EntitySet and EntityRef fields prepared here.
    ''' </summary>
    Public Sub New()
        ' The base constructor runs first, so anything EntityBase sets up exists before the fields
        ' below are assigned.
        MyBase.New()
        ' These three flags start False on every new instance, including entities the DataContext
        ' materializes from query results.
        m_ShowCreditDebitErrorInfo = False
        m_ReadUncommitedTransactions = False
        m_SkippConcurrencyCheck = False
        ' Each bill gets its own Random instance, seeded by the system clock when it is created.
        vRandomizer = New Random()
        ' The attach/detach callbacks fire whenever an item is added to or removed from the set.
        ' That lets the child's back-reference be kept in step with this bill.
        Me._tbl_BillReminders = New EntitySet(Of tbl_BillReminder)(AddressOf Me.attach_tbl_BillReminders, AddressOf Me.detach_tbl_BillReminders)
        Me._tbl_IfInjuries = New EntitySet(Of tbl_IfInjury)(AddressOf Me.attach_tbl_IfInjuries, AddressOf Me.detach_tbl_IfInjuries)
        Me._tbl_InsuranceClaimCertificateExporteds = New EntitySet(Of tbl_InsuranceClaimCertificateExported)(AddressOf Me.attach_tbl_InsuranceClaimCertificateExporteds, AddressOf Me.detach_tbl_InsuranceClaimCertificateExporteds)
        ' A default EntityRef has no loaded or assigned value. This lets the foreign-key ID
        ' setters below change their IDs freely until a navigation entity is set.
        Me._tbl_BillPrint = CType(Nothing, EntityRef(Of tbl_BillPrint))
        Me._tbl_PaymentServiceLogs = New EntitySet(Of tbl_PaymentServiceLog)(AddressOf Me.attach_tbl_PaymentServiceLogs, AddressOf Me.detach_tbl_PaymentServiceLogs)
        Me._tbl_PaymentServiceLogs1 = New EntitySet(Of tbl_PaymentServiceLog)(AddressOf Me.attach_tbl_PaymentServiceLogs1, AddressOf Me.detach_tbl_PaymentServiceLogs1)
        ' The sub-lines read by IsPrepaymentBill live in this set.
        Me._tbl_BillSubs = New EntitySet(Of tbl_BillSub)(AddressOf Me.attach_tbl_BillSubs, AddressOf Me.detach_tbl_BillSubs)
        Me._tbl_Bills = New EntitySet(Of tbl_Bill)(AddressOf Me.attach_tbl_Bills, AddressOf Me.detach_tbl_Bills)
        Me._tbl_PaymentServiceImportLogs = New EntitySet(Of tbl_PaymentServiceImportLog)(AddressOf Me.attach_tbl_PaymentServiceImportLogs, AddressOf Me.detach_tbl_PaymentServiceImportLogs)
        Me._tbl_AccountClient = CType(Nothing, EntityRef(Of tbl_AccountClient))
        Me._tbl_Bill = CType(Nothing, EntityRef(Of tbl_Bill))
        Me._tbl_Department = CType(Nothing, EntityRef(Of tbl_Department))
        Me._tbl_Customer = CType(Nothing, EntityRef(Of tbl_Customer))
    End Sub

    ''' <summary>
    ''' The identity is generated by the database and read back after insert (AutoSync.OnInsert).
    ''' UpdateCheck.Never keeps it out of the optimistic-concurrency comparison. A new bill
    ''' therefore shows 0 here until SubmitChanges completes.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            ' Notifications are raised only when the value actually changes, so assigning the
            ' current value creates no pending update.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AccountClientID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_AccountClientID() As Integer
        Get
            Return Me._col_AccountClientID
        End Get
        Set(value As Integer)
            If ((Me._col_AccountClientID = value) = False) Then
                ' Once tbl_AccountClient is loaded or assigned, the ID may only change through
                ' that navigation property. Changing it directly would let the scalar key and the
                ' entity reference disagree, so LINQ to SQL throws instead.
                If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AccountClientID = value
                Me.SendPropertyChanged("col_AccountClientID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CustomerID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_CustomerID() As Integer
        Get
            Return Me._col_CustomerID
        End Get
        Set(value As Integer)
            If ((Me._col_CustomerID = value) = False) Then
                ' Same guard as the account client key, tied here to the tbl_Customer reference.
                If Me._tbl_Customer.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_CustomerID = value
                Me.SendPropertyChanged("col_CustomerID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ReceiptWrittenFromDepartmentID", DbType:="Int", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_ReceiptWrittenFromDepartmentID() As Integer?
        Get
            Return Me._col_ReceiptWrittenFromDepartmentID
        End Get
        Set(value As Integer?)
            ' Nullable Equals treats two Nothing values as equal, so clearing an already-empty
            ' department ID raises no events. Nothing versus a number counts as a change.
            If (Me._col_ReceiptWrittenFromDepartmentID.Equals(value) = False) Then
                ' Guarded by the tbl_Department reference, so the department must be changed
                ' through that entity once it has been loaded or assigned.
                If Me._tbl_Department.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ReceiptWrittenFromDepartmentID = value
                Me.SendPropertyChanged("col_ReceiptWrittenFromDepartmentID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_UserID() As Integer?
        Get
            Return Me._col_UserID
        End Get
        Set(value As Integer?)
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.WhenChanged puts this column into the concurrency check only when it was
    ''' modified. A concurrent edit to the accounting date then makes SubmitChanges fail with a
    ''' conflict.
    ''' </summary>
    <Column(Storage:="_col_AccountingDate", DbType:="DateTime", UpdateCheck:=UpdateCheck.WhenChanged)>
    Public Property col_AccountingDate() As Date?
        Get
            Return Me._col_AccountingDate
        End Get
        Set(value As Date?)
            If (Me._col_AccountingDate.Equals(value) = False) Then
                ' The hook runs before SendPropertyChanging and before storage is replaced, so it
                ' can still read the outgoing date.
                Me.Oncol_AccountingDateChanging(value)
                Me.SendPropertyChanging()
                Me._col_AccountingDate = value
                Me.SendPropertyChanged("col_AccountingDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_BillNo", DbType:="Int", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_BillNo() As Integer?
        Get
            Return Me._col_BillNo
        End Get
        Set(value As Integer?)
            If (Me._col_BillNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_BillNo = value
                Me.SendPropertyChanged("col_BillNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull False and NOT NULL mean a Nothing prefix is rejected when changes are submitted,
    ''' even though the setter accepts it.
    ''' </summary>
    <Column(Storage:="_col_BillPrefix", DbType:="NVarChar(10) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)>
    Public Property col_BillPrefix() As String
        Get
            Return Me._col_BillPrefix
        End Get
        Set(value As String)
            ' String.Equals is ordinal and case-sensitive, so changing "abc" to "ABC" counts as a
            ' change and is written back.
            If (String.Equals(Me._col_BillPrefix, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_BillPrefix = value
                Me.SendPropertyChanged("col_BillPrefix")
            End If
        End Set
    End Property

    <Column(Storage:="_col_BillStatusEnumID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_BillStatusEnumID() As Integer
        Get
            Return Me._col_BillStatusEnumID
        End Get
        Set(value As Integer)
            If ((Me._col_BillStatusEnumID = value) = False) Then
                ' Records the old and new status before storage changes, in the same order as the
                ' accounting-date setter.
                Me.Oncol_BillStatusEnumIDChanging(value)
                Me.SendPropertyChanging()
                Me._col_BillStatusEnumID = value
                Me.SendPropertyChanged("col_BillStatusEnumID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_BillYear", DbType:="Int", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_BillYear() As Integer?
        Get
            Return Me._col_BillYear
        End Get
        Set(value As Integer?)
            If (Me._col_BillYear.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_BillYear = value
                Me.SendPropertyChanged("col_BillYear")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CreatedDate", DbType:="DateTime NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_CreatedDate() As Date
        Get
            Return Me._col_CreatedDate
        End Get
        Set(value As Date)
            If ((Me._col_CreatedDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CreatedDate = value
                Me.SendPropertyChanged("col_CreatedDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CustomerNote", DbType:="NVarChar(MAX)", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_CustomerNote() As String
        Get
            Return Me._col_CustomerNote
        End Get
        Set(value As String)
            If (String.Equals(Me._col_CustomerNote, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CustomerNote = value
                Me.SendPropertyChanged("col_CustomerNote")
            End If
        End Set
    End Property

    <Column(Storage:="_col_InvoiceDiscardedReason", DbType:="NVarChar(MAX)", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_InvoiceDiscardedReason() As String
        Get
            Return Me._col_InvoiceDiscardedReason
        End Get
        Set(value As String)
            If (String.Equals(Me._col_InvoiceDiscardedReason, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_InvoiceDiscardedReason = value
                Me.SendPropertyChanged("col_InvoiceDiscardedReason")
            End If
        End Set
    End Property

    <Column(Storage:="_col_InvoiceDueDate", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_InvoiceDueDate() As Date?
        Get
            Return Me._col_InvoiceDueDate
        End Get
        Set(value As Date?)
            If (Me._col_InvoiceDueDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_InvoiceDueDate = value
                Me.SendPropertyChanged("col_InvoiceDueDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_InvoiceInfo", DbType:="NVarChar(MAX)", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_InvoiceInfo() As String
        Get
            Return Me._col_InvoiceInfo
        End Get
        Set(value As String)
            If (String.Equals(Me._col_InvoiceInfo, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_InvoiceInfo = value
                Me.SendPropertyChanged("col_InvoiceInfo")
            End If
        End Set
    End Property

    <Column(Storage:="_col_InvoiceKID", DbType:="NVarChar(50)", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_InvoiceKID() As String
        Get
            Return Me._col_InvoiceKID
        End Get
        Set(value As String)
            If (String.Equals(Me._col_InvoiceKID, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_InvoiceKID = value
                Me.SendPropertyChanged("col_InvoiceKID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_InvoiceNo", DbType:="Int", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_InvoiceNo() As Integer?
        Get
            Return Me._col_InvoiceNo
        End Get
        Set(value As Integer?)
            If (Me._col_InvoiceNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_InvoiceNo = value
                Me.SendPropertyChanged("col_InvoiceNo")
            End If
        End Set
    End Property

    <Column(Storage:="_col_InvoicePrefix", DbType:="NVarChar(10)", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_InvoicePrefix() As String
        Get
            Return Me._col_InvoicePrefix
        End Get
        Set(value As String)
            If (String.Equals(Me._col_InvoicePrefix, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_InvoicePrefix = value
                Me.SendPropertyChanged("col_InvoicePrefix")
            End If
        End Set
    End Property

    <Column(Storage:="_col_InvoiceRunningNumber", DbType:="Int", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_InvoiceRunningNumber() As Integer?
        Get
            Return Me._col_InvoiceRunningNumber
        End Get
        Set(value As Integer?)
            If (Me._col_InvoiceRunningNumber.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_InvoiceRunningNumber = value
                Me.SendPropertyChanged("col_InvoiceRunningNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_col_InvoiceToBankAccountNo", DbType:="NVarChar(50)", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_InvoiceToBankAccountNo() As String
        Get
            Return Me._col_InvoiceToBankAccountNo
        End Get
        Set(value As String)
            If (String.Equals(Me._col_InvoiceToBankAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_InvoiceToBankAccountNo = value
                Me.SendPropertyChanged("col_InvoiceToBankAccountNo")
            End If
        End Set
    End Property

    <Column(Storage:="_col_InvoiceYear", DbType:="Int", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_InvoiceYear() As Integer?
        Get
            Return Me._col_InvoiceYear
        End Get
        Set(value As Integer?)
            If (Me._col_InvoiceYear.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_InvoiceYear = value
                Me.SendPropertyChanged("col_InvoiceYear")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsPrinted", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_IsPrinted() As Integer
        Get
            Return Me._col_IsPrinted
        End Get
        Set(value As Integer)
            If ((Me._col_IsPrinted = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsPrinted = value
                Me.SendPropertyChanged("col_IsPrinted")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Note", DbType:="NVarChar(MAX)", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_Note() As String
        Get
            Return Me._col_Note
        End Get
        Set(value As String)
            If (String.Equals(Me._col_Note, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Note = value
                Me.SendPropertyChanged("col_Note")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PayMethodEnumID", DbType:="Int", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_PayMethodEnumID() As Integer?
        Get
            Return Me._col_PayMethodEnumID
        End Get
        Set(value As Integer?)
            If (Me._col_PayMethodEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PayMethodEnumID = value
                Me.SendPropertyChanged("col_PayMethodEnumID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-nullable Decimal backed by a NOT NULL Money column, so an unsaved bill holds 0 here
    ''' unless it is set.
    ''' </summary>
    <Column(Storage:="_col_AmountUnpaid", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_AmountUnpaid() As Decimal
        Get
            Return Me._col_AmountUnpaid
        End Get
        Set(value As Decimal)
            If ((Me._col_AmountUnpaid = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AmountUnpaid = value
                Me.SendPropertyChanged("col_AmountUnpaid")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as a nullable Int, so code reading it must handle Nothing as well as numeric values.
    ''' </summary>
    <Column(Storage:="_col_IsInsuranceBill", DbType:="Int", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_IsInsuranceBill() As Integer?
        Get
            Return Me._col_IsInsuranceBill
        End Get
        Set(value As Integer?)
            If (Me._col_IsInsuranceBill.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsInsuranceBill = value
                Me.SendPropertyChanged("col_IsInsuranceBill")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RefBillID", DbType:="Int", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_RefBillID() As Integer?
        Get
            Return Me._col_RefBillID
        End Get
        Set(value As Integer?)
            If (Me._col_RefBillID.Equals(value) = False) Then
                ' A self-reference to another bill. It is guarded by the _tbl_Bill reference, so
                ' it must be changed through that entity once it has been loaded or assigned.
                If Me._tbl_Bill.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_RefBillID = value
                Me.SendPropertyChanged("col_RefBillID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AmountExclTax", DbType:="Money", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_AmountExclTax() As Decimal?
        Get
            Return Me._col_AmountExclTax
        End Get
        Set(value As Decimal?)
            If (Me._col_AmountExclTax.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AmountExclTax = value
                Me.SendPropertyChanged("col_AmountExclTax")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AmountInclTax", DbType:="Money", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_AmountInclTax() As Decimal?
        Get
            Return Me._col_AmountInclTax
        End Get
        Set(value As Decimal?)
            If (Me._col_AmountInclTax.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AmountInclTax = value
                Me.SendPropertyChanged("col_AmountInclTax")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Computed by the database and refreshed after every insert and update (AutoSync.Always). Any
    ''' value set here locally is replaced by the server's value on the next submit.
    ''' </summary>
    <Column(Storage:="_col_BillNumberDisplayed", AutoSync:=AutoSync.Always, DbType:="VarChar(152)", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.WhenChanged)>
    Public Property col_BillNumberDisplayed() As String
        Get
            Return Me._col_BillNumberDisplayed
        End Get
        Set(value As String)
            If (String.Equals(Me._col_BillNumberDisplayed, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_BillNumberDisplayed = value
                Me.SendPropertyChanged("col_BillNumberDisplayed")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CustomerName", DbType:="NVarChar(50)", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_CustomerName() As String
        Get
            Return Me._col_CustomerName
        End Get
        Set(value As String)
            If (String.Equals(Me._col_CustomerName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CustomerName = value
                Me.SendPropertyChanged("col_CustomerName")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CustomerAddress", DbType:="NVarChar(100)", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_CustomerAddress() As String
        Get
            Return Me._col_CustomerAddress
        End Get
        Set(value As String)
            If (String.Equals(Me._col_CustomerAddress, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CustomerAddress = value
                Me.SendPropertyChanged("col_CustomerAddress")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CustomerZipCode", DbType:="NVarChar(50)", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_CustomerZipCode() As String
        Get
            Return Me._col_CustomerZipCode
        End Get
        Set(value As String)
            If (String.Equals(Me._col_CustomerZipCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CustomerZipCode = value
                Me.SendPropertyChanged("col_CustomerZipCode")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CustomerNumber", DbType:="NVarChar(50)", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_CustomerNumber() As String
        Get
            Return Me._col_CustomerNumber
        End Get
        Set(value As String)
            If (String.Equals(Me._col_CustomerNumber, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CustomerNumber = value
                Me.SendPropertyChanged("col_CustomerNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CustomerCity", DbType:="NVarChar(50)", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_CustomerCity() As String
        Get
            Return Me._col_CustomerCity
        End Get
        Set(value As String)
            If (String.Equals(Me._col_CustomerCity, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CustomerCity = value
                Me.SendPropertyChanged("col_CustomerCity")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the department ID, this ID has no navigation reference, so the setter has no
    ''' foreign-key guard.
    ''' </summary>
    <Column(Storage:="_col_ReceiptWrittenFromCashRegisterID", DbType:="Int", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_ReceiptWrittenFromCashRegisterID() As Integer?
        Get
            Return Me._col_ReceiptWrittenFromCashRegisterID
        End Get
        Set(value As Integer?)
            If (Me._col_ReceiptWrittenFromCashRegisterID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ReceiptWrittenFromCashRegisterID = value
                Me.SendPropertyChanged("col_ReceiptWrittenFromCashRegisterID")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Bill_tbl_BillReminder", Storage:="_tbl_BillReminders", ThisKey:="col_ID", OtherKey:="col_BillID")>
    Public Property tbl_BillReminders() As EntitySet(Of tbl_BillReminder)
        Get
            Return Me._tbl_BillReminders
        End Get
        Set(value As EntitySet(Of tbl_BillReminder))
            ' Assign replaces the contents of the existing EntitySet rather than swapping the
            ' instance, so the attach/detach callbacks still fire for each item.
            Me._tbl_BillReminders.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Bill_tbl_IfInjury", Storage:="_tbl_IfInjuries", ThisKey:="col_ID", OtherKey:="col_BillID")>
    Public Property tbl_IfInjuries() As EntitySet(Of tbl_IfInjury)
        Get
            Return Me._tbl_IfInjuries
        End Get
        Set(value As EntitySet(Of tbl_IfInjury))
            Me._tbl_IfInjuries.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Bill_tbl_InsuranceClaimCertificateExported", Storage:="_tbl_InsuranceClaimCertificateExporteds", ThisKey:="col_ID", OtherKey:="col_BillId")>
    Public Property tbl_InsuranceClaimCertificateExporteds() As EntitySet(Of tbl_InsuranceClaimCertificateExported)
        Get
            Return Me._tbl_InsuranceClaimCertificateExporteds
        End Get
        Set(value As EntitySet(Of tbl_InsuranceClaimCertificateExported))
            Me._tbl_InsuranceClaimCertificateExporteds.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' One-to-one link on col_ID at both ends, with this side not holding the foreign key. The bill
    ''' print row shares the bill's ID.
    ''' </summary>
    <Association(Name:="tbl_Bill_tbl_BillPrint", Storage:="_tbl_BillPrint", ThisKey:="col_ID", OtherKey:="col_ID", IsUnique:=True, IsForeignKey:=False)>
    Public Property tbl_BillPrint() As tbl_BillPrint
        Get
            Return Me._tbl_BillPrint.Entity
        End Get
        Set(value As tbl_BillPrint)
            Dim previousValue As tbl_BillPrint = Me._tbl_BillPrint.Entity
            ' Runs even when the value is unchanged if nothing was loaded yet. Assigning Nothing
            ' to an unloaded reference therefore still marks it as assigned.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_BillPrint.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' The local reference is cleared before the old print entity is detached. If
                    ' that detach calls back into this setter, it then finds no previous value.
                    Me._tbl_BillPrint.Entity = Nothing
                    previousValue.tbl_Bill = Nothing
                End If
                Me._tbl_BillPrint.Entity = value
                If (Object.Equals(value, Nothing) = False) Then
                    ' Sets the back-reference so both ends point at each other after assignment.
                    value.tbl_Bill = Me
                End If
                Me.SendPropertyChanged("tbl_BillPrint")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This set and tbl_PaymentServiceLogs1 both hold payment service logs. This one matches on
    ''' col_OriginalBillID, the other on col_PaymentServiceBillID, so one log can appear under two
    ''' different bills.
    ''' </summary>
    <Association(Name:="tbl_Bill_tbl_PaymentServiceLog", Storage:="_tbl_PaymentServiceLogs", ThisKey:="col_ID", OtherKey:="col_OriginalBillID")>
    Public Property tbl_PaymentServiceLogs() As EntitySet(Of tbl_PaymentServiceLog)
        Get
            Return Me._tbl_PaymentServiceLogs
        End Get
        Set(value As EntitySet(Of tbl_PaymentServiceLog))
            Me._tbl_PaymentServiceLogs.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Bill_tbl_PaymentServiceLog1", Storage:="_tbl_PaymentServiceLogs1", ThisKey:="col_ID", OtherKey:="col_PaymentServiceBillID")>
    Public Property tbl_PaymentServiceLogs1() As EntitySet(Of tbl_PaymentServiceLog)
        Get
            Return Me._tbl_PaymentServiceLogs1
        End Get
        Set(value As EntitySet(Of tbl_PaymentServiceLog))
            Me._tbl_PaymentServiceLogs1.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Bill_tbl_BillSub", Storage:="_tbl_BillSubs", ThisKey:="col_ID", OtherKey:="col_BillID")>
    Public Property tbl_BillSubs() As EntitySet(Of tbl_BillSub)
        Get
            Return Me._tbl_BillSubs
        End Get
        Set(value As EntitySet(Of tbl_BillSub))
            Me._tbl_BillSubs.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Child bills whose col_RefBillID equals this bill's col_ID, the reverse side of the
    ''' self-reference guarded in col_RefBillID.
    ''' </summary>
    <Association(Name:="tbl_Bill_tbl_Bill", Storage:="_tbl_Bills", ThisKey:="col_ID", OtherKey:="col_RefBillID")>
    Public Property tbl_Bills() As EntitySet(Of tbl_Bill)
        Get
            Return Me._tbl_Bills
        End Get
        Set(value As EntitySet(Of tbl_Bill))
            Me._tbl_Bills.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Bill_tbl_PaymentServiceImportLog", Storage:="_tbl_PaymentServiceImportLogs", ThisKey:="col_ID", OtherKey:="col_BillID")>
    Public Property tbl_PaymentServiceImportLogs() As EntitySet(Of tbl_PaymentServiceImportLog)
        Get
            Return Me._tbl_PaymentServiceImportLogs
        End Get
        Set(value As EntitySet(Of tbl_PaymentServiceImportLog))
            ' Replaces the set's contents in place so attach/detach callbacks run for every added
            ' or removed item.
            Me._tbl_PaymentServiceImportLogs.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' This side holds the foreign key: col_AccountClientID must equal the client's col_ID.
    ''' </summary>
    <Association(Name:="tbl_AccountClient_tbl_Bill", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AccountClient() As tbl_AccountClient
        Get
            Return Me._tbl_AccountClient.Entity
        End Get
        Set(value As tbl_AccountClient)
            Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
            ' Skips all work when the same client is assigned again after it was already loaded.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' The reference is cleared before removing this bill from the old client's
                    ' tbl_Bills. If that removal calls back here, previousValue is then Nothing
                    ' and the setter does not recurse.
                    Me._tbl_AccountClient.Entity = Nothing
                    previousValue.tbl_Bills.Remove(Me)
                End If
                Me._tbl_AccountClient.Entity = value
                If ((value Is Nothing) = False) Then
                    ' Adds this bill to the new client's collection so both directions of the
                    ' relationship agree in memory.
                    value.tbl_Bills.Add(Me)
                    ' Writes the storage field directly instead of the col_AccountClientID
                    ' property. That property would throw here because the reference now has an
                    ' assigned value.
                    Me._col_AccountClientID = value.col_ID
                Else
                    ' Clearing the client resets the key to 0, the Integer default. Because the
                    ' column is NOT NULL, a bill left this way is submitted with key 0 rather than
                    ' a null.
                    Me._col_AccountClientID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_AccountClient")
            End If
        End Set
    End Property
End Class
