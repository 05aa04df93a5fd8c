' A LINQ to SQL entity mapped to dbo.tbl_Bill that creates bills, copies customer details into the
' bill at save time, and derives display numbers and money totals. The constructor sets the
' account-client prefix and the opening defaults. OnSaving checks the status fields and reverts a
' move into Faktureringsklar when AreCreditAndDebitEqual is false. After the base save hook has
' run, it throws. The m_BillStatus and m_AccountingDate fields must hold the pending transition
' before OnSaving runs, and it clears them. Amount properties sum tbl_BillSubs lines by account
' key and debit/credit sign, while the credit-note and payment-service totals open their own data
' context and query the database on every read.
Imports System.ComponentModel
Imports System.Data.Linq
Imports Torritix.Interop.Classes.QuickSearchClass
Imports Torritix.Interop.Interfaces
Imports Torritix.Common.DevTypes
Imports Torritix.Common.Bll
Imports Torritix.AppConfig
Imports Torritix.Security
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_Bill")>
Partial Public Class tbl_Bill
Inherits EntityBase
Implements INotifyPropertyChanging, INotifyPropertyChanged

''' <summary>
''' The old/new pair records a pending status transition; OnSaving only acts when the new value is
''' Faktureringsklar and the old one is not.
''' </summary>
Private m_BillStatusOldValue As Integer?
Private m_BillStatusNewValue As Integer?
Private m_AccountingDateOldValue As Date?
''' <summary>
''' Set when OnSaving reverts the status, and read after MyBase.OnSaving so the exception comes
''' last.
''' </summary>
Private m_ShowCreditDebitErrorInfo As Boolean

Public m_ReadUncommitedTransactions As Boolean

Public m_SkippConcurrencyCheck As Boolean

''' <summary>
''' pAccountClientIID must exist in tbl_AccountClients: FirstOrDefault returns Nothing otherwise,
''' and reading col_Prefix from it throws. A prefix "AB" gives col_BillPrefix "OAB".
''' </summary>
Public Sub New(ByVal pCustomerID As Integer, ByVal pAccountClientIID As Integer)
    Me.New()
    Dim vAccountClientID = pAccountClientIID
    Dim vPrefix As String = ""
    Using vdb As New TorriTixDataContext
        ' Tracking is switched off because the context is only read and is disposed right after
        ' the lookup.
        vdb.ObjectTrackingEnabled = False
        vPrefix = vdb.tbl_AccountClients.FirstOrDefault(Function(a) a.col_ID = vAccountClientID).col_Prefix
    End Using
    col_AccountClientID = vAccountClientID
    col_CustomerID = pCustomerID
    col_BillPrefix = "O" & vPrefix

    ' A new bill starts as Opprettet, with year and creation time from the local clock and the
    ' current user.
    col_BillStatusEnumID = BillStatus.Opprettet
    col_BillYear = Now.Year
    col_CreatedDate = Now
    col_UserID = User.UserId

End Sub


