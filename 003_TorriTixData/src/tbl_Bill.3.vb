' Extends the tbl_Bill entity with a computed list of bill items and two methods that post price
' lines onto the bill. The BillItems getter walks the bill's tbl_BillSubs in running-number order
' and drops most payment-account entries. It makes debit amounts negative and merges adjacent
' entries that share a nonzero running number into one BillItem, with a per-account breakdown and
' a discount in currency. ApplyPriceToBill and AddBillItem look up a tbl_PriceJournal and,
' depending on Settings.Enterprise.UseDiscretePrices, append either one entry or up to three
' (material, medicine, fee) to tbl_BillSubs. Every entry from one call carries the same random
' integer.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel
Imports Torritix.Common
Imports Torritix.Common.Extensions
Imports Torritix.Common.Resources
Imports Torritix.AppConfig
Imports Torritix.AppConfig.Properties

Partial Public Class tbl_Bill
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged


#Region "Private Members"

#End Region

#Region "Additional properties"


    ''' <summary>
    ''' The list is rebuilt from tbl_BillSubs on every read.
    ''' </summary>
    <CustomProperty("BillItems")> _
    Public Property BillItems() As List(Of BillItem)
        Get
            Dim lResult As New List(Of BillItem)
            ' Running number of the entry last processed. Entries with a running number of 0 or
            ' none never pass the merge test, so each starts its own item.
            Dim lPriceRunningNumber As Integer = 0
            ' Sorting by col_PriceRunningNumber and then col_ID puts the entries of one price run
            ' side by side. The merge test below needs this, because it compares each entry only
            ' with the one before it.
            For Each lBillsub In tbl_BillSubs.
                                    Where(Function(b)
                                              ' And binds tighter than Or. This keeps every
                                              ' non-payment entry. A payment entry is kept only on
                                              ' BetlingskortBank, and only if it is a credit on an
                                              ' insurance bill (col_IsInsuranceBill = 1) or a
                                              ' debit with a negative col_Number on a bill with no
                                              ' insurance flag.
                                              Return Not (AccountGroups.PaymentAccounts.Contains(b.col_AccountKeyEnumID)) _
                                              Or (AccountGroups.PaymentAccounts.Contains(b.col_AccountKeyEnumID) And
                                                  b.col_AccountKeyEnumID = AccountKeys.BetlingskortBank) And
                                                  ((b.col_DebitCreditEnumID = DebitCredit.Credit And
                                                  (b.tbl_Bill.col_IsInsuranceBill.HasValue AndAlso b.tbl_Bill.col_IsInsuranceBill.Value = 1)) Or
                                                  (b.col_DebitCreditEnumID = DebitCredit.Debit) And
                                                  (Not b.tbl_Bill.col_IsInsuranceBill.HasValue AndAlso b.col_Number.HasValue AndAlso CDec(b.col_Number) < 0))
                                          End Function).OrderBy(Function(b) b.col_PriceRunningNumber).ThenBy(Function(b) b.col_ID).ToList
                Dim lAmountIncludingVAT As Decimal = lBillsub.AmountIncludingVAT
                Dim lAmount As Decimal = lBillsub.col_Amount
                ' Debits show as negative: a debit of 125 including VAT and 100 excluding VAT
                ' enters as -125 and -100.
                If lBillsub.col_DebitCreditEnumID = DebitCredit.Debit Then
                    lAmountIncludingVAT = lAmountIncludingVAT * -1
                    lAmount = lAmount * -1
                End If

                Dim lBillSubID As Integer = lBillsub.col_ID

                'Payment Items
                If lBillsub.col_AccountKeyEnumID = AccountKeys.Betlingskort Then

                    Dim lMedicineAccountBillSubs = Me.tbl_BillSubs.Where(Function(f) f.col_RefBillSubID = lBillSubID And
                                                                                          f.col_AccountKeyEnumID = AccountKeys.Medicine)

                    ' The card entry is listed only while no other entry points back to it through
                    ' col_RefBillSubID on a Betlingskort or Bank account.
                    Dim lPaymentAccountPosted = (From f In Me.tbl_BillSubs
                                                 Where f.col_RefBillSubID = lBillSubID And
                                                 (f.col_AccountKeyEnumID = AccountKeys.Betlingskort Or
                                                 f.col_AccountKeyEnumID = AccountKeys.Bank)).Any()

                    If Not lPaymentAccountPosted Then
                        lResult.Add(New BillItem(lBillsub.col_ID, lBillsub.col_RDate, lBillsub.col_Text, lBillsub.col_Number.GetValueOrDefault(0), lAmountIncludingVAT, lAmount, lAmountIncludingVAT,
                                               lBillsub.col_Number.GetValueOrDefault(0), String.Empty, lBillsub.AdditionalInfo, lBillsub.col_AccountUserID, lBillsub.col_PriceCode,
                                               lBillsub.col_UnitPrice))

                    End If


                Else
                    ' An entry whose nonzero running number matches the previous entry's is folded
                    ' into the last item. Adding an entry of 125/100 raises that item's VAT by 25.
                    If Not lBillsub.col_PriceRunningNumber.GetValueOrDefault(0) = 0 AndAlso lPriceRunningNumber = lBillsub.col_PriceRunningNumber.GetValueOrDefault(0) Then
                        'Bill item allready present in list

                        If lResult.Any Then
                            lResult.Last.AmountIncludingVAT += lAmountIncludingVAT
                            lResult.Last.AmountExcludingVAT += lAmount
                            lResult.Last.VAT += lAmountIncludingVAT - lAmount
                        End If
                    Else
                        lResult.Add(New BillItem(lBillsub.col_ID, lBillsub.col_RDate, lBillsub.col_Text, lBillsub.col_Number.GetValueOrDefault(0), lAmountIncludingVAT, lAmount, lAmountIncludingVAT,
                                                     lBillsub.col_Number.GetValueOrDefault(0), String.Empty, lBillsub.AdditionalInfo, lBillsub.col_AccountUserID, lBillsub.col_PriceCode,
                                                     lBillsub.col_UnitPrice))
                    End If
                End If


                ' These steps run for every entry once the list holds any item. That includes a
                ' Betlingskort entry that added no item, whose ID and account then go onto
                ' whichever item is last.
                If lResult.Any Then

                    If String.IsNullOrEmpty(lResult.Last.BillSubIds) Then
                        ' Builds a semicolon-separated ID list such as "12;15", in processing
                        ' order.
                        lResult.Last.BillSubIds &= lBillsub.col_ID.ToString
                    Else
                        lResult.Last.BillSubIds &= ";" & lBillsub.col_ID.ToString
                    End If

                    ' The first entry with a discount fixes the item's percent. An explicit 0
                    ' leaves the percent open for a later entry.
                    If lBillsub.col_DiscountPercent.HasValue AndAlso
                        lResult.Last.DiscountPercent = 0 Then
                        lResult.Last.DiscountPercent = lBillsub.col_DiscountPercent.Value
                    End If

                    ' A merged item gets one BillItemAccount per entry, each with its signed
                    ' amounts.
                    lResult.Last.BillItemAccounts.Add(New BillItemAccount(lBillsub.col_ID, lBillsub.col_AccountNo, lBillsub.col_AccountName, lAmount, lAmountIncludingVAT))
                    lPriceRunningNumber = lBillsub.col_PriceRunningNumber.GetValueOrDefault(0)
                    ' A 100 percent discount is taken from the entry's own DiscountAmount, since
                    ' the formula below would divide by zero. Each merge overwrites it, so it
                    ' reflects only the last entry.
                    If lResult.Last.DiscountPercent = 100 Then
                        lResult.Last.DiscountInKr = Math.Round(lBillsub.DiscountAmount, 2)
                    Else
                        ' Grosses the discounted total back up. With 80 including VAT at 20
                        ' percent: 80 / 0.8 = 100, and 100 * 0.2 = 20. It is recomputed from the
                        ' running total after each merge.
                        lResult.Last.DiscountInKr = Math.Round(lResult.Last.AmountIncludingVAT / (1 - lResult.Last.DiscountPercent / 100) * lResult.Last.DiscountPercent / 100, 2)
                    End If
                    ' The last merged entry decides the macro name.
                    lResult.Last.MacroName = lBillsub.col_MacroName
                End If
            Next

            ' The sort on the ID string is textual, so "10;11" comes before "9".
            Return lResult.OrderBy(Function(s) s.BillSubIds).ToList

        End Get
        Set(ByVal value As List(Of BillItem))
            m_BillItems = value
        End Set
    End Property

    ''' <summary>
    ''' Posts a price item onto this bill at the journal's prices. The caller supplies only the
    ''' quantity, the discount percent and the bookkeeping references.
    ''' </summary>
    Public Sub ApplyPriceToBill(ByVal pContext As TorriTixDataContext, pPriceItemID As Integer?, pQuantity As Decimal, pDiscount As Decimal, pEOCRateID As Integer?,
                                ByVal pResponsibleUserID As Integer, pDepartmentID As Integer, pBillsubRefID As Integer?, pUseCollectionType As DevTypes.CollectionType,
                                pApplyEOCCharges As Boolean, pEvent As String, pOverrideDate As Date?, pPriceText As String)

        Dim lPriceJournal As tbl_PriceJournal = Nothing
        If pPriceItemID.HasValue Then
            ' FirstOrDefault leaves lPriceJournal as Nothing when no row has that ID, the same as
            ' when no ID is given.
            lPriceJournal = (From p In pContext.tbl_PriceJournals
                             Where p.col_ID = pPriceItemID.Value).FirstOrDefault
        End If

        ' Next(1, 100000) yields 1 to 99999. This one value goes to every tbl_BillSub this call
        ' creates.
        Dim lRandomInteger As Integer = vRandomizer.Next(1, 100000)

        If Settings.Enterprise.UseDiscretePrices Then

            Dim lClinicMaterialAccount As tbl_Account = Nothing
            If Not lPriceJournal Is Nothing Then
                ' With a price item, its tbl_Account2 is used even if it is empty, and the check
                ' below then throws. The default medicine account is used only when there is no
                ' price item.
                lClinicMaterialAccount = lPriceJournal.tbl_Account2
            Else
                lClinicMaterialAccount = (From f In pContext.tbl_Accounts
                                          Where f.col_IsDefaultAccount = 1 AndAlso f.col_AccountKeyEnumID = AccountKeys.Medicine).FirstOrDefault
            End If

            ' Without a price item there is no price to take, so the entry carries 0.
            Dim lClinicFeePrice As Decimal = If(lPriceJournal Is Nothing, 0D, lPriceJournal.ClinicPriceTotal)
            ' ClinicPriceTotal 200, discount 10 and quantity 2 give 200 * 90 / 100 * 2 = 360.
            Dim lTotalDiscountAmt As Decimal = (lClinicFeePrice * (100 - pDiscount) / 100) * pQuantity
            ' Both checks run before the add, so when they throw, tbl_BillSubs is unchanged.
            If lClinicMaterialAccount Is Nothing Then
                Throw New InvalidOperationException(ErrorsRes.AccountMedicineRequired)
            Else
                If lClinicMaterialAccount.tbl_TaxGroup Is Nothing Then Throw New InvalidOperationException(ErrorsRes.TaxGroupMissing)
            End If
            tbl_BillSubs.Add(New tbl_BillSub(lPriceJournal, Me.col_ID, pResponsibleUserID, pQuantity, lTotalDiscountAmt, lClinicFeePrice, lClinicMaterialAccount,
                                             pDiscount, lRandomInteger, pDepartmentID, pEOCRateID, pBillsubRefID, pUseCollectionType, pApplyEOCCharges, pEvent, pOverrideDate, pPriceText, ""))
        Else

            'Material 
            Dim lPriceEntered As Decimal = 0D
            ' This branch reads lPriceJournal directly, so it needs a price item that was found. A
            ' quantity of 0, or a price not above 0, gives a unit price of 0.
            If pQuantity <> 0 Then
                lPriceEntered = If(lPriceJournal.ClinicMaterialPrice > 0, lPriceJournal.ClinicMaterialPrice, 0D)
            End If
            ' Material gets no discount: its total is unit price times quantity.
            Dim lClinicMaterialTotal As Decimal = lPriceEntered * pQuantity
            ' Each of the three entries is added only when its account is set. A set account with
            ' no tax group throws, and any entry already added stays in tbl_BillSubs.
            If Not lPriceJournal.tbl_Account2 Is Nothing Then
                If lPriceJournal.tbl_Account2.tbl_TaxGroup Is Nothing Then Throw New InvalidOperationException(ErrorsRes.TaxGroupMissing)
                tbl_BillSubs.Add(New tbl_BillSub(lPriceJournal, Me.col_ID, pResponsibleUserID, pQuantity, lClinicMaterialTotal, lPriceEntered, lPriceJournal.tbl_Account2, pDiscount,
                                                 lRandomInteger, pDepartmentID, pEOCRateID, pBillsubRefID, pUseCollectionType, pApplyEOCCharges, pEvent, pOverrideDate, pPriceText, ""))
            End If

            'Medicine  
            lPriceEntered = 0D
            If pQuantity <> 0 Then
                lPriceEntered = If(lPriceJournal.ClinicMedicinePrice > 0, lPriceJournal.ClinicMedicinePrice, 0D)
            End If
            ' The medicine total reuses lClinicMaterialTotal and, like material, ignores the
            ' discount.
            lClinicMaterialTotal = lPriceEntered * pQuantity

            If Not lPriceJournal.tbl_Account1 Is Nothing Then
                If lPriceJournal.tbl_Account1.tbl_TaxGroup Is Nothing Then Throw New InvalidOperationException(ErrorsRes.TaxGroupMissing)
                tbl_BillSubs.Add(New tbl_BillSub(lPriceJournal, Me.col_ID, pResponsibleUserID, pQuantity, lClinicMaterialTotal, lPriceEntered, lPriceJournal.tbl_Account1, pDiscount,
                                                 lRandomInteger, pDepartmentID, pEOCRateID, pBillsubRefID, pUseCollectionType, pApplyEOCCharges, pEvent, pOverrideDate, pPriceText, ""))
            End If

            'Fee 
            lPriceEntered = 0D
            If pQuantity <> 0 Then
                lPriceEntered = If(lPriceJournal.ClinicFeePrice > 0, lPriceJournal.ClinicFeePrice, 0D)
            End If
            ' Only the fee is discounted. Fee 500, discount 20 and quantity 1 give 500 * 80 / 100
            ' * 1 = 400.
            lClinicMaterialTotal = ((lPriceEntered * (100 - pDiscount)) / 100) * pQuantity

            If Not lPriceJournal.tbl_Account Is Nothing Then
                If lPriceJournal.tbl_Account.tbl_TaxGroup Is Nothing Then Throw New InvalidOperationException(ErrorsRes.TaxGroupMissing)
                tbl_BillSubs.Add(New tbl_BillSub(lPriceJournal, Me.col_ID, pResponsibleUserID, pQuantity, lClinicMaterialTotal, lPriceEntered, lPriceJournal.tbl_Account, pDiscount,
                                                 lRandomInteger, pDepartmentID, pEOCRateID, pBillsubRefID, pUseCollectionType, pApplyEOCCharges, pEvent, pOverrideDate, pPriceText, ""))
            End If
        End If

    End Sub


    ''' <summary>
    ''' Posts the same way as ApplyPriceToBill. The discrete and medicine entries take their unit
    ''' price from pUnitPrice when one is passed, and pMacroName is stored on every entry.
    ''' </summary>
    Public Sub AddBillItem(ByVal pContext As TorriTixDataContext, pPriceItemID As Integer?, pQuantity As Decimal, pDiscount As Decimal, pEOCRateID As Integer?,
                            pResponsibleUserID As Integer, pDepartmentID As Integer, pBillsubRefID As Integer?, pUseCollectionType As DevTypes.CollectionType,
                            pApplyEOCCharges As Boolean, pEvent As String, pOverrideDate As Date?, pUseDefaltValue As Boolean, pUnitPrice As Decimal?, pPriceText As String, pMacroName As String)

        Dim lPriceJournal As tbl_PriceJournal = Nothing
        If pPriceItemID.HasValue Then
            lPriceJournal = (From p In pContext.tbl_PriceJournals
                             Where p.col_ID = pPriceItemID.Value).FirstOrDefault
        End If

        ' When no unit price is given, the discrete entry takes the journal's ClinicPriceTotal and
        ' the medicine entry its ClinicMedicinePrice.
        If Not pUnitPrice.HasValue Then pUnitPrice = If(Settings.Enterprise.UseDiscretePrices, lPriceJournal.ClinicPriceTotal, lPriceJournal.ClinicMedicinePrice)


        Dim lPriceEntered As Decimal = 0D

        ' As in ApplyPriceToBill, one random value is shared by every entry this call adds.
        Dim lRandomInteger As Integer = vRandomizer.Next(1, 100000)

        If Settings.Enterprise.UseDiscretePrices Then

            Dim lClinicMaterialAccount As tbl_Account = Nothing
            If Not lPriceJournal Is Nothing Then
                ' The account is chosen by the same rule as in ApplyPriceToBill: the default
                ' medicine account only when there is no price item.
                lClinicMaterialAccount = lPriceJournal.tbl_Account2
            Else
                lClinicMaterialAccount = (From f In pContext.tbl_Accounts
                                          Where f.col_IsDefaultAccount = 1 AndAlso f.col_AccountKeyEnumID = AccountKeys.Medicine).FirstOrDefault
            End If

            ' The discounted total comes from pUnitPrice: unit 50, discount 0 and quantity 3 give
            ' 150. The undiscounted pUnitPrice is stored as the entry's price.
            Dim lClinicFeePrice As Decimal = (pUnitPrice.Value * (100 - pDiscount) / 100) * pQuantity
            ' The account and tax-group checks run before the add, so a failure adds nothing.
            If lClinicMaterialAccount Is Nothing Then
                Throw New InvalidOperationException(ErrorsRes.AccountMedicineRequired)
            Else
                If lClinicMaterialAccount.tbl_TaxGroup Is Nothing Then Throw New InvalidOperationException(ErrorsRes.TaxGroupMissing)
            End If
            tbl_BillSubs.Add(New tbl_BillSub(lPriceJournal, Me.col_ID, pResponsibleUserID, pQuantity, lClinicFeePrice, pUnitPrice.Value, lClinicMaterialAccount,
                                             pDiscount, lRandomInteger, pDepartmentID, pEOCRateID, pBillsubRefID, pUseCollectionType, pApplyEOCCharges, pEvent, pOverrideDate, pPriceText, pMacroName))

        Else
            'Material 
            lPriceEntered = 0D
            ' As in ApplyPriceToBill, this branch needs a price item that was found. Material
            ' ignores pUnitPrice.
            If pQuantity <> 0 Then
                lPriceEntered = If(lPriceJournal.ClinicMaterialPrice > 0, lPriceJournal.ClinicMaterialPrice, 0D)
            End If

            Dim lClinicMaterialTotal As Decimal = lPriceEntered * pQuantity
            If Not lPriceJournal.tbl_Account2 Is Nothing Then
                If lPriceJournal.tbl_Account2.tbl_TaxGroup Is Nothing Then Throw New InvalidOperationException(ErrorsRes.TaxGroupMissing)
                tbl_BillSubs.Add(New tbl_BillSub(lPriceJournal, Me.col_ID, pResponsibleUserID, pQuantity, lClinicMaterialTotal, lPriceEntered, lPriceJournal.tbl_Account2, pDiscount,
                                                 lRandomInteger, pDepartmentID, pEOCRateID, pBillsubRefID, pUseCollectionType, pApplyEOCCharges, pEvent, pOverrideDate, pPriceText, pMacroName))
            End If

            'Medicine
            lClinicMaterialTotal = pUnitPrice.Value * pQuantity

            ' The medicine entry is priced from pUnitPrice (ClinicMedicinePrice when none was
            ' given), and with no discount applied.
            If Not lPriceJournal.tbl_Account1 Is Nothing Then
                If lPriceJournal.tbl_Account1.tbl_TaxGroup Is Nothing Then Throw New InvalidOperationException(ErrorsRes.TaxGroupMissing)
                ' Unlike material and fee, the unit price here is neither zeroed for a quantity of
                ' 0 nor floored at 0.
                tbl_BillSubs.Add(New tbl_BillSub(lPriceJournal, Me.col_ID, pResponsibleUserID, pQuantity, lClinicMaterialTotal, pUnitPrice.Value, lPriceJournal.tbl_Account1, pDiscount,
                                                 lRandomInteger, pDepartmentID, pEOCRateID, pBillsubRefID, pUseCollectionType, pApplyEOCCharges, pEvent, pOverrideDate, pPriceText, pMacroName))
            End If

            'Fee 
            lPriceEntered = 0D
            If pQuantity <> 0 Then
                lPriceEntered = If(lPriceJournal.ClinicFeePrice > 0, lPriceJournal.ClinicFeePrice, 0D)
            End If

            ' Only the fee takes the discount, calculated the same way as in ApplyPriceToBill.
            lClinicMaterialTotal = ((lPriceEntered * (100 - pDiscount)) / 100) * pQuantity

            ' Entries already added stay in tbl_BillSubs if this fee check throws.
            If Not lPriceJournal.tbl_Account Is Nothing Then
                If lPriceJournal.tbl_Account.tbl_TaxGroup Is Nothing Then Throw New InvalidOperationException(ErrorsRes.TaxGroupMissing)
                tbl_BillSubs.Add(New tbl_BillSub(lPriceJournal, Me.col_ID, pResponsibleUserID, pQuantity, lClinicMaterialTotal, lPriceEntered, lPriceJournal.tbl_Account, pDiscount,
                                                 lRandomInteger, pDepartmentID, pEOCRateID, pBillsubRefID, pUseCollectionType, pApplyEOCCharges, pEvent, pOverrideDate, pPriceText, pMacroName))
            End If

        End If

    End Sub
#End Region
End Class
