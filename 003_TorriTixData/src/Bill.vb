' Builds display-ready bill records from raw bill columns. Each constructor combines dates,
' numbering prefixes, years and amounts into a formatted label, a bill type name and, for Bill, a
' sort rank. Bill and BillRelated each carry parallel private helpers: GetBillDateAndNumber calls
' GetBillInvoiceNumber and GetBillNumber, and uses the invoice number whenever one is produced.
' Date formatting depends on Settings.Enterprise.CountryCode, which is read on every call. Type
' and rank come from the same ordered chain of tests, so the first matching condition decides
' both.
Imports Torritix.AppConfig
Imports Torritix.Common.Resources

Public Class Bill

    Public Property ID As Integer
    Public Property DateAndNumber As String
    Public Property BillDate As Date
    ''' <summary>
    ''' Receives the same prefix-year-number text as BillNumber, but is private.
    ''' </summary>
    Private Property BillNo As String
    Public Property AmountIncludingTax As Decimal?
    Public Property AmountUnpaid As Decimal?
    Public Property BillOrder As Integer
    Public Property BillType As String
    ''' <summary>
    ''' Starts as an empty list, so a Bill made with the parameterless constructor has a list to add
    ''' to. The full constructor replaces it with the caller's list, which may itself be Nothing.
    ''' </summary>
    Public Property RelatedBills As List(Of BillRelated) = New List(Of BillRelated)
    Public Property BillNumber As String
    Public Property InvoiceNumber As String
    ''' <summary>
    ''' Neither constructor fills the payment, customer and status fields from here down (apart from
    ''' IsAdvance and HasLossPayment), so they keep their defaults until set from outside.
    ''' </summary>
    Public Property PaymentAmount As Decimal
    Public Property PaymentAccountIdCredit As Integer
    Public Property PaymentAccountIdDebit As Integer
    Public Property PaymentAccountNumberNameDebit As String
    Public Property CustomerNumber As String
    Public Property CustomerName As String
    Public Property PaymentDate As Date
    Public Property PaymentAmountStillDue As Decimal
    Public Property PaymentError As Boolean = False
    Public Property Overdue As Boolean
    Public Property IsAdvance As Boolean
    Public Property HasLossPayment As Boolean
    Public Property OcrNo As String
    Public Property InsuranceClaim As String

    Public Sub New() : End Sub

    ''' <summary>
    ''' The accounting date, when present, wins over the created date for both BillDate and the
    ''' label. Assignments run in order inside the Try, so any exception (for example a Nothing
    ''' prefix reaching ToUpper or StartsWith) is discarded and leaves every later property at its
    ''' default.
    ''' </summary>
    Public Sub New(pID As Integer, pAccountingDate As Date?, pCreatedDate As Date, pAmountIncludingTax As Decimal?, pAmountExcludingTax As Decimal?, pAmountUnpaid As Decimal?, pIsInsuranceBill As Integer?, pRefBillID As Integer?, pBillNo As Integer?, pBillPrefix As String, pBillYear As Integer?, pInvoiceNumber As Integer?, pInvoicePrefix As String, pInvoiceYear As Integer?, pIsAdvance As Boolean, pIsLoss As Boolean, pRelatedBills As List(Of BillRelated))
        Try
            Me.ID = pID
            Me.DateAndNumber = GetBillDateAndNumber(pAccountingDate, pCreatedDate, pInvoiceNumber, pInvoicePrefix, pInvoiceYear, pBillNo, pBillPrefix, pBillYear)
            Me.BillDate = If(pAccountingDate.HasValue, pAccountingDate.Value, pCreatedDate)
            Me.BillNo = GetBillNumber(pBillNo, pBillPrefix, pBillYear)
            Me.AmountIncludingTax = pAmountIncludingTax
            Me.AmountUnpaid = pAmountUnpaid
            ' BillOrder and BillType take identical arguments and test the same conditions in the
            ' same order, so each rank pairs with exactly one type name.
            Me.BillOrder = GetBillOrder(pBillPrefix, pInvoiceNumber, pAmountExcludingTax, pIsInsuranceBill, pRefBillID)
            Me.BillType = GetBillType(pBillPrefix, pInvoiceNumber, pAmountExcludingTax, pIsInsuranceBill, pRefBillID)
            Me.RelatedBills = pRelatedBills
            Me.BillNumber = GetBillNumber(pBillNo, pBillPrefix, pBillYear)
            Me.InvoiceNumber = GetBillInvoiceNumber(pInvoiceNumber, pInvoicePrefix, pInvoiceYear)
            Me.IsAdvance = pIsAdvance
            Me.HasLossPayment = pIsLoss
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds "date: number". For example, day 7 of month 3 with invoice prefix "inv", year 5 and
    ''' number 42 gives "07.03: INV-5-42" when CountryCode is "no", and "03.07: INV-5-42" otherwise.
    ''' </summary>
    Private Function GetBillDateAndNumber(pAccountingDate As Date?, pCreatedDate As Date, pInvoiceNo As Integer?, pInvoicePrefix As String, pInvoiceYear As Integer?, pBillNo As Integer?, pBillPrefix As String, pBillYear As Integer?) As String
        Dim s As String = String.Empty
        If pAccountingDate.HasValue Then
            Select Case Settings.Enterprise.CountryCode
                Case "no"
                    s &= pAccountingDate.Value.ToString("dd.MM") & ": "
                Case Else
                    s &= pAccountingDate.Value.ToString("MM.dd") & ": "
            End Select
        Else
            Select Case Settings.Enterprise.CountryCode
                Case "no"
                    s &= pCreatedDate.ToString("dd.MM") & ": "
                Case Else
                    s &= pCreatedDate.ToString("MM.dd") & ": "
            End Select
        End If

        ' An empty invoice result means no usable invoice number, so the bill number is appended
        ' instead.
        If String.IsNullOrEmpty(GetBillInvoiceNumber(pInvoiceNo, pInvoicePrefix, pInvoiceYear)) Then
            s &= GetBillNumber(pBillNo, pBillPrefix, pBillYear)
        Else
            s &= GetBillInvoiceNumber(pInvoiceNo, pInvoicePrefix, pInvoiceYear)
        End If

        Return s
    End Function

    ''' <summary>
    ''' Only the invoice number is checked here. A Nothing year becomes an empty segment because
    ''' Nullable ToString returns empty text, giving for example "INV--42". A Nothing or
    ''' non-positive number returns empty text.
    ''' </summary>
    Private Function GetBillInvoiceNumber(pInvoiceNo As Integer?, pInvoicePrefix As String, pInvoiceYear As Integer?) As String
        If pInvoiceNo.HasValue AndAlso pInvoiceNo.Value > 0 Then
            Return String.Join("-", New String() {pInvoicePrefix.ToUpper, pInvoiceYear.ToString, pInvoiceNo.ToString})
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Formats without any checks, so missing values give empty segments (prefix "o" with Nothing
    ''' number and year gives "O--"). This version never returns empty text, unlike the BillRelated
    ''' version.
    ''' </summary>
    Private Function GetBillNumber(pBillNo As Integer?, pBillPrefix As String, pBillYear As Integer?) As String
        Return String.Join("-", New String() {pBillPrefix.ToUpper, pBillYear.ToString, pBillNo.ToString})
    End Function

    ''' <summary>
    ''' Ranks the bill as follows: a prefix starting with "O" is 1, "T" is 2, an invoice number with
    ''' a positive amount excluding tax is 4, an insurance flag of 1 or -1 is 5, any referenced bill
    ''' is 6, and everything else is 3. StartsWith is case-sensitive, so a lowercase prefix skips
    ''' the first two tests even though the displayed number is uppercased.
    ''' </summary>
    Private Function GetBillOrder(pBillPrefix As String, pInvoiceNo As Integer?, pAmountExclTax As Decimal?, pIsInsuranceBill As Integer?, pRefBillID As Integer?) As Integer
        If pBillPrefix.StartsWith("O") Then
            Return 1
        ElseIf pBillPrefix.StartsWith("T") Then
            Return 2
        ElseIf (pInvoiceNo.HasValue AndAlso pAmountExclTax.HasValue AndAlso pAmountExclTax.Value > 0) Then
            Return 4
        ElseIf (pIsInsuranceBill.HasValue AndAlso Math.Abs(pIsInsuranceBill.Value) = 1) Then
            Return 5
        ElseIf pRefBillID.HasValue Then
            Return 6
        Else
            Return 3
        End If
    End Function

    ''' <summary>
    ''' Returns resource text for the same case that GetBillOrder ranks, uppercased with the current
    ''' culture.
    ''' </summary>
    Private Function GetBillType(pBillPrefix As String, pInvoiceNo As Integer?, pAmountExclTax As Decimal?, pIsInsuranceBill As Integer?, pRefBillID As Integer?) As String
        If pBillPrefix.StartsWith("O") Then
            Return GlossaryRes.Order.ToUpper
        ElseIf pBillPrefix.StartsWith("T") Then
            Return GlossaryRes.Offer.ToUpper
        ElseIf (pInvoiceNo.HasValue AndAlso pAmountExclTax.HasValue AndAlso pAmountExclTax.Value > 0) Then
            Return GlossaryRes.Invoice.ToUpper
        ElseIf (pIsInsuranceBill.HasValue AndAlso Math.Abs(pIsInsuranceBill.Value) = 1) Then
            Return GlossaryRes.Insurance.ToUpper
        ElseIf pRefBillID.HasValue Then
            Return GlossaryRes.CreditNote.ToUpper
        Else
            Return GlossaryRes.CashSales.ToUpper
        End If
    End Function

End Class

''' <summary>
''' Lighter record for a linked bill, with a label and type but no rank. Its number helpers require
''' a positive number and year before formatting.
''' </summary>
Public Class BillRelated

    Public Property ID As Integer

    Public Property RefBillID As Integer?

    Public Property DateAndNumber As String

    Public Property AmountIncludingTax As Decimal?

    Public Property AmountUnpaid As Decimal

    Public Property BillType As String

    ''' <summary>
    ''' Joins type and label with a space, for example "INVOICE 07.03: INV-5-42" when the type text
    ''' is "INVOICE".
    ''' </summary>
    Public ReadOnly Property BillTypeDateNumber As String
        Get
            Return BillType & " " & DateAndNumber
        End Get
    End Property

    Public Property HasLoss As Boolean

    Public Sub New() : End Sub

    ''' <summary>
    ''' Unlike Bill, this constructor has no Try, so exceptions reach the caller. pAmountUnpaid must
    ''' have a value, because .Value throws InvalidOperationException on Nothing.
    ''' </summary>
    Public Sub New(pID As Integer,
                   pAccountingDate As Date?,
                   pCreatedDate As Date,
                   pAmountIncludingTax As Decimal?,
                   pAmountExclTax As Decimal?,
                   pAmountUnpaid As Decimal?,
                   pBillNo As Integer?,
                   pBillPrefix As String,
                   pBillYear As Integer?,
                   pInvoiceNumber As Integer?,
                   pInvoicePrefix As String,
                   pInvoiceYear As Integer?,
                   pIsInsuranceBill As Integer?,
                   pRefBillID As Integer?,
                   pHasLoss As Boolean)

        Me.ID = pID
        Me.RefBillID = pRefBillID
        Me.DateAndNumber = GetBillDateAndNumber(pAccountingDate, pCreatedDate, pInvoiceNumber, pInvoicePrefix, pInvoiceYear, pBillNo, pBillPrefix, pBillYear)
        Me.AmountIncludingTax = pAmountIncludingTax
        Me.AmountUnpaid = pAmountUnpaid.Value
        Me.BillType = GetBillType(pBillPrefix, pInvoiceNumber, pAmountExclTax, pIsInsuranceBill, pRefBillID)
        Me.HasLoss = pHasLoss
    End Sub

    ''' <summary>
    ''' Same layout as Bill's version. With the stricter helpers below, the label can end with only
    ''' the date, such as "07.03: ", when neither number passes its checks.
    ''' </summary>
    Private Function GetBillDateAndNumber(pAccountingDate As Date?, pCreatedDate As Date, pInvoiceNo As Integer?, pInvoicePrefix As String, pInvoiceYear As Integer?,
                                          pBillNo As Integer?, pBillPrefix As String, pBillYear As Integer?) As String
        Dim s As String = String.Empty
        If pAccountingDate.HasValue Then
            Select Case Settings.Enterprise.CountryCode
                Case "no"
                    s &= pAccountingDate.Value.ToString("dd.MM") & ": "
                Case Else
                    s &= pAccountingDate.Value.ToString("MM.dd") & ": "
            End Select
        Else
            Select Case Settings.Enterprise.CountryCode
                Case "no"
                    s &= pCreatedDate.ToString("dd.MM") & ": "
                Case Else
                    s &= pCreatedDate.ToString("MM.dd") & ": "
            End Select
        End If

        If String.IsNullOrEmpty(GetBillInvoiceNumber(pInvoiceNo, pInvoicePrefix, pInvoiceYear)) Then
            s &= GetBillNumber(pBillNo, pBillPrefix, pBillYear)
        Else
            s &= GetBillInvoiceNumber(pInvoiceNo, pInvoicePrefix, pInvoiceYear)
        End If

        Return s
    End Function

    ''' <summary>
    ''' Requires both a positive number and a positive year; otherwise it returns empty text, so the
    ''' label falls back to the bill number.
    ''' </summary>
    Private Function GetBillInvoiceNumber(pInvoiceNo As Integer?, pInvoicePrefix As String, pInvoiceYear As Integer?) As String
        If pInvoiceNo.HasValue AndAlso pInvoiceNo.Value > 0 AndAlso pInvoiceYear.HasValue AndAlso pInvoiceYear.Value > 0 Then
            Return String.Join("-", New String() {pInvoicePrefix.ToUpper, pInvoiceYear.ToString, pInvoiceNo.ToString})
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Applies the same positive-value checks and returns empty text when they fail, whereas Bill's
    ''' version always formats.
    ''' </summary>
    Private Function GetBillNumber(pBillNo As Integer?, pBillPrefix As String, pBillYear As Integer?) As String
        If pBillNo.HasValue AndAlso pBillNo.Value > 0 AndAlso pBillYear.HasValue AndAlso pBillYear.Value > 0 Then
            Return String.Join("-", New String() {pBillPrefix.ToUpper, pBillYear.ToString, pBillNo.ToString})
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Same ranking rules and order of tests as Bill.GetBillOrder.
    ''' </summary>
    Private Function GetBillOrder(pBillPrefix As String, pInvoiceNo As Integer?, pAmountExclTax As Decimal?, pIsInsuranceBill As Integer?, pRefBillID As Integer?) As Integer
        If pBillPrefix.StartsWith("O") Then
            Return 1
        ElseIf pBillPrefix.StartsWith("T") Then
            Return 2
        ElseIf (pInvoiceNo.HasValue AndAlso pAmountExclTax.HasValue AndAlso pAmountExclTax.Value > 0) Then
            Return 4
        ElseIf (pIsInsuranceBill.HasValue AndAlso Math.Abs(pIsInsuranceBill.Value) = 1) Then
            Return 5
        ElseIf pRefBillID.HasValue Then
            Return 6
        Else
            Return 3
        End If
    End Function

    ''' <summary>
    ''' Same chain of tests as GetBillOrder, returning the uppercased resource name; a Nothing
    ''' prefix throws at StartsWith.
    ''' </summary>
    Private Function GetBillType(pBillPrefix As String, pInvoiceNo As Integer?, pAmountExclTax As Decimal?, pIsInsuranceBill As Integer?, pRefBillID As Integer?) As String
        If pBillPrefix.StartsWith("O") Then
            Return GlossaryRes.Order.ToUpper
        ElseIf pBillPrefix.StartsWith("T") Then
            Return GlossaryRes.Offer.ToUpper
        ElseIf (pInvoiceNo.HasValue AndAlso pAmountExclTax.HasValue AndAlso pAmountExclTax.Value > 0) Then
            Return GlossaryRes.Invoice.ToUpper
        ElseIf (pIsInsuranceBill.HasValue AndAlso Math.Abs(pIsInsuranceBill.Value) = 1) Then
            Return GlossaryRes.Insurance.ToUpper
        ElseIf pRefBillID.HasValue Then
            Return GlossaryRes.CreditNote.ToUpper
        Else
            Return GlossaryRes.CashSales.ToUpper
        End If
    End Function

End Class