Public Overrides Sub OnSaving(ByVal pChangeAction As System.Data.Linq.ChangeAction)
    ' The operators here are non-short-circuit, so AreCreditAndDebitEqual is evaluated on every
    ' save. The first branch needs a known old status, so when the old status is Nothing the
    ' ElseIf handles the transition into Faktureringsklar, whatever the balance.
    If Not AreCreditAndDebitEqual And
        (m_BillStatusOldValue.HasValue AndAlso m_BillStatusOldValue.Value <> BillStatus.Faktureringsklar) And
        (m_BillStatusNewValue.HasValue AndAlso m_BillStatusNewValue.Value = BillStatus.Faktureringsklar) Then
        ' Restores the status and accounting date held before the transition, so the unbalanced
        ' bill is not stored as Faktureringsklar.
        col_BillStatusEnumID = m_BillStatusOldValue.Value
        col_AccountingDate = m_AccountingDateOldValue
        ' Both values are cleared so a later save does not evaluate the same transition again.
        m_BillStatusOldValue = Nothing
        m_BillStatusNewValue = Nothing
        m_ShowCreditDebitErrorInfo = True
    ElseIf (m_BillStatusOldValue Is Nothing Or
        (m_BillStatusOldValue.HasValue AndAlso m_BillStatusOldValue.Value <> BillStatus.Faktureringsklar)) And
        (m_BillStatusNewValue.HasValue AndAlso m_BillStatusNewValue.Value = BillStatus.Faktureringsklar) Then
        ' A successful move into Faktureringsklar sends the bill ID and entity to the quick-search
        ' handler, when that service is enabled.
        If Me IsNot Nothing AndAlso UseQuickSearchService Then
            HandleQuickSearchRequest(col_ID, Me)
        End If
    End If


    Select Case pChangeAction
        Case ChangeAction.Update

            ' Only updates restamp the user; inserts keep the user set by the constructor.
            col_UserID = User.UserId

    End Select

    ' Customer details are copied into the bill only while it is Opprettet or SlettetPåOppdrag, so
    ' later statuses keep the copy made earlier. If the association is not loaded, the customer is
    ' read with LoadWith on tbl_ZipCode, so the city can still be read after the context is
    ' disposed.
    If (col_BillStatusEnumID = BillStatus.Opprettet) OrElse (col_BillStatusEnumID = BillStatus.SlettetPåOppdrag) Then
        Dim vCustomer As tbl_Customer = Me.tbl_Customer
        If vCustomer Is Nothing Then
            Using vdb As New TorriTixDataContext
                vdb.ObjectTrackingEnabled = False
                Dim vDl As New DataLoadOptions
                vDl.LoadWith(Of tbl_Customer)(Function(m) m.tbl_ZipCode)
                vdb.LoadOptions = vDl
                vCustomer = vdb.tbl_Customers.FirstOrDefault(Function(f) f.col_ID = Me.col_CustomerID)
            End Using
        End If

        col_CustomerName = vCustomer.col_Customer
        col_CustomerAddress = vCustomer.col_Address
        ' A null customer number is stored as an empty string.
        col_CustomerNumber = If(vCustomer.col_CustomerNumber.HasValue, vCustomer.col_CustomerNumber.Value.ToString, "")
        col_CustomerZipCode = vCustomer.ZipCode
        col_CustomerCity = If(vCustomer.tbl_ZipCode IsNot Nothing, vCustomer.tbl_ZipCode.col_City, "")

    End If


    ' The base hook runs after the revert, so it sees the restored status.
    MyBase.OnSaving(pChangeAction)

    If m_ShowCreditDebitErrorInfo Then
        ' The flag is reset before throwing so the next save does not throw again.
        m_ShowCreditDebitErrorInfo = False
        Throw New DebitNotEqualCreditException(Torritix.Common.Resources.StringsRes.DebitCreditErrorMessage)
    End If

End Sub

Public Overrides Function GetID() As Integer
    Return col_ID
End Function


Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

Private vRandomizer As Random

Private m_UncreditedBillItems As List(Of BillItem)

Private _col_ID As Integer
Private _col_AccountClientID As Integer
Private _col_CustomerID As Integer
Private _col_ReceiptWrittenFromDepartmentID As Integer?
Private _col_UserID As Integer?
Private _col_AccountingDate As Date?
Private _col_BillNo As Integer?
Private _col_BillPrefix As String
Private _col_BillStatusEnumID As Integer
Private _col_BillYear As Integer?
Private _col_CreatedDate As Date
Private _col_CustomerNote As String
Private _col_InvoiceDiscardedReason As String
Private _col_InvoiceDueDate As Date?
Private _col_InvoiceInfo As String
Private _col_InvoiceKID As String
Private _col_InvoiceNo As Integer?
Private _col_InvoicePrefix As String
Private _col_InvoiceRunningNumber As Integer?
Private _col_InvoiceToBankAccountNo As String
Private _col_InvoiceYear As Integer?
Private _col_IsPrinted As Integer
Private _col_Note As String
Private _col_PayMethodEnumID As Integer?
Private _col_AmountUnpaid As Decimal
Private _col_IsInsuranceBill As Integer?
Private _col_RefBillID As Integer?
Private _col_AmountExclTax As Decimal?
Private _col_AmountInclTax As Decimal?
Private _col_BillNumberDisplayed As String
Private _col_CustomerName As String
Private _col_CustomerAddress As String
Private _col_CustomerZipCode As String
Private _col_CustomerNumber As String
Private _col_CustomerCity As String
Private _col_ReceiptWrittenFromCashRegisterID As Integer?
Private _tbl_BillReminders As EntitySet(Of tbl_BillReminder)
Private _tbl_IfInjuries As EntitySet(Of tbl_IfInjury)
Private _tbl_InsuranceClaimCertificateExporteds As EntitySet(Of tbl_InsuranceClaimCertificateExported)
Private _tbl_BillPrint As EntityRef(Of tbl_BillPrint)
Private _tbl_PaymentServiceLogs As EntitySet(Of tbl_PaymentServiceLog)
Private _tbl_PaymentServiceLogs1 As EntitySet(Of tbl_PaymentServiceLog)
Private _tbl_BillSubs As EntitySet(Of tbl_BillSub)
Private _tbl_Bills As EntitySet(Of tbl_Bill)
Private _tbl_PaymentServiceImportLogs As EntitySet(Of tbl_PaymentServiceImportLog)
Private _tbl_AccountClient As EntityRef(Of tbl_AccountClient)
Private _tbl_Bill As EntityRef(Of tbl_Bill)
Private _tbl_Department As EntityRef(Of tbl_Department)
Private _tbl_Customer As EntityRef(Of tbl_Customer)

Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

