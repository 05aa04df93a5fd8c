' Derives read-only figures and labels for a bill: ledger totals over its bill lines,
' payment-service links, related-bill references, formatted document numbers, and a type label
' with a matching sort rank. The ledger totals walk the loaded tbl_BillSubs collection. Each one
' filters lines by account key and signs each amount by debit or credit, and GetAmountUnpaid
' builds on GetCustomerReceivablesAmount. Most payment-service properties open their own
' TorriTixDataContext on every read, so each read is a database round trip that sees stored rows
' rather than unsaved changes. BillType and BillOrder run the same tests in the same order and map
' them to a label and a rank.
Imports System.Data.Linq.Mapping
Imports System.Transactions
Imports Torritix.Common
Imports Torritix.Utility
Imports Torritix.Common.Resources
Imports System.Data.Linq
Imports Torritix.Common.DevTypes
Imports Torritix.Security
Imports Torritix.Business.Rules
Imports Torritix.Business.Rules.Security
Imports Torritix.AppConfig


Partial Public Class tbl_Bill
    Inherits EntityBase


#Region " Properties "

    Public ReadOnly Property Overpaid As Decimal
        Get
            Dim overpaidAmount As Decimal = 0
            ' Credit lines add and all other Pay lines subtract, so a credit of 100 and a debit of
            ' 80 give 20 overpaid.
            overpaidAmount = tbl_BillSubs.Where(Function(s) s.col_AccountKeyEnumID = eAccountKey.Pay).Sum(Function(s) CType(If(s.col_DebitCreditEnumID = eDebitCredit.Credit, 1, -1), Decimal) * s.col_Amount)
            Return overpaidAmount
        End Get
    End Property


