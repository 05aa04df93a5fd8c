Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq
Imports System.Linq.Expressions
Imports System.ComponentModel
Imports System
Imports Torritix.Common.Resources
Imports Torritix.Common.Glossary
Imports Torritix.Common.Utils

Partial Public Class tbl_Bill
    Inherits Torritix.Data.EntityBase

    Private m_BillItems As List(Of BillItem)

    <AppConfig.Properties.CustomProperty("UncreditedBillItems")>
    Public Property UncreditedBillItems As List(Of BillItem)
        Get
            Dim l_result As New List(Of BillItem)
            Dim line As Int32 = 0
            Dim l_DB As New Data.TorriTixDataContext
            For Each bs As tbl_BillSub In tbl_BillSubs _
                .Where(Function(b) Not AccountGroups.PaymentAccounts().Contains(b.col_AccountKeyEnumID) And Not b.col_AccountKeyEnumID = 112 And Not b.col_AccountKeyEnumID = 454 _
                       ) _
                        .OrderBy(Function(b) b.col_PriceRunningNumber) _
                        .ThenBy(Function(b) b.col_ID) _
                        .ToList
                Dim l_BillSubAmount As Decimal = bs.AmountIncludingVAT
                Dim l_BillSubAmountNoVAT As Decimal = bs.col_Amount
                If bs.col_DebitCreditEnumID = 1 Then
                    l_BillSubAmount = l_BillSubAmount * -1
                    l_BillSubAmountNoVAT = l_BillSubAmountNoVAT * -1
                End If
                Dim l_BillSubNumber As Decimal = bs.col_Number.GetValueOrDefault(1)
                Dim l_id As Integer = bs.col_ID
                Dim l_relatedBillSubs = l_DB.tbl_BillSubs.Where(Function(b) b.col_RefBillSubID.HasValue AndAlso b.col_RefBillSubID.Value = l_id)
                Dim l_RemainingBillSubsNumber As Decimal = l_BillSubNumber
                For Each l_BillSub As tbl_BillSub In l_relatedBillSubs
                    If l_BillSub.col_Number.HasValue Then
                        l_RemainingBillSubsNumber += l_BillSub.col_Number.Value
                    End If
                    If l_RemainingBillSubsNumber < 0 Then
                        l_RemainingBillSubsNumber = Decimal.Zero
                    End If
                Next
                If l_BillSubNumber <= 0 Then
                    l_BillSubNumber = 1
                End If
                Dim l_BillSubItemAmount As Decimal = l_BillSubAmount / l_BillSubNumber
                l_BillSubAmount = l_RemainingBillSubsNumber * l_BillSubItemAmount
                l_BillSubItemAmount = l_BillSubAmountNoVAT / l_BillSubNumber
                l_BillSubAmountNoVAT = l_RemainingBillSubsNumber * l_BillSubItemAmount
                l_result.Add(New BillItem(bs.col_ID, bs.col_RDate, bs.col_Text, bs.col_Number.GetValueOrDefault(0), l_BillSubAmount, l_BillSubAmountNoVAT, l_BillSubAmount, l_RemainingBillSubsNumber, bs.col_AccountName, bs.AdditionalInfo, bs.col_AccountUserID, bs.col_PriceCode, bs.col_UnitPrice))
                If String.IsNullOrEmpty(l_result.Last.BillSubIds) Then
                    l_result.Last.BillSubIds &= bs.col_ID.ToString
                Else
                    l_result.Last.BillSubIds &= ";" & bs.col_ID.ToString
                End If
                If bs.col_DiscountPercent.HasValue Then
                    l_result.Last.DiscountPercent = bs.col_DiscountPercent.Value
                End If
                l_result.Last.BillItemAccounts.Add(New BillItemAccount(bs.col_ID, bs.col_AccountNo, bs.col_AccountName, l_BillSubAmountNoVAT, l_BillSubAmount))
                line = bs.col_PriceRunningNumber.GetValueOrDefault(0)
            Next
            Return l_result
        End Get
        Set(value As List(Of BillItem))
            m_BillItems = value
        End Set
    End Property

    Private m_BillPaymentItems As List(Of BillItem)

    <AppConfig.Properties.CustomProperty("BillPaymentItems")>
    Public Property BillPaymentItems As List(Of BillItem)
        Get
            Dim l_result As New List(Of BillItem)
            Dim l_enbalePaimentItemRemoving As Boolean
            Dim l_ccName As String = String.Empty
            Dim l_isCreditNote As Boolean = IsCreditNote
            For Each bs As tbl_BillSub In tbl_BillSubs _
                .Where(Function(b) (AccountGroups.PaymentAccounts().Contains(b.col_AccountKeyEnumID) OrElse b.col_AccountKeyEnumID = 454) _
                   And Not (b.col_AccountKeyEnumID = 453 And ((b.tbl_Bill.col_IsInsuranceBill.HasValue AndAlso b.tbl_Bill.col_IsInsuranceBill.Value = 1) _
                   Or (((Not b.tbl_Bill.col_IsInsuranceBill.HasValue OrElse b.tbl_Bill.col_IsInsuranceBill.Value = 0) And b.col_DebitCreditEnumID = 1) AndAlso b.col_Number.HasValue AndAlso b.col_Number.Value < 0)))) _
                .OrderBy(Function(b) b.col_ID)
                Dim l_BillSubAmount As Decimal = bs.AmountIncludingVAT
                Dim l_BillSubAmountNoVAT As Decimal = bs.col_Amount
                l_enbalePaimentItemRemoving = True
                If l_isCreditNote Then
                    l_enbalePaimentItemRemoving = False
                Else
                    If bs.col_AccountKeyEnumID = 456 OrElse bs.col_AccountKeyEnumID = 23 _
                        OrElse (bs.col_AccountKeyEnumID = 24 OrElse bs.col_AccountKeyEnumID = 453 OrElse bs.col_AccountKeyEnumID = 17 OrElse bs.col_AccountKeyEnumID = 19 OrElse bs.col_AccountKeyEnumID = 454) _
                        AndAlso (bs.col_Event.Contains("[ID:") OrElse tbl_BillSubs.FirstOrDefault(Function(s) s.col_RefBillSubID = bs.col_ID) IsNot Nothing) Then
                        l_enbalePaimentItemRemoving = False
                    End If
                End If

                If bs.col_DebitCreditEnumID = 2 Then
                    l_BillSubAmount = l_BillSubAmount * -1
                    l_BillSubAmountNoVAT = l_BillSubAmountNoVAT * -1
                End If
                If bs.col_AccountKeyEnumID = 19 AndAlso bs.col_CardID.HasValue Then
                    Using db As New Data.TorriTixDataContext
                        Dim l_card = db.tbl_CreditCards.Where(Function(b) b.col_ID = bs.col_CardID.Value).FirstOrDefault
                        If l_card IsNot Nothing Then
                            If AccountGroups.ExternalPaymentAccounts().Contains(bs.col_CardID.Value) Then
                                If bs.col_Event.Contains("[ID:") Then
                                    l_ccName = l_card.col_CardName
                                End If
                            Else
                                l_ccName = l_card.col_CardName
                            End If
                        End If
                    End Using
                End If
                If bs.col_AccountKeyEnumID = 454 Then
                    If tbl_BillSubs.Where(Function(b) b.col_RefBillSubID = bs.col_ID).Any Then
                        Dim l_item As New BillItem(bs.col_ID, bs.col_RDate, bs.col_Text, bs.col_Number.GetValueOrDefault(0), l_BillSubAmount, l_BillSubAmountNoVAT, l_BillSubAmount, bs.col_Number.GetValueOrDefault(0), String.Empty, bs.AdditionalInfo, bs.col_AccountUserID, bs.col_PriceCode, bs.col_UnitPrice)
                        l_item.IsPaymentItemRemovable = l_enbalePaimentItemRemoving
                        l_result.Add(l_item)
                    End If
                ElseIf Not bs.col_AccountKeyEnumID = 18 Then
                    l_result.Add(New BillItem(bs.col_RDate, If(l_ccName = String.Empty, bs.col_Text, bs.col_Text & " (" & l_ccName & ")"), bs.col_Number.GetValueOrDefault(0), l_BillSubAmount, l_BillSubAmountNoVAT, l_BillSubAmount, bs.col_Number.GetValueOrDefault(0), bs.col_AccountName, bs.AdditionalInfo, bs.col_ID, l_enbalePaimentItemRemoving, bs.col_AccountKeyEnumID.Equals(453), bs.col_UnitPrice))
                End If
                l_ccName = String.Empty
            Next
            If (Not (col_RefBillID.HasValue AndAlso Not IsPaymentServiceBill)) OrElse IsPaymentServiceOriginalBill Then
                For Each bl As tbl_Bill In tbl_Bills
                    Dim l_billNumber As String = Common.Resources.GlossaryRes.CreditNote & " "
                    If bl.col_InvoiceNo.HasValue Then
                        l_billNumber &= bl.InvoiceNumber
                    Else
                        l_billNumber &= bl.BillNumber
                    End If
                    Dim l_billAmount = Math.Abs(bl.GetCustomerReceivablesAmount)
                    If IsPaymentServiceBill Then
                        If bl.col_AmountInclTax.HasValue Then
                            Dim l_amount As Decimal = 0.0
                            For Each bs In bl.tbl_BillSubs
                                If bs.col_AccountKeyEnumID = 453 OrElse (bs.col_AccountKeyEnumID = 454 AndAlso (Not bs.col_Number.HasValue OrElse bs.col_Number.Value > 0)) Then
                                    If bs.col_DebitCreditEnumID = 1 Then
                                        l_amount += bs.col_Amount
                                    Else
                                        l_amount -= bs.col_Amount
                                    End If
                                End If
                            Next
                            l_billAmount = Math.Abs(l_amount)
                        Else
                            l_billAmount = 0.0
                        End If
                    End If
                    If Not bl.col_IsInsuranceBill.HasValue OrElse bl.col_IsInsuranceBill = 0 Then
                        If 0 <> l_billAmount Then
                            Dim l_billDate = bl.col_CreatedDate
                            Dim l_totalAmount As Decimal = 0
                            Dim l_totalCash As Decimal = 0
                            Dim l_totalCredit As Decimal = 0
                            Dim l_userId As Integer = 1
                            For Each l_bs As tbl_BillSub In bl.tbl_BillSubs
                                If l_bs.col_AccountKeyEnumID = 24 _
                                    OrElse l_bs.col_AccountKeyEnumID = 17 _
                                    OrElse l_bs.col_AccountKeyEnumID = 454 Then
                                    If l_bs.col_DebitCreditEnumID = 1 Then
                                        l_totalCash += l_bs.col_Amount
                                    Else
                                        l_totalCash -= l_bs.col_Amount
                                    End If
                                End If
                            Next
                            If bl.col_AmountInclTax.HasValue Then
                                l_totalAmount = bl.col_AmountInclTax.Value
                            End If

                            l_totalCredit = l_totalAmount - l_totalCash
                            If bl.col_AccountingDate.HasValue Then
                                l_billDate = bl.col_AccountingDate.Value
                            End If

                            If bl.col_UserID.HasValue Then
                                l_userId = bl.col_UserID.Value
                            End If
                            l_result.Add(New BillItem(0, l_billDate, l_billNumber, 1, l_billAmount, l_billAmount, l_totalCredit * -1, 1, String.Empty, String.Empty, l_userId, String.Empty, Nothing))
                        End If
                    End If
                Next
            End If
            For Each bs In l_result
                If bs.BillSubId > 0 Then
                    bs.AccountUserID = tbl_BillSubs.Where(Function(b) b.col_ID = bs.BillSubId).FirstOrDefault.col_AccountUserID
                End If
            Next
            Return l_result
        End Get
        Set(value As List(Of BillItem))
            m_BillPaymentItems = value
        End Set
    End Property

    Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, ByVal changeAction As System.Data.Linq.ChangeAction)
        MyBase.ContextOnSubmit(pContext, changeAction)
        AppConfig.Events.RaiseBillWasUpdatedNotification(Me, New AppConfig.Events.BillUpdasteEventArgs(col_ID, col_BillStatusEnumID, Me))
    End Sub

    Public Overrides Sub ContextSubmitted(ByRef pContext As System.Data.Linq.DataContext, ByVal changeAction As System.Data.Linq.ChangeAction)
        MyBase.ContextSubmitted(pContext, changeAction)
        If Me IsNot Nothing Then
            Interop.Interfaces.Main.RegisterBillItemsInInventory(col_ID, col_BillStatusEnumID, Me)
        End If
    End Sub

    Public ReadOnly Property OrderNo As String
        Get
            If col_BillPrefix.StartsWith("O") Then
                Return col_BillPrefix.ToUpper & "-" & col_BillYear.ToString & "-" & col_BillNo.ToString
            End If
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InvoiceNo As String
        Get
            If col_InvoiceNo.HasValue AndAlso col_InvoiceNo.Value > 0 Then
                Return col_InvoicePrefix.ToUpper & "-" & col_InvoiceYear.ToString & "-" & col_InvoiceNo.ToString
            End If
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property BillNo As String
        Get
            If col_BillPrefix.StartsWith("B") Then
                Return col_BillPrefix.ToUpper & "-" & col_BillYear.ToString & "-" & col_BillNo.ToString
            End If
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property OfferNo As String
        Get
            If col_BillPrefix.StartsWith("T") Then
                Return col_BillPrefix.ToUpper & "-" & col_BillYear.ToString & "-" & col_BillNo.ToString
            End If
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property BillBalance As Decimal
        Get
            Return tbl_BillSubs.Sum(
                Function(s)
                    Dim l_amount As Decimal = Math.Round(s.col_Amount, 4)
                    Dim l_VATPercent As Decimal
                    If Not s.col_TaxRate.HasValue OrElse s.col_TaxRate = 0 Then
                        l_VATPercent = 1
                    Else
                        l_VATPercent = (100 + Math.Round(s.col_TaxRate.Value, 4)) / 100
                    End If
                    Return Math.Round(l_amount * l_VATPercent * If(s.col_DebitCreditEnumID = 2, 1, -1), 4)
                End Function
            )
        End Get
    End Property

    Public ReadOnly Property AreCreditAndDebitEqual As Boolean
        Get
            Dim l_minBalance As Decimal = 0.0001
            Dim l_balance As Decimal = BillBalance
            If Math.Abs(l_balance) > l_minBalance Then
                Return False
            End If
            Return True
        End Get
    End Property

    Public Function IsCustomerReimbursement() As Boolean
        Dim l_debit As Decimal = Int32.MaxValue
        Dim l_credit As Decimal = Int32.MinValue
        Dim l_bs = tbl_BillSubs.Where(Function(s) AccountGroups.PaymentAccounts().Contains(s.col_AccountKeyEnumID) AndAlso s.col_DebitCreditEnumID = 1)
        If l_bs.Any Then
            l_debit = l_bs.Sum(Function(s) s.col_Amount)
        End If
        l_bs = tbl_BillSubs.Where(Function(s) s.col_AccountKeyEnumID = 454 AndAlso s.col_DebitCreditEnumID = 1)
        If l_bs.Any Then
            l_credit = l_bs.Sum(Function(s) s.col_Amount)
        End If
        Return l_debit = l_credit
    End Function

    Public Function IsCustomerDepositRefund() As Boolean
        Dim l_debit As Decimal = Int32.MaxValue
        Dim l_credit As Decimal = Int32.MinValue
        Dim l_bs = tbl_BillSubs.Where(Function(s) AccountGroups.PaymentAccounts().Contains(s.col_AccountKeyEnumID) AndAlso s.col_DebitCreditEnumID = 2)
        If l_bs.Any Then
            l_debit = l_bs.Sum(Function(s) s.col_Amount)
        End If
        l_bs = tbl_BillSubs.Where(Function(s) s.col_AccountKeyEnumID = 454 AndAlso s.col_DebitCreditEnumID = 1)
        If l_bs.Any Then
            l_credit = l_bs.Sum(Function(s) s.col_Amount)
        End If
        Return l_debit = l_credit
    End Function

End Class