''' <summary>
''' Prefers the accounting date and falls back to the creation date.
''' </summary>
Public ReadOnly Property DocumentDate As Date
    Get
        If col_AccountingDate.HasValue Then
            Return col_AccountingDate.Value
        Else
            Return col_CreatedDate
        End If
    End Get
End Property

''' <summary>
''' The invoice number wins once one has been assigned.
''' </summary>
Public ReadOnly Property DocumentNumber As String
    Get
        If String.IsNullOrEmpty(InvoiceNumber) Then
            Return BillNumber
        Else
            Return InvoiceNumber
        End If
    End Get
End Property

Public ReadOnly Property BillNumber As String
    Get
        ' An unset year or number gives an empty segment, e.g. prefix "oab" with no number yields
        ' "OAB-<year>-".
        Return String.Join("-", {col_BillPrefix.ToUpper, col_BillYear.ToString, col_BillNo.ToString})
    End Get
End Property

Public ReadOnly Property InvoiceNumber As String
    Get
        ' Zero or null counts as no invoice, so callers fall back to BillNumber.
        If col_InvoiceNo.HasValue AndAlso col_InvoiceNo.Value > 0 Then
            Return String.Join("-", {col_InvoicePrefix.ToUpper, col_InvoiceYear.ToString, col_InvoiceNo.ToString})
        Else
            Return String.Empty
        End If
    End Get
End Property

Public ReadOnly Property IsSaleItemsOnly As Boolean
    Get
        ' True when no credit line posts to an account other than Salg; a bill with no lines is
        ' therefore sale-only.
        If tbl_BillSubs.Any(Function(bs) bs.col_DebitCreditEnumID = AdAtTyper.Credit _
                             AndAlso bs.col_AccountKeyEnumID <> AccountKey.Salg) = False Then
            Return True
        End If

        Return False
    End Get
End Property

Public ReadOnly Property DateAndNumber As String
    Get
        Dim vStr As String = String.Empty
        If col_AccountingDate.HasValue Then
            ' Code "no" puts day before month, others month before day: day 5 of month 3 gives
            ' "05.03: " or "03.05: ", followed by the document number.
            Select Case Torritix.AppConfig.Settings.Enterprise.CountryCode
                Case "no"
                    vStr += col_AccountingDate.Value.ToString("dd.MM") & ": "
                Case Else
                    vStr += col_AccountingDate.Value.ToString("MM.dd") & ": "
            End Select
        Else
            Select Case Torritix.AppConfig.Settings.Enterprise.CountryCode
                Case "no"
                    vStr += col_CreatedDate.ToString("dd.MM") & ": "
                Case Else
                    vStr += col_CreatedDate.ToString("MM.dd") & ": "
            End Select
        End If
        If String.IsNullOrEmpty(InvoiceNumber) Then
            vStr += BillNumber
        Else
            vStr += InvoiceNumber
        End If

        Return vStr
    End Get
End Property

Public ReadOnly Property AmountPaid As Decimal
    Get
        ' Returns 0 until col_AmountInclTax is set. Otherwise cash-account debits add and credits
        ' subtract: a debit of 500 and a credit of 100 give 400.
        If col_AmountInclTax.HasValue Then
            AmountPaid = 0
            For Each bs In tbl_BillSubs
                If AccountGroups.CashAccounts.Contains(bs.col_AccountKeyEnumID) Then
                    If bs.col_DebitCreditEnumID = AdAtTyper.Debet Then
                        AmountPaid += bs.col_Amount
                    Else
                        AmountPaid -= bs.col_Amount
                    End If
                End If
            Next
            Return AmountPaid
        Else
            Return 0
        End If
    End Get
End Property