#Region " Payment Service "

    Public ReadOnly Property IsPaymentServiceOriginalBill As Boolean
        Get
            Using db As New TorriTixDataContext
                ' A log counts only if it has a status and that status is not
                ' CanceledWithCreditBill; logs with no status are ignored.
                If db.tbl_PaymentServiceLogs.Any(Function(ps) ps.col_OriginalBillID.HasValue AndAlso ps.col_OriginalBillID.Value = Me.col_ID AndAlso ps.col_Status.HasValue AndAlso ps.col_Status <> ePaymentServicePaymentStatus.CanceledWithCreditBill) Then
                    Return True
                Else
                    Return False
                End If
            End Using
        End Get
    End Property

    Public ReadOnly Property IsPaymentServiceBill As Boolean
        Get
            Using db As New TorriTixDataContext
                ' Same test as IsPaymentServiceOriginalBill, but it matches this bill as the bill
                ' the payment service produced rather than the original one.
                If db.tbl_PaymentServiceLogs.Any(Function(ps) ps.col_PaymentServiceBillID.HasValue AndAlso ps.col_PaymentServiceBillID.Value = Me.col_ID AndAlso ps.col_Status.HasValue AndAlso ps.col_Status <> ePaymentServicePaymentStatus.CanceledWithCreditBill) Then
                    Return True
                Else
                    Return False
                End If
            End Using
        End Get
    End Property

    Public ReadOnly Property HasPaymentServicePayments As Boolean
        Get
            ' Reads the entity's own associated log collection instead of opening a new context,
            ' then applies the same status filter as IsPaymentServiceOriginalBill.
            If tbl_PaymentServiceLogs.Any(Function(ps) ps.col_OriginalBillID.HasValue AndAlso ps.col_OriginalBillID.Value = Me.col_ID AndAlso ps.col_Status.HasValue AndAlso ps.col_Status.Value <> ePaymentServicePaymentStatus.CanceledWithCreditBill) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property PaymentServiceBill As tbl_Bill
        Get
            Using db As New TorriTixDataContext
                ' Asks for dirty reads so the lookup can see rows that other transactions have not
                ' committed yet, without waiting on their locks.
                db.ExecuteCommand("SET TRANSACTION ISOLATION LEVEL READ UNCOMMITTED")
                ' Finds a bill that refers back to this one and belongs to the configured provider
                ' customer; returns Nothing when there is none.
                Return db.tbl_Bills.Where(Function(b) b.col_RefBillID.HasValue AndAlso b.col_RefBillID.Value = Me.col_ID AndAlso b.col_CustomerID = User.PaymentServiceSettings.Svea.PaymentServiceProviderCustomerID).FirstOrDefault
            End Using
        End Get
    End Property

    Public ReadOnly Property PaymentServiceOriginalBill As tbl_Bill
        Get
            Using db As New TorriTixDataContext
                db.ExecuteCommand("SET TRANSACTION ISOLATION LEVEL READ UNCOMMITTED")
                If Not Me.col_RefBillID.HasValue Then Return Nothing
                ' The customer test here is on this bill, not on b, so the referenced bill comes
                ' back only when this bill itself belongs to the provider customer; otherwise no
                ' row matches and Nothing is returned.
                Return db.tbl_Bills.Where(Function(b) Me.col_RefBillID.HasValue AndAlso Me.col_RefBillID.Value = b.col_ID AndAlso Me.col_CustomerID = User.PaymentServiceSettings.Svea.PaymentServiceProviderCustomerID).FirstOrDefault
            End Using
        End Get
    End Property

    Public ReadOnly Property PaymentServiceBillType As Torritix.Common.DevTypes.PaymentServiceBillType
        Get
            Using db As New TorriTixDataContext
                ' Takes the first non-credit, non-cancelled log whose original bill is this one.
                Dim b As tbl_PaymentServiceLog = db.tbl_PaymentServiceLogs.Where(Function(ps) ps.col_OriginalBillID.HasValue AndAlso ps.col_OriginalBillID.Value = Me.col_ID AndAlso ps.col_IsCredit.HasValue AndAlso ps.col_IsCredit.Value = False AndAlso ps.col_Status.Value <> ePaymentServicePaymentStatus.CanceledWithCreditBill).FirstOrDefault
                If b Is Nothing OrElse Not b.col_PaymentServiceBillType.HasValue Then
                    ' When no log or no type is recorded, the enum's zero value is returned.
                    Return 0
                Else
                    Return b.col_PaymentServiceBillType.Value
                End If
            End Using
        End Get
    End Property
#End Region

    Public ReadOnly Property GetCustomerReceivablesAmount() As Decimal
        Get

            ' Lines are summed only when the bill has an amount including tax; otherwise the
            ' result is 0.
            If col_AmountInclTax.HasValue Then
                Dim amount As Decimal = 0

                ' Debits raise and credits lower receivables, so a debit of 500 and a credit of
                ' 200 give 300.
                For Each bs As tbl_BillSub In tbl_BillSubs
                    If bs.col_AccountKeyEnumID = eAccountKey.CustomerReceivables Then
                        If bs.col_DebitCreditEnumID = eDebitCredit.Debit Then
                            amount += bs.col_Amount
                        Else
                            amount -= bs.col_Amount
                        End If
                    End If
                Next
                Return amount
            Else
                Return 0
            End If
        End Get
    End Property


    Public ReadOnly Property DiscountAmount() As Decimal
        Get
            If col_AmountInclTax.HasValue Then
                Dim amount As Decimal = 0

                For Each bs As tbl_BillSub In tbl_BillSubs
                    ' A line is counted when discrete prices are on, when its key is Discount or
                    ' RealizedExchrateDifferences, or when it is a Tax line with
                    ' IsSaleAccountUsed. With discrete prices off, a sale line is skipped and a
                    ' discount line is counted.
                    If Not (Not Settings.Enterprise.UseDiscretePrices AndAlso
                        bs.col_AccountKeyEnumID <> eAccountKey.Discount AndAlso
                        bs.col_AccountKeyEnumID <> eAccountKey.RealizedExchrateDifferences) _
                           OrElse bs.col_AccountKeyEnumID = eAccountKey.Tax AndAlso bs.IsSaleAccountUsed Then
                        amount += bs.DiscountAmount
                    End If
                Next
                Return amount
            Else
                Return 0
            End If
        End Get
    End Property


    Public ReadOnly Property LossAmount() As Decimal
        Get
            If col_AmountInclTax.HasValue Then
                Dim amount As Decimal = 0

                For Each bs As tbl_BillSub In tbl_BillSubs
                    ' Debits on the Loss account add and credits subtract, the same way as for
                    ' receivables.
                    If bs.col_AccountKeyEnumID = eAccountKey.Loss Then
                        If bs.col_DebitCreditEnumID = eDebitCredit.Debit Then
                            amount += bs.col_Amount
                        Else
                            amount -= bs.col_Amount
                        End If
                    End If
                Next
                Return amount
            Else
                Return 0
            End If
        End Get
    End Property

    Public ReadOnly Property EocAmountIncludingVAT() As Decimal
        Get
            Dim amount As Decimal = 0

            For Each bs As tbl_BillSub In tbl_BillSubs
                ' With discrete prices every line contributes; otherwise only Discount lines do.
                ' There is no HasValue guard here, unlike the other totals.
                If Settings.Enterprise.UseDiscretePrices Then
                    amount += bs.EOCRateAmountIncludingVAT
                Else
                    If bs.col_AccountKeyEnumID = eAccountKey.Discount Then
                        amount += bs.EOCRateAmountIncludingVAT
                    End If
                End If
            Next
            Return amount
        End Get
    End Property


    Public ReadOnly Property GetAmountUnpaid() As Decimal
        Get
            ' A positive receivables total wins; a receivables total of zero or less falls back to
            ' BillBalance. The sum is computed twice on this path.
            If GetCustomerReceivablesAmount() > 0 Then
                Return GetCustomerReceivablesAmount()
            Else
                Return BillBalance
            End If
        End Get
    End Property

    Public ReadOnly Property BillReference() As String
        Get
            ' With no parent bill, the first child bill in tbl_Bills is used instead. If there are
            ' neither, the fall-through returns an empty string.
            If Me.tbl_Bill Is Nothing Then
                If tbl_Bills.Count > 0 Then
                    Return StringsRes.RelatedBill & ": " & tbl_Bills.First.BillNumber
                End If
            Else
                With Me.tbl_Bill
                    ' An insurance flag of 1 adds the Insurance tag only when the customer has an
                    ' insurance company; otherwise a plain reference is returned.
                    If .col_IsInsuranceBill.HasValue AndAlso .col_IsInsuranceBill = 1 Then
                        If .tbl_Customer.tbl_InsuranceCompany IsNot Nothing Then
                            Return StringsRes.RelatedBill & " (" & GlossaryRes.Insurance & "): " & .BillNumber
                        Else
                            Return StringsRes.RelatedBill & ": " & .BillNumber
                        End If
                    ' A parent that itself references another bill and is not flagged as insurance
                    ' is labelled as a credit note.
                    ElseIf .col_RefBillID IsNot Nothing AndAlso (.col_IsInsuranceBill Is Nothing OrElse .col_IsInsuranceBill.Value = 0) Then
                        Return StringsRes.RelatedBill & " (" & GlossaryRes.CreditNote & "): " & .BillNumber
                    Else
                        Return StringsRes.RelatedBill & ": " & .BillNumber
                    End If
                End With
            End If

            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property IsInsuranceCompanyBill() As Boolean
        Get
            If Me Is Nothing Then Return False
            ' Only a flag of exactly 1 together with an insurance company on the customer gives
            ' True.
            If col_IsInsuranceBill.HasValue AndAlso col_IsInsuranceBill = 1 Then
                If tbl_Customer.tbl_InsuranceCompany IsNot Nothing Then Return True Else Return False
            End If
            Return False
        End Get
    End Property

    Public ReadOnly Property BillReferenceID() As Integer
        Get
            ' Same parent-then-child fallback as BillReference, giving 0 when there is no related
            ' bill.
            If Me.tbl_Bill Is Nothing Then
                If tbl_Bills.Count > 0 Then
                    Return tbl_Bills.First.col_ID
                Else
                    Return 0
                End If
            Else
                With Me.tbl_Bill
                    Return .col_ID
                End With
            End If
        End Get
    End Property

    Public ReadOnly Property BillType() As String
        Get
            ' The checks run in order, so an invoice number with a positive amount excluding tax
            ' outranks the insurance flag, and the flag outranks a reference to another bill. The
            ' insurance test accepts both 1 and -1.
            If col_BillPrefix.StartsWith("O") Then
                Return GlossaryRes.Order.ToUpper
            ElseIf col_BillPrefix.StartsWith("T") Then
                Return GlossaryRes.Offer.ToUpper
            Else
                If col_InvoiceNo.HasValue AndAlso col_AmountExclTax.HasValue AndAlso col_AmountExclTax.Value > 0 Then
                    Return GlossaryRes.Invoice.ToUpper
                ElseIf col_IsInsuranceBill.HasValue AndAlso Math.Abs(col_IsInsuranceBill.Value) = 1 Then
                    Return GlossaryRes.Insurance.ToUpper
                ElseIf col_RefBillID.HasValue Then
                    'este necesar pentru datele venite din easygest 
                    Return GlossaryRes.CreditNote.ToUpper
                Else
                    Return GlossaryRes.CashSales.ToUpper
                End If
            End If
        End Get
    End Property


    Public ReadOnly Property OrderedBillNumber() As String
        Get
            If col_BillNo.HasValue Then
                ' The number is padded to seven digits and never cut, so prefix F, year value 5
                ' and number 42 give F50000042. The year is assumed to be set whenever a bill
                ' number is.
                Return col_BillPrefix & col_BillYear.Value.ToString() & col_BillNo.Value.ToString().PadLeft(7, "0"c)
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public ReadOnly Property OrderedInvoiceNumber() As String
        Get
            If col_InvoiceNo.HasValue Then
                Return col_InvoicePrefix & col_InvoiceYear.Value.ToString() & col_InvoiceNo.Value.ToString().PadLeft(7, "0"c)
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public ReadOnly Property OrderedDocumentNumber() As String
        Get
            ' Prefers the invoice number; otherwise it builds the bill number without the HasValue
            ' check that OrderedBillNumber makes.
            If col_InvoiceNo.HasValue Then
                Return col_InvoicePrefix & col_InvoiceYear.Value.ToString() & col_InvoiceNo.Value.ToString().PadLeft(7, "0"c)
            Else
                Return col_BillPrefix & col_BillYear.Value.ToString() & col_BillNo.Value.ToString().PadLeft(7, "0"c)
            End If
        End Get
    End Property


    Public ReadOnly Property BillOrder() As Integer
        Get
            ' The ranks follow BillType's branches: order 1, offer 2, invoice 4, insurance 5,
            ' credit note 6. Cash sales, the last branch, rank 3, so they sort before invoices.
            If col_BillPrefix.StartsWith("O") Then
                Return 1
            ElseIf col_BillPrefix.StartsWith("T") Then
                Return 2
            Else
                If col_InvoiceNo.HasValue AndAlso col_AmountExclTax.HasValue AndAlso col_AmountExclTax.Value > 0 Then
                    Return 4
                ElseIf col_IsInsuranceBill.HasValue AndAlso Math.Abs(col_IsInsuranceBill.Value) = 1 Then
                    Return 5
                ElseIf col_RefBillID.HasValue Then
                    'este necesar pentru datele venite din easygest 
                    Return 6
                Else
                    Return 3
                End If
            End If
        End Get
    End Property


#End Region

End Class