''' <summary>
''' Same sign rule as AmountPaid, but each line contributes its VAT-inclusive amount.
''' </summary>
Public ReadOnly Property AmountPaidInclVAT As Decimal
    Get
        If col_AmountInclTax.HasValue Then
            AmountPaidInclVAT = 0
            For Each bs In tbl_BillSubs
                If AccountGroups.CashAccounts.Contains(bs.col_AccountKeyEnumID) Then
                    If bs.col_DebitCreditEnumID = AdAtTyper.Debet Then
                        AmountPaidInclVAT += bs.AmountIncludingVAT
                    Else
                        AmountPaidInclVAT -= bs.AmountIncludingVAT
                    End If
                End If
            Next
            Return AmountPaidInclVAT
        Else
            Return 0
        End If
    End Get
End Property

Public ReadOnly Property CreditNotesTotalAmount As Decimal
    Get
        CreditNotesTotalAmount = 0

        Using db As New TorriTixDataContext

            ' Credit notes are bills whose col_RefBillID points here; insurance-typed bills count
            ' only when typed KreditnotaKunde. An empty Sum is null and becomes 0. Each read runs
            ' a query.
            CreditNotesTotalAmount = db.tbl_Bills.Where(Function(b) b.col_RefBillID.Value = Me._col_ID AndAlso (Not b.col_IsInsuranceBill.HasValue OrElse b.col_IsInsuranceBill.Value = BillTypes.KreditnotaKunde)).Sum(Function(ba) ba.col_AmountInclTax).GetValueOrDefault(0)

            Return CreditNotesTotalAmount
        End Using
    End Get
End Property

Public ReadOnly Property CreditNotesAmountWithoutRounding As Decimal
    Get
        CreditNotesAmountWithoutRounding = 0
        Dim vRoundingAmountTotal As Decimal = 0

        Using db As New TorriTixDataContext
            CreditNotesAmountWithoutRounding = db.tbl_Bills.Where(Function(b) b.col_RefBillID.Value = Me._col_ID AndAlso (Not b.col_IsInsuranceBill.HasValue OrElse b.col_IsInsuranceBill.Value = BillTypes.KreditnotaKunde)).Sum(Function(ba) ba.col_AmountInclTax).GetValueOrDefault(0)
            ' Credit notes are queried again and their lines loaded per note. Rounding credits add
            ' and debits subtract, and the net is taken off the total: 1000 with a 0.40 rounding
            ' credit gives 999.60.
            For Each vCreditNote In db.tbl_Bills.Where(Function(b) b.col_RefBillID.Value = Me._col_ID AndAlso (Not b.col_IsInsuranceBill.HasValue OrElse b.col_IsInsuranceBill.Value = BillTypes.KreditnotaKunde))
                For Each vBillSub In vCreditNote.tbl_BillSubs.Where(Function(bs) bs.col_AccountKeyEnumID = AccountKey.Avrunding)
                    Dim vAdd = If(vBillSub.col_DebitCreditEnumID = AdAtTyper.Credit, 1, -1) * vBillSub.col_Amount
                    vRoundingAmountTotal += vAdd

                Next
            Next
            CreditNotesAmountWithoutRounding -= vRoundingAmountTotal

        End Using
    End Get
End Property

Public ReadOnly Property IsCreditNote As Boolean
    Get
        Dim vCNote As Boolean = False
        ' Any bill that references another bill counts as a credit note.
        If col_RefBillID.HasValue Then
            vCNote = True
        End If
        Return vCNote
    End Get
End Property


Public ReadOnly Property HasOnlyInsurancePayments As Boolean
    Get
        ' True unless a payment-account or Ligningsanalyse line uses a key other than the two
        ' insurance keys; a bill with no lines returns True.
        Dim vInsuranceOnly = True

        For Each vBillSub In tbl_BillSubs
            If AccountGroups.IsPaymentAccount(vBillSub.col_AccountKeyEnumID) Or vBillSub.col_AccountKeyEnumID = AccountKey.Ligningsanalyse Then
                If vBillSub.col_AccountKeyEnumID <> AccountKey.Forsikringstakstgodtkjent AndAlso
                    vBillSub.col_AccountKeyEnumID <> AccountKey.Forsikringsdekning Then
                    vInsuranceOnly = False
                    Exit For
                End If
            End If
        Next
        Return vInsuranceOnly
    End Get
End Property

Public ReadOnly Property RoundingAmount As Decimal
    Get
        Dim vReturn As New Decimal(0)
        ' Credit rounding lines count positive and debit ones negative: a credit of 0.30 and a
        ' debit of 0.10 give 0.20.
        vReturn = tbl_BillSubs.Where(Function(s) s.col_AccountKeyEnumID = AccountKey.Avrunding).Sum(Function(s) If(s.col_DebitCreditEnumID = AdAtTyper.Credit, 1, -1) * s.col_Amount)

        Return vReturn
    End Get
End Property

Public ReadOnly Property PaymentServiceInvoicedAmount As Decimal
    Get
        Dim vAmount As Decimal = 0
        Using db As New TorriTixDataContext

            ' Log rows naming this bill as original are summed with col_IsCredit true as positive
            ' and false or null as negative; no rows gives 0.
            vAmount = db.tbl_PaymentServiceLogs.Where(Function(b) b.col_OriginalBillID.HasValue AndAlso b.col_OriginalBillID.Value = Me._col_ID).Sum(Function(ba) ba.col_Amount * If(ba.col_IsCredit.GetValueOrDefault(False), 1, -1)).GetValueOrDefault(0)
            Return vAmount

        End Using
    End Get
End Property

End Class
