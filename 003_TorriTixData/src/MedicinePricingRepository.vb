' Creates and removes bill lines (tbl_BillSub rows) for a medicine recorded in a journal entry.
' AddMedicineCharges works out the billed quantity, picks or creates an open bill, and prices the
' medicine package either per unit or through a set of collection price rows. It then adds any
' administration charges and passes every line through InsertBillItem, which looks up tax, applies
' EOC rate adjustments and attaches the line to the bill; one SubmitChanges at the end saves them.
' The fields mLastBill and mBillId carry the chosen bill through one call and are reset
' afterwards. Each line is tagged with an event string made from a prefix and the journal medicine
' id, which RemoveMedicineCharges and UpdateExistingMedicineCharges use to find the lines again.
Imports Torritix.Common.DevTypes
Imports Torritix.Common.Bll
Imports Torritix.AppConfig
Imports Torritix.Security
Imports Torritix.Interop
Imports Torritix.Journal.Bll
Imports DevExpress.XtraEditors
Imports System.Windows.Forms


Public Class MedicinePricingRepository

    Private m_Randomizer As New Random
    Dim mBillId As Integer = -1 ' Should be initialized with bill id, if not -1
    ''' <summary>
    ''' The bill that lines are added to during one AddMedicineCharges call. GetLastOpenBill returns
    ''' it unchanged when it is already set, so the administration charges land on the same bill as
    ''' the medicine lines. The Finally block in AddMedicineCharges resets it to Nothing.
    ''' </summary>
    Dim mLastBill As tbl_Bill = Nothing

    ''' <summary>
    ''' pAppliedDiscount is a percentage, and Nothing is treated as 0. A positive pBillID names the
    ''' bill to use for package pricing. pMacroName is copied onto every line when it is not empty.
    ''' Changes are saved only if the method reaches its final SubmitChanges.
    ''' </summary>
    Public Sub AddMedicineCharges(ByVal pJournalMedicineId As Integer, ByVal pAppliedDiscount As Decimal?, ByVal pMacroName As String, ByVal pBillID As Integer)
        Dim lJournalMedicine As tbl_JournalMedicine = Nothing
        Dim lJournal As tbl_Journal = Nothing
        Dim lMedicinePackage As tbl_MedicinePackage = Nothing

        Dim lEOCRate As EOCRate = Nothing

        Dim rndC As New Random
        ' Random.Next excludes its upper bound, so this gives 1 to 99999. The value is stored as
        ' the price running number on every package line from this call, which groups those lines
        ' together.
        Dim eventVal As Integer = rndC.Next(1, 100000)

        Try
        Using lContext As New TorriTixDataContext()

            ' The id must exist, because the lookups below read members of this row without
            ' checking it.
            lJournalMedicine = lContext.tbl_JournalMedicines.FirstOrDefault(Function(f) f.col_ID = pJournalMedicineId)
            ' Under "se" the package is matched on brand identity with SingleOrDefault, so two
            ' matching packages raise an exception. Other countries take the first match on
            ' product number. If nothing matches, the package stays Nothing: package pricing is
            ' skipped, but administration charges can still be added.
            Select Case Torritix.AppConfig.Settings.Enterprise.CountryCode
                Case "se"
                    'Swedish ppl have per definition the name including the brand in the package.
                    lMedicinePackage = lContext.tbl_MedicinePackages.SingleOrDefault(Function(m) m.col_PackageBrandIdentity = lJournalMedicine.col_NPLPackIdentity)
                Case Else
                    lMedicinePackage = lContext.tbl_MedicinePackages.FirstOrDefault(Function(m) m.col_ProductNumber = lJournalMedicine.col_ProductNumber)
            End Select

            lJournal = lContext.tbl_Journals.FirstOrDefault(Function(j) j.col_ID = lJournalMedicine.col_JournalID)

            Dim lBilledQuantity As Decimal = lJournalMedicine.col_Dosage1.GetValueOrDefault(0)
            ' A missing or zero dosage ends the call before any bill is chosen or created, so
            ' nothing is written.
            If lBilledQuantity = 0 Then Exit Sub

            If pAppliedDiscount Is Nothing Then pAppliedDiscount = 0

            ' The quantity is the product of dosage, treatments per day, number of days and herd
            ' size. For example, dosage 2, 3 treatments, "5" days and a herd of 4 give 2*3*5*4 =
            ' 120.
            If lJournalMedicine.col_TreatmentsPerDay IsNot Nothing Then
                lBilledQuantity *= lJournalMedicine.col_TreatmentsPerDay.Value
            End If
            ' The number of days is text and is applied only when it parses as a whole number. "5"
            ' multiplies the quantity; "5.5" or an empty value leaves it unchanged.
            If Not String.IsNullOrEmpty(lJournalMedicine.col_NumberOfDays1) AndAlso Integer.TryParse(lJournalMedicine.col_NumberOfDays1, 0) Then lBilledQuantity *= CInt(lJournalMedicine.col_NumberOfDays1)

            ' A herd count of Nothing or 1 leaves the quantity unchanged.
            If lJournal.col_HerdCount > 1 Then lBilledQuantity *= lJournal.col_HerdCount.Value

            ' This prefix plus the journal medicine id becomes the event string on each package
            ' line. RemoveMedicineCharges and UpdateExistingMedicineCharges search for that exact
            ' text.
            Dim vPricingReferal As String = "MedicineAdministeredAtClinic_"

            If lJournal.col_ActiveEOCRateID IsNot Nothing Then
                ' The EOC rate is fetched once here and passed to every InsertBillItem call.
                ' InsertBillItem applies it only to price journals marked EOC susceptible.
                lEOCRate = SchedulerService.Instance.GetEOCRateById(lJournal.col_ActiveEOCRateID.Value)
            End If

            ' Package pricing runs only when a package was found and its price relation is not
            ' None. Unit relations price the package's own price journal; all other relations go
            ' through collection price rows.
            If lMedicinePackage IsNot Nothing AndAlso lMedicinePackage.PackagePriceRelation <> PackagePriceRelation.None Then

                If pBillID > 0 Then
                    ' An id with no matching bill leaves mLastBill as Nothing, and a new bill is
                    ' then created below.
                    mLastBill = lContext.tbl_Bills.Where(Function(f) f.col_ID = pBillID).FirstOrDefault()
                Else
                    ' Open bills are looked up for the animal's customer and the current user's
                    ' account client, on the journal date or today when the journal has none.
                    Dim openBills = BillDataSet.GetCustomersOpenBillIDs(lJournal.tbl_Animal.col_CustomerID, User.AccountClientId, If(lJournal.col_Date, DateAndTime.Now))

                    If openBills.Any Then
                        Dim answer As DialogResult = DialogResult.None
                        Dim vBillID As Integer

                        ' When the setting asks for a bill, the user chooses one. Any answer other
                        ' than OK leaves mLastBill as Nothing, so a new bill is created instead of
                        ' using an existing open one. Without the setting, the first open bill id
                        ' is used.
                        If Torritix.AppConfig.Settings.Clinic.IsAskingForOpenBill Then
                            Interfaces.Main.AskUserForBill(lJournal.tbl_Animal.col_CustomerID, answer, vBillID, If(lJournal.col_Date, DateAndTime.Now))
                            If answer = Windows.Forms.DialogResult.OK Then
                                mLastBill = lContext.tbl_Bills.First(Function(f) f.col_ID = vBillID)
                            End If
                        Else
                            mLastBill = lContext.tbl_Bills.First(Function(f) f.col_ID = openBills(0))
                        End If
                    End If
                End If

                ' Reached when no bill was given, none was open, or the user declined.
                ' CreateNewBill saves the new bill at once, so it stays saved even if a later step
                ' fails.
                If mLastBill Is Nothing Then
                    Dim vCust As tbl_AccountClient = lContext.tbl_AccountClients.FirstOrDefault(Function(a) a.col_ID = User.AccountClientId)
                    mLastBill = CreateNewBill(lJournal.tbl_Animal.col_CustomerID, vCust, lContext, lJournal)
                End If

                ' Unit relation: the package's own price journal is priced against the computed
                ' quantity.
                If lMedicinePackage.PackagePriceRelation = PackagePriceRelation.Unit Then
                    Dim pricingJournal As tbl_PriceJournal = lMedicinePackage.tbl_PriceJournal
                    ' With discrete prices, one line is written per package. Without them,
                    ' separate medicine, material and fee lines are written.
                    If Torritix.AppConfig.Settings.Enterprise.UseDiscretePrices Then
                        Dim vBillableAmount As Decimal
                        Dim vBillableQuantity As Decimal
                        Dim vAccount As tbl_Account = pricingJournal.tbl_Account2

                        ' In this branch vBillableQuantity holds a unit price, not a quantity.
                        If Torritix.AppConfig.Settings.Enterprise.CountryCode = "dk" AndAlso lJournalMedicine.IsHandedOutToCustomer Then
                            ' This exit also skips the administration charges and the final
                            ' SubmitChanges, so no lines from this call are saved.
                            If pricingJournal.col_PurchasingPrice Is Nothing Then Exit Sub
                            Dim vPurchasingPrice As Decimal = pricingJournal.col_PurchasingPrice.Value
                            If pricingJournal.AccountTypeEnumMaterials = AccountKey.Medicin Then
                                If Settings.Enterprise.MedicineQuantityDisplayInUnits Then
                                    ' The purchasing price is spread over the package's smallest
                                    ' units. For example, price 200 with multipliers 1 and 1 and
                                    ' package size 10 gives 20 per unit.
                                    vBillableQuantity = vPurchasingPrice / (lMedicinePackage.col_Multiplier1.GetValueOrDefault(1) * lMedicinePackage.col_Multiplier2.GetValueOrDefault(1) * lMedicinePackage.col_PackageSize)
                                Else
                                    ' Only distribution units 0, 1 and 2 are handled. Any other
                                    ' value leaves vBillableQuantity at 0. A package that is not
                                    ' divisible is billed at the full purchasing price.
                                    If lMedicinePackage.col_IsDivisible.GetValueOrDefault(1) <> 0 Then
                                        Select Case lMedicinePackage.col_DistributionUnit
                                            Case 0 'Piece
                                                vBillableQuantity = vPurchasingPrice / (lMedicinePackage.col_Multiplier1.GetValueOrDefault(1) * lMedicinePackage.col_Multiplier2.GetValueOrDefault(1) * lMedicinePackage.col_PackageSize)

                                            Case 1
                                                vBillableQuantity = vPurchasingPrice / (lMedicinePackage.col_Multiplier1.GetValueOrDefault(1) * lMedicinePackage.col_Multiplier2.GetValueOrDefault(1))
                                            Case 2 'KG or LITER package

                                                vBillableQuantity = vPurchasingPrice / (lMedicinePackage.col_Multiplier2.GetValueOrDefault(1))
                                        End Select

                                    Else
                                        vBillableQuantity = vPurchasingPrice
                                    End If
                                End If
                                ' Only medicine accounts convert the quantity through the
                                ' package's distribution unit. Other accounts keep the
                                ' dosage-based quantity.
                                lBilledQuantity = lMedicinePackage.GetBillQuantityBasedOnDistributionUnit(lBilledQuantity)
                            Else
                                vBillableQuantity = pricingJournal.col_PurchasingPrice.Value
                            End If
                            'unit price always excluding tax and fee
                            Dim vCheckMarkup As Decimal = Settings.Enterprise.MedicinePriceMarkup

                            ' The markup is a percentage added to the unit price before the
                            ' discount. For example, 20 with a 25 markup gives 25; with 4 units
                            ' and a 10 discount the amount is 25*4*0.9 = 90.
                            vBillableQuantity = vBillableQuantity * (100 + vCheckMarkup) / 100
                            vBillableAmount = vBillableQuantity * lBilledQuantity * (1 - pAppliedDiscount.Value / 100)

                        Else

                            ' The total clinic price is scaled up according to how medicines are
                            ' priced. Divisible packages then divide it back down by the price
                            ' unit below.
                            Dim vClinicPrice_MustBeCorrected As Decimal = pricingJournal.ClinicPriceTotal
                            Select Case Torritix.AppConfig.Settings.Enterprise.MedicinesArePricedBy
                                Case Enums.MedicinesPricedBy.Piece 'Not linked to PriceUnit but the one set as PackageQuantityUnit'
                                    vClinicPrice_MustBeCorrected *= lMedicinePackage.col_Multiplier1.GetValueOrDefault(1) * lMedicinePackage.col_Multiplier2.GetValueOrDefault(1)
                                Case Enums.MedicinesPricedBy.Package 'Not linked to PriceUnit but the one set as PackageQuantityUnit'
                                    vClinicPrice_MustBeCorrected *= lMedicinePackage.col_Multiplier1.GetValueOrDefault(1) * lMedicinePackage.col_Multiplier2.GetValueOrDefault(1) * lMedicinePackage.col_PackageSize

                            End Select

                            vAccount = pricingJournal.tbl_Account2
                            vBillableAmount = vBillableQuantity * lBilledQuantity

                            ' Medicine accounts derive the unit price from the scaled clinic price
                            ' and convert the quantity. Other accounts use the material price and
                            ' keep the quantity unchanged.
                            If pricingJournal.AccountTypeEnumMaterials = AccountKey.Medicin Then
                                If lMedicinePackage.col_IsDivisible.GetValueOrDefault(1) <> 0 Then
                                    ' Only price unit ids 510 and 511 set a unit price here. Any
                                    ' other id leaves it at 0.
                                    If lMedicinePackage.col_PriceUnitEnumID.Value = 510 Then
                                        ' With Package pricing, a clinic price of 5, multipliers 2
                                        ' and 1 and package size 10 scale to 100. Id 511 divides
                                        ' that by 20, giving back 5; id 510 divides it by 2,
                                        ' giving 50.
                                        vBillableQuantity = vClinicPrice_MustBeCorrected / (lMedicinePackage.col_Multiplier1.GetValueOrDefault(1) * lMedicinePackage.col_Multiplier2.GetValueOrDefault(1))

                                    ElseIf lMedicinePackage.col_PriceUnitEnumID.Value = 511 Then

                                        vBillableQuantity = vClinicPrice_MustBeCorrected / (lMedicinePackage.col_Multiplier1.GetValueOrDefault(1) * lMedicinePackage.col_Multiplier2.GetValueOrDefault(1) * lMedicinePackage.col_PackageSize)

                                    End If
                                Else
                                    vBillableQuantity = vClinicPrice_MustBeCorrected
                                End If
                                lBilledQuantity = lMedicinePackage.GetBillQuantityBasedOnAppliedDosage(lBilledQuantity)
                                ' The discount is a percentage taken off the line amount.
                                vBillableAmount = vBillableQuantity * lBilledQuantity * (1 - pAppliedDiscount.Value / 100)
                            Else

                                vBillableQuantity = pricingJournal.ClinicMaterialPrice
                                vBillableAmount = vBillableQuantity * lBilledQuantity * (1 - pAppliedDiscount.Value / 100)
                            End If

                        End If
                        ' vAccount is the price journal's second account (tbl_Account2) whichever
                        ' branch set the amount.
                        InsertBillItem(mLastBill, lMedicinePackage.tbl_PriceJournal, lJournalMedicine, lBilledQuantity, vBillableAmount, vBillableQuantity, vAccount, pAppliedDiscount.Value, eventVal, lJournal.col_DepartmentID, vPricingReferal, lEOCRate, pMacroName)
                    Else 'Not Wholehog
                        ' Without discrete prices, up to three lines are written: medicine on
                        ' tbl_Account1, material on tbl_Account2 and fee on tbl_Account.
                        ' InsertBillItem drops any line whose quantity or amount is 0.
                        Dim vModifiedPackageUnitPrice As Decimal = pricingJournal.ClinicMedicinePrice
                        Dim vMaterialPrice As Decimal = 0
                        Select Case Torritix.AppConfig.Settings.Enterprise.MedicinesArePricedBy
                            Case Enums.MedicinesPricedBy.Piece 'Not linked to PriceUnit but the one set as PackageQuantityUnit'
                                vModifiedPackageUnitPrice *= lMedicinePackage.col_Multiplier1.GetValueOrDefault(1) * lMedicinePackage.col_Multiplier2.GetValueOrDefault(1)
                            Case Enums.MedicinesPricedBy.Package 'Not linked to PriceUnit but the one set as PackageQuantityUnit'
                                vModifiedPackageUnitPrice *= lMedicinePackage.col_Multiplier1.GetValueOrDefault(1) * lMedicinePackage.col_Multiplier2.GetValueOrDefault(1) * lMedicinePackage.col_PackageSize
                        End Select

                        'Medicines are always listed by Piece or Package
                        If lMedicinePackage.col_IsDivisible.GetValueOrDefault(1) <> 0 Then
                            ' The same price-unit rule applies here: ids 510 and 511 divide by
                            ' different products of the package multipliers. Any other id leaves
                            ' the material price at 0, and the line is then skipped.
                            If lMedicinePackage.col_PriceUnitEnumID.Value = 510 Then
                                vMaterialPrice = vModifiedPackageUnitPrice / (lMedicinePackage.col_Multiplier1.GetValueOrDefault(1) * lMedicinePackage.col_Multiplier2.GetValueOrDefault(1))

                            ElseIf lMedicinePackage.col_PriceUnitEnumID.Value = 511 Then

                                vMaterialPrice = vModifiedPackageUnitPrice / (lMedicinePackage.col_Multiplier1.GetValueOrDefault(1) * lMedicinePackage.col_Multiplier2.GetValueOrDefault(1) * lMedicinePackage.col_PackageSize)

                            End If


                        Else
                            vMaterialPrice = vModifiedPackageUnitPrice
                        End If
                        ' Determine all vars'
                        Dim vAccountMedicine As tbl_Account = pricingJournal.tbl_Account1 'Medicine
                        Dim vBillableAmount As Decimal

                        ' The quantity is converted once here and the same value is used for all
                        ' three lines.
                        lBilledQuantity = lMedicinePackage.GetBillQuantityBasedOnAppliedDosage(lBilledQuantity)

                        vBillableAmount = vMaterialPrice * lBilledQuantity

                        ' The medicine line carries no discount; only the fee line below applies
                        ' pAppliedDiscount.
                        InsertBillItem(mLastBill, lMedicinePackage.tbl_PriceJournal, lJournalMedicine, lBilledQuantity, vBillableAmount, vMaterialPrice, vAccountMedicine, 0, eventVal, lJournal.col_DepartmentID, vPricingReferal, lEOCRate, pMacroName)

                        'Material
                        If lBilledQuantity <> 0 Then vMaterialPrice = If(pricingJournal.ClinicMaterialPrice > 0, pricingJournal.ClinicMaterialPrice, 0) / lBilledQuantity
                        ' The line above divides the whole material price (negative values count
                        ' as 0) by the quantity, so the line totals exactly that price. For
                        ' example, 30 over 6 units gives 5 each and an amount of 30. A zero
                        ' quantity keeps the previous unit price, but InsertBillItem skips the
                        ' line.
                        Dim vAccountMaterial As tbl_Account = pricingJournal.tbl_Account2
                        vBillableAmount = vMaterialPrice * lBilledQuantity
                        InsertBillItem(mLastBill, lMedicinePackage.tbl_PriceJournal, lJournalMedicine, lBilledQuantity, vBillableAmount, vMaterialPrice, vAccountMaterial, 0, eventVal, lJournal.col_DepartmentID, vPricingReferal, lEOCRate, pMacroName)

                        'Fee
                        If lBilledQuantity <> 0 Then vMaterialPrice = If(pricingJournal.ClinicFeePrice > 0, pricingJournal.ClinicFeePrice, 0) / lBilledQuantity
                        Dim vAccount As tbl_Account = pricingJournal.tbl_Account
                        ' The fee is spread the same way and then discounted. For example, a fee
                        ' of 12 over 4 units gives 3 each; with a 25 discount the amount is
                        ' 3*0.75*4 = 9.
                        vBillableAmount = (vMaterialPrice * (100 - pAppliedDiscount.Value) / 100) * lBilledQuantity
                        InsertBillItem(mLastBill, lMedicinePackage.tbl_PriceJournal, lJournalMedicine, lBilledQuantity, vBillableAmount, vMaterialPrice, vAccount, pAppliedDiscount.Value, eventVal, lJournal.col_DepartmentID, vPricingReferal, lEOCRate, pMacroName)

                    End If

                Else
                    ' Collection relation: every price row in the package's collection journal
                    ' becomes its own set of lines. The package's CollectionJournalID must be
                    ' present for the CInt conversion.
                    Dim lCollectionJournalPrices As List(Of tbl_CollectionJournalPrice) = lContext.tbl_CollectionJournalPrices.Where(Function(f) f.col_CollectionJournalID = CInt(lMedicinePackage.col_CollectionJournalID)).ToList
                    ' The dosage-based quantity is kept here because the conversions below
                    ' overwrite lBilledQuantity.
                    Dim lDosageQuantity As Decimal = lBilledQuantity
                    For Each lCollectionJournalPrice As tbl_CollectionJournalPrice In lCollectionJournalPrices
                        ' Each row starts again from the unconverted quantity. Without this reset,
                        ' a second row would convert an already converted value.
                        lBilledQuantity = lDosageQuantity
                        Dim lMedicineDiscountPercent As Decimal = 0
                        Dim lEquipmentDiscountPercent As Decimal = 0
                        Dim lCollectionDiscountPercent As Decimal = 0

                        Dim vNumber As Decimal = 1

                        ' The adjustments are percentages and default to 0. vNumber multiplies
                        ' each row's amount and defaults to 1.
                        lMedicineDiscountPercent = lCollectionJournalPrice.col_MedicinePriceAdjustment.GetValueOrDefault(0)
                        lEquipmentDiscountPercent = lCollectionJournalPrice.col_EquipmentPriceAdjustment.GetValueOrDefault(0)
                        lCollectionDiscountPercent = lCollectionJournalPrice.col_DiscountPercent.GetValueOrDefault(0)
                        vNumber = lCollectionJournalPrice.col_Number.GetValueOrDefault(1)

                        Dim oTblPriceJournal As tbl_PriceJournal = lCollectionJournalPrice.tbl_PriceJournal
                        'Used to claculate with 1 postion instead of 3 as before. Purchaseprices are connected to collection so not possible to input seperatly for exampe package prices
                        Dim vNewBillUnitPrice As Decimal = 0

                        ' With discrete prices, each row gives one line on tbl_Account2, carrying
                        ' the row's equipment adjustment as its discount.
                        If Torritix.AppConfig.Settings.Enterprise.UseDiscretePrices Then 'Below only for Medicine and Material
                            Dim vClinicPrice_MustBeCorrected As Decimal = oTblPriceJournal.ClinicPriceTotal
                            Select Case Torritix.AppConfig.Settings.Enterprise.MedicinesArePricedBy
                                Case Enums.MedicinesPricedBy.Piece 'Not linked to PriceUnit but the one set as PackageQuantityUnit'
                                    vClinicPrice_MustBeCorrected *= lMedicinePackage.col_Multiplier1.GetValueOrDefault(1) * lMedicinePackage.col_Multiplier2.GetValueOrDefault(1)
                                Case Enums.MedicinesPricedBy.Package 'Not linked to PriceUnit but the one set as PackageQuantityUnit'
                                    vClinicPrice_MustBeCorrected *= lMedicinePackage.col_Multiplier1.GetValueOrDefault(1) * lMedicinePackage.col_Multiplier2.GetValueOrDefault(1) * lMedicinePackage.col_PackageSize



                            End Select

                            Dim vAccount As tbl_Account = oTblPriceJournal.tbl_Account2
                            Dim vAccountDiscount As Decimal = lEquipmentDiscountPercent

                            Dim vAmount As Decimal = vNewBillUnitPrice * lBilledQuantity

                            ' Medicine accounts use the scaled clinic price and the converted
                            ' quantity. Other accounts use the material price, with vNumber as the
                            ' quantity.
                            If oTblPriceJournal.AccountTypeEnumMaterials = AccountKey.Medicin Then

                                If lMedicinePackage.col_IsDivisible.GetValueOrDefault(1) <> 0 Then
                                    If lMedicinePackage.col_PriceUnitEnumID.Value = 510 Then
                                        vNewBillUnitPrice = vClinicPrice_MustBeCorrected / (lMedicinePackage.col_Multiplier1.GetValueOrDefault(1) * lMedicinePackage.col_Multiplier2.GetValueOrDefault(1))

                                    ElseIf lMedicinePackage.col_PriceUnitEnumID.Value = 511 Then

                                        vNewBillUnitPrice = vClinicPrice_MustBeCorrected / (lMedicinePackage.col_Multiplier1.GetValueOrDefault(1) * lMedicinePackage.col_Multiplier2.GetValueOrDefault(1) * lMedicinePackage.col_PackageSize)

                                    End If
                                Else
                                    vNewBillUnitPrice = vClinicPrice_MustBeCorrected
                                End If
                                ' The converted quantity replaces lBilledQuantity. Each
                                ' collection row in this loop starts again from the dosage
                                ' quantity.
                                lBilledQuantity = lMedicinePackage.GetBillQuantityBasedOnAppliedDosage(lBilledQuantity)
                                ' The equipment adjustment is stored on the line here but not
                                ' subtracted from this amount.
                                vAmount = vNewBillUnitPrice * lBilledQuantity * vNumber
                            Else
                                vNewBillUnitPrice = oTblPriceJournal.ClinicMaterialPrice
                                lBilledQuantity = vNumber
                                ' Example: a material price of 40, a 10 adjustment and a number of
                                ' 2 give 36*2 = 72.
                                vAmount = (vNewBillUnitPrice * (100 - vAccountDiscount) / 100) * lBilledQuantity
                            End If

                            InsertBillItem(mLastBill, oTblPriceJournal, lJournalMedicine, lBilledQuantity, vAmount, vNewBillUnitPrice, vAccount, vAccountDiscount, eventVal, lJournal.col_DepartmentID, vPricingReferal, lEOCRate, pMacroName)
                        Else
                            'MEDICINE
                            Dim vModifiedPackageUnitPrice As Decimal = oTblPriceJournal.ClinicMedicinePrice
                            ' Same scaling by pricing mode as the unit branch, applied to the
                            ' row's medicine price.
                            Select Case Torritix.AppConfig.Settings.Enterprise.MedicinesArePricedBy
                                Case Enums.MedicinesPricedBy.Piece 'Not linked to PriceUnit but the one set as PackageQuantityUnit'
                                    vModifiedPackageUnitPrice *= lMedicinePackage.col_Multiplier1.GetValueOrDefault(1) * lMedicinePackage.col_Multiplier2.GetValueOrDefault(1)
                                Case Enums.MedicinesPricedBy.Package 'Not linked to PriceUnit but the one set as PackageQuantityUnit'
                                    vModifiedPackageUnitPrice *= lMedicinePackage.col_Multiplier1.GetValueOrDefault(1) * lMedicinePackage.col_Multiplier2.GetValueOrDefault(1) * lMedicinePackage.col_PackageSize

                            End Select
                            If lMedicinePackage.col_IsDivisible.GetValueOrDefault(1) <> 0 Then
                                If lMedicinePackage.col_PriceUnitEnumID.Value = 510 Then
                                    vNewBillUnitPrice = vModifiedPackageUnitPrice / (lMedicinePackage.col_Multiplier1.GetValueOrDefault(1) * lMedicinePackage.col_Multiplier2.GetValueOrDefault(1))

                                ElseIf lMedicinePackage.col_PriceUnitEnumID.Value = 511 Then

                                    vNewBillUnitPrice = vModifiedPackageUnitPrice / (lMedicinePackage.col_Multiplier1.GetValueOrDefault(1) * lMedicinePackage.col_Multiplier2.GetValueOrDefault(1) * lMedicinePackage.col_PackageSize)

                                End If
                            Else
                                vNewBillUnitPrice = vModifiedPackageUnitPrice
                            End If
                            ' The medicine line uses tbl_Account1 and the row's medicine
                            ' adjustment.
                            Dim vAccount As tbl_Account = oTblPriceJournal.tbl_Account1
                            Dim vAccountDiscount As Decimal = lMedicineDiscountPercent

                            lBilledQuantity = lMedicinePackage.GetBillQuantityBasedOnAppliedDosage(lBilledQuantity)

                            ' Example: a unit price of 8 for 5 units with a 20 adjustment and a
                            ' number of 2 gives 40*0.8*2 = 64.
                            Dim vAmount As Decimal = ((vNewBillUnitPrice * lBilledQuantity) * (100 - vAccountDiscount) / 100) * vNumber

                            InsertBillItem(mLastBill, oTblPriceJournal, lJournalMedicine, lBilledQuantity, vAmount, vNewBillUnitPrice, vAccount, vAccountDiscount, eventVal, lJournal.col_DepartmentID, vPricingReferal, lEOCRate, pMacroName)

                            'MATERIAL
                            If lBilledQuantity <> 0 Then vNewBillUnitPrice = (If(oTblPriceJournal.ClinicMaterialPrice > 0, oTblPriceJournal.ClinicMaterialPrice, 0) / lBilledQuantity)
                            ' The material price is spread over the converted quantity and
                            ' multiplied by vNumber. For example, 30 over 6 units with a number of
                            ' 2 gives a unit price of 5 and an amount of 60.
                            vAccount = oTblPriceJournal.tbl_Account2
                            vAccountDiscount = 0
                            vAmount = (((vNewBillUnitPrice * lBilledQuantity) * (100 - vAccountDiscount) / 100) * vNumber)

                            InsertBillItem(mLastBill, oTblPriceJournal, lJournalMedicine, lBilledQuantity, vAmount, vNewBillUnitPrice, vAccount, vAccountDiscount, eventVal, lJournal.col_DepartmentID, vPricingReferal, lEOCRate, pMacroName)

                            'FEE
                            If lBilledQuantity <> 0 Then vNewBillUnitPrice = (If(oTblPriceJournal.ClinicFeePrice > 0, oTblPriceJournal.ClinicFeePrice, 0) / lBilledQuantity)
                            ' The collection fee line carries no discount, unlike the fee line in
                            ' the unit branch.
                            vAccount = oTblPriceJournal.tbl_Account
                            vAccountDiscount = 0
                            vAmount = (((vNewBillUnitPrice * lBilledQuantity) * (100 - vAccountDiscount) / 100) * vNumber)

                            InsertBillItem(mLastBill, oTblPriceJournal, lJournalMedicine, lBilledQuantity, vAmount, vNewBillUnitPrice, vAccount, vAccountDiscount, eventVal, lJournal.col_DepartmentID, vPricingReferal, lEOCRate, pMacroName)


                        End If

                    Next
                End If
            End If

            ' Administration lines use a different prefix, so they can be told apart from package
            ' lines while still being found by RemoveMedicineCharges.
            vPricingReferal = "MedicineAdministrationCharges_"

            ' Administration charges are added only when the journal medicine has an
            ' administration record with a price journal. This does not depend on package pricing
            ' having run.
            If lJournalMedicine.tbl_MedicineAdmin IsNot Nothing AndAlso lJournalMedicine.tbl_MedicineAdmin.tbl_PriceJournal IsNot Nothing Then

                ' A positive mBillId takes priority over the bill chosen for the package lines.
                If Me.mBillId > 0 Then
                    mLastBill = lContext.tbl_Bills.Where(Function(f) f.col_ID = Me.mBillId).FirstOrDefault()
                End If

                ' If package pricing already set mLastBill, the administration lines go on that
                ' bill. Otherwise GetLastOpenBill finds or creates one.
                If mLastBill Is Nothing Then mLastBill = GetLastOpenBill(lJournal, lContext)

                Dim rnd As New Random
                ' A separate running number for the administration lines, so they are not grouped
                ' with the package lines.
                Dim smallEvent As Integer = rnd.Next(1, 100000)

                Dim lPriceJournal As tbl_PriceJournal = lJournalMedicine.tbl_MedicineAdmin.tbl_PriceJournal

                ' With discrete prices there is one line for the total clinic price. Otherwise
                ' there are three lines for material, medicine and fee. Each line has quantity 1
                ' and an amount equal to its price.
                If Torritix.AppConfig.Settings.Enterprise.UseDiscretePrices Then


                    Dim vClinicPrice As Decimal = lPriceJournal.ClinicPriceTotal
                    Dim vAccount As tbl_Account = lPriceJournal.tbl_Account2

                    Dim vAmountToBeBill As Decimal = 1
                    Dim vAmount As Decimal = vClinicPrice

                    InsertBillItem(mLastBill, lPriceJournal, lJournalMedicine, vAmountToBeBill, vAmount, vClinicPrice, vAccount, 0, smallEvent, lJournal.col_DepartmentID, vPricingReferal, lEOCRate, pMacroName)

                Else

                    'Material
                    Dim vClinicPrice As Decimal = lPriceJournal.ClinicMaterialPrice
                    Dim vAccount As tbl_Account = lPriceJournal.tbl_Account2

                    Dim vAmountToBeBill As Decimal = 1
                    Dim vAmount As Decimal = vClinicPrice

                    ' Without discrete prices, InsertBillItem skips any of these three lines whose
                    ' price is 0.
                    InsertBillItem(mLastBill, lPriceJournal, lJournalMedicine, vAmountToBeBill, vAmount, vClinicPrice, vAccount, 0, smallEvent, lJournal.col_DepartmentID, vPricingReferal, lEOCRate, pMacroName)

                    'Medicine
                    vClinicPrice = lPriceJournal.ClinicMedicinePrice
                    vAccount = lPriceJournal.tbl_Account1

                    vAmountToBeBill = 1
                    vAmount = vClinicPrice

                    InsertBillItem(mLastBill, lPriceJournal, lJournalMedicine, vAmountToBeBill, vAmount, vClinicPrice, vAccount, 0, smallEvent, lJournal.col_DepartmentID, vPricingReferal, lEOCRate, pMacroName)

                    'Fee
                    vClinicPrice = lPriceJournal.ClinicFeePrice
                    vAccount = lPriceJournal.tbl_Account

                    vAmountToBeBill = 1
                    vAmount = vClinicPrice

                    InsertBillItem(mLastBill, lPriceJournal, lJournalMedicine, vAmountToBeBill, vAmount, vClinicPrice, vAccount, 0, smallEvent, lJournal.col_DepartmentID, vPricingReferal, lEOCRate, pMacroName)

                End If

            End If


            ' Every line was added to a bill tracked by lContext, so this single call saves all
            ' lines from this call together.
            lContext.SubmitChanges()
        End Using
        Finally
            ' Reset so the next call does not reuse this bill. This also runs after an Exit Sub
            ' or an exception above.
            mLastBill = Nothing
            mBillId = -1
        End Try

    End Sub

    ''' <summary>
    ''' Finds the tax group period valid now: it started strictly before now and has no end or ends
    ''' after now. If several match, the first in the collection is used. A missing period raises an
    ''' exception; a missing tax account is returned as Nothing for the caller to check.
    ''' </summary>
    Private Sub SetTaxRateAndAccount(vAccount As tbl_Account, ByRef vTaxRate As Decimal, ByRef vTaxAccount As tbl_Account)
        Dim vTaxGroupPeriod As tbl_TaxGroupPeriod = vAccount.tbl_TaxGroup.tbl_TaxGroupPeriods.FirstOrDefault(Function(t) t.col_ValidFrom < DateAndTime.Now AndAlso (t.col_ValidTo Is Nothing OrElse t.col_ValidTo.Value > DateAndTime.Now))
        If vTaxGroupPeriod Is Nothing Then Throw New InvalidOperationException(String.Format(Common.Resources.ErrorsRes.TaxGroupPeriodMissing, vAccount.col_Number & " " & vAccount.col_Name))
        vTaxAccount = vAccount.tbl_TaxGroup.tbl_Accounts.FirstOrDefault(Function(t) t.col_AccountKeyEnumID = AccountKey.AddedTax)
        vTaxRate = vTaxGroupPeriod.col_Rate
    End Sub

    ''' <summary>
    ''' Builds one bill line and attaches it to pLatestOpenBill; nothing is saved here. pEvent is
    ''' the prefix for the line's event text, and pPriceRunningNumber groups lines that belong
    ''' together.
    ''' </summary>
    Private Sub InsertBillItem(pLatestOpenBill As tbl_Bill, ByVal pTblPriceJournal As tbl_PriceJournal, pJournalMedicine As tbl_JournalMedicine, pQuantity As Decimal, pAmount As Decimal, pUnitPrice As Decimal, pAccount As tbl_Account, pDiscount As Decimal, pPriceRunningNumber As Integer, ByVal pDepartmentID As Integer, ByVal pEvent As String, ByVal pEOCRate As EOCRate, ByVal pMacroName As String)
        ' Without discrete prices, lines with zero quantity or amount are dropped. With discrete
        ' prices, they are still written.
        If Not Settings.Enterprise.UseDiscretePrices AndAlso (pQuantity = 0 OrElse pAmount = 0) Then Exit Sub

        Dim lBillSub As tbl_BillSub = Nothing

        ' The account and its tax group must exist before tax can be looked up; otherwise the line
        ' is rejected with an exception.
        If pAccount Is Nothing Then Throw New InvalidOperationException(Common.Resources.ErrorsRes.AccountMedicineRequired)
        If pAccount.tbl_TaxGroup Is Nothing Then Throw New InvalidOperationException(Common.Resources.ErrorsRes.TaxGroupMissing)


        Dim vTaxRate As Decimal = 0
        Dim vTaxAccount As tbl_Account = Nothing

        SetTaxRateAndAccount(pAccount, vTaxRate, vTaxAccount)

        If vTaxAccount Is Nothing Then Throw New InvalidOperationException(Common.Resources.ErrorsRes.TaxAccountMissing)

        lBillSub = New tbl_BillSub
        lBillSub.col_CollectionTypeEnumID = 1
        lBillSub.col_RefID = pJournalMedicine.col_JournalID
        lBillSub.tbl_Bill = pLatestOpenBill
        lBillSub.col_AccountKeyEnumID = pAccount.col_AccountKeyEnumID
        lBillSub.col_AccountName = pAccount.col_Name
        lBillSub.col_AccountNo = pAccount.col_Number
        lBillSub.col_AccountUserID = User.UserId
        lBillSub.col_DebitCreditEnumID = 2
        lBillSub.col_DepartmentID = pDepartmentID


        ' The line date is the visit date only for a visit that was not generated automatically.
        ' In every other case it is the current time.
        If pJournalMedicine.tbl_Journal.tbl_Visit IsNot Nothing Then
            If Not pJournalMedicine.tbl_Journal.tbl_Visit.col_IsAutoGenerated Then
                lBillSub.col_RDate = pJournalMedicine.tbl_Journal.tbl_Visit.col_Date
            Else
                lBillSub.col_RDate = DateAndTime.Now
            End If
        Else
            lBillSub.col_RDate = DateAndTime.Now
        End If
        lBillSub.col_Text = pTblPriceJournal.col_PriceText
        ' The bill text is preferred for the item. The price text is used when the bill text is
        ' empty.
        If Not String.IsNullOrEmpty(pTblPriceJournal.col_BillText) Then
            lBillSub.col_Item = pTblPriceJournal.col_BillText
        Else
            lBillSub.col_Item = pTblPriceJournal.col_PriceText
        End If

        lBillSub.col_UserID = User.UserId
        lBillSub.col_PriceCode = pTblPriceJournal.col_PriceCode
        lBillSub.col_PriceJournalID = pTblPriceJournal.col_ID
        lBillSub.col_PriceRunningNumber = pPriceRunningNumber
        lBillSub.col_TaxRate = vTaxRate
        lBillSub.col_TaxAccountName = vTaxAccount.col_Name
        lBillSub.col_TaxAccountNumber = vTaxAccount.col_Number
        ' Reading .Value assumes the account's TaxGroupID is set, which matches the tax group
        ' already checked above.
        lBillSub.col_TaxCode = pAccount.col_TaxGroupID.Value.ToString
        lBillSub.col_DiscountPercent = pDiscount
        lBillSub.col_Number = pQuantity
        lBillSub.col_Amount = pAmount
        lBillSub.col_UnitPrice = pUnitPrice

        If pTblPriceJournal.tbl_PriceGroup IsNot Nothing Then
            lBillSub.col_PriceGroupID = pTblPriceJournal.col_PriceGroupID
            lBillSub.col_PriceGroup = pTblPriceJournal.tbl_PriceGroup.col_PriceGroup
        End If

        ' For example, the prefix "MedicineAdministeredAtClinic_" with journal medicine id 57
        ' gives "MedicineAdministeredAtClinic_57". The lookups in RemoveMedicineCharges and
        ' UpdateExistingMedicineCharges depend on this exact format.
        lBillSub.col_Event = pEvent & pJournalMedicine.col_ID.ToString

        If Not String.IsNullOrEmpty(pMacroName) Then lBillSub.col_MacroName = pMacroName

        ' The EOC adjustment runs after amount and unit price are set, so it can replace them.
        If pTblPriceJournal.col_IsEOCSusceptible AndAlso pEOCRate IsNot Nothing Then
            ApplyEOCRates(lBillSub, pEOCRate, pQuantity)
        End If

        lBillSub.col_AdministratedByEnumID = pJournalMedicine.col_AdministratedByEnumID

        ' The line reaches the database only when the caller's context submits, because the bill
        ' is tracked by that context.
        pLatestOpenBill.tbl_BillSubs.Add(lBillSub)


    End Sub

    ''' <summary>
    ''' Adjusts a line's price by the EOC percentage and records which rate was applied. Lines the
    ''' rate does not apply to keep col_AppliedEOCRate as Nothing.
    ''' </summary>
    Private Sub ApplyEOCRates(pBillSub As tbl_BillSub, pEOCRate As EOCRate, pQuantity As Decimal)

        Dim lProceed As Boolean = False

        pBillSub.col_AppliedEOCRate = Nothing 'for now before applied

        ' With discrete prices, every line is adjusted. Otherwise only lines on a material account
        ' key are adjusted.
        If Settings.Enterprise.UseDiscretePrices Then
            lProceed = True
        Else
            If pBillSub.col_AccountKeyEnumID = AccountKey.Material Then
                lProceed = True

            End If
        End If

        If Not lProceed Then Exit Sub

        If pEOCRate.PricePercentage > 0 Then 'apply price increase
            ' A positive percentage raises the unit price and recomputes the amount. For example,
            ' 20 with +10 becomes 22, and 3 units give 66. Any discount in the earlier amount is
            ' not carried over.
            pBillSub.col_UnitPrice = (pBillSub.col_UnitPrice.Value * (100 + pEOCRate.PricePercentage.Value)) / 100
            pBillSub.col_Amount = pBillSub.col_UnitPrice.Value * pQuantity
        Else
            ' A zero or negative percentage adds to the discount and lowers the amount, leaving
            ' the unit price alone. For example, 20 with -15 adds 15 to the discount, and 3 units
            ' give 17*3 = 51.
            pBillSub.col_DiscountPercent += Math.Abs(pEOCRate.PricePercentage.Value)
            pBillSub.col_UnitPrice = pBillSub.col_UnitPrice
            pBillSub.col_Amount = ((pBillSub.col_UnitPrice.Value * (100 + pEOCRate.PricePercentage.Value)) / 100 * pQuantity)
        End If

        pBillSub.col_AppliedEOCRate = pEOCRate.AppointmentId

    End Sub

    ''' <summary>
    ''' Deletes the package and administration lines for one journal medicine. Lines on bills that
    ''' are not open are kept.
    ''' </summary>
    Public Sub RemoveMedicineCharges(ByVal pJournalMedicineId As Integer, Optional pKeepBillInstance As Boolean = False)


        Using lContext As New TorriTixDataContext

            ' The Or matches lines with either event prefix for this id.
            Dim vExistingBillSubs = lContext.tbl_BillSubs.Where(Function(s) s.col_Event = "MedicineAdministeredAtClinic_" & pJournalMedicineId.ToString() Or s.col_Event = "MedicineAdministrationCharges_" & pJournalMedicineId.ToString())

            If vExistingBillSubs.Any Then

                For Each vBillSub In vExistingBillSubs
                    If vBillSub.tbl_Bill.col_BillStatusEnumID <> BillStatusEnum.Open Then
                    Else
                        lContext.tbl_BillSubs.DeleteOnSubmit(vBillSub)
                    End If
                Next

                ' Saved only when at least one line matched, though that line may have been kept.
                lContext.SubmitChanges()
            End If

        End Using

    End Sub

    ''' <summary>
    ''' Decides whether to rebuild the lines for one journal medicine by removing them and adding
    ''' them again. A medicine with no existing lines is always added.
    ''' </summary>
    Public Sub UpdateExistingMedicineCharges(ByVal pJournalMedicineId As Integer, ByVal pAppliedDiscount As Decimal?, ByVal pMacroName As String, ByVal pBillId As Integer)

        Using lContext As New TorriTixDataContext

            Dim vExistingBillSubs = lContext.tbl_BillSubs.Where(Function(s) s.col_Event = "MedicineAdministeredAtClinic_" & pJournalMedicineId.ToString() Or s.col_Event = "MedicineAdministrationCharges_" & pJournalMedicineId.ToString())

            Dim vJournalMedicine As tbl_JournalMedicine = lContext.tbl_JournalMedicines.Where(Function(f) f.col_ID = pJournalMedicineId).FirstOrDefault()

            Dim vRemoveAndAdd As Boolean = False

            If vExistingBillSubs.Any Then

                ' The loop decides on the first line that settles the question. An open bill means
                ' rebuild. A non-open bill with a change log entry means ask the user. A non-open
                ' bill with no such entry moves on to the next line.
                For Each vBillSub In vExistingBillSubs
                    If vBillSub.tbl_Bill.col_BillStatusEnumID <> BillStatusEnum.Open Then
                        Dim vTimeStamp = DateAndTime.Now
                        ' Only change log entries for dosage or administration changes on this
                        ' journal medicine count.
                        Dim vThisChangeLog As tbl_ChangeLog = lContext.tbl_ChangeLogs.Where(Function(c) c.col_TableName = "tbl_JournalMedicine" And c.col_RowID = pJournalMedicineId And (c.col_ColumnName = "col_Dosage1" Or c.col_ColumnName = "col_MedicineAdminID")).OrderByDescending(Function(f) f.col_ID).FirstOrDefault
                        If vThisChangeLog IsNot Nothing Then
                            Dim lMessage As String = String.Format(Common.Resources.StringsRes.JournalMedicineUpdatesBillNotOpen, vJournalMedicine.col_MedicineName.ToString)
                            ' The default button is No. A Yes rebuilds, but RemoveMedicineCharges
                            ' keeps lines on non-open bills, so new lines are added next to them.
                            If XtraMessageBox.Show(lMessage, My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                vRemoveAndAdd = True
                                Exit For 'If just one line that has a closed or cleared bill user can decide, if wanting for delete & Add'
                            End If

                            Exit For
                        End If

                    Else
                        vRemoveAndAdd = True
                        Exit For 'This In case user wants to delete and change but the bill has been cleared just decide in first loop, if repice can be done
                    End If
                Next
            Else
                vRemoveAndAdd = True
            End If

            If vRemoveAndAdd Then
                ' Remove and add each open their own context; lContext is used here only for the
                ' checks above.
                RemoveMedicineCharges(pJournalMedicineId, True)
                AddMedicineCharges(pJournalMedicineId, pAppliedDiscount, pMacroName, pBillId)
            End If

        End Using

    End Sub

    ''' <summary>
    ''' Passes the call straight to UpdateExistingMedicineCharges.
    ''' </summary>
    Public Sub UpdateMedicineCharges(ByVal pJournalMedicineId As Integer, ByVal pAppliedDiscount As Decimal?, ByVal pMacroName As String, ByVal pBillId As Integer)
        UpdateExistingMedicineCharges(pJournalMedicineId, pAppliedDiscount, pMacroName, pBillId)

    End Sub


    ''' <summary>
    ''' Returns mLastBill when it is already set. Otherwise it searches, in order: open bills linked
    ''' to the journal (highest id first), then the customer's open bills created on the opening
    ''' date, then a new bill. The result is stored in mLastBill.
    ''' </summary>
    Friend Function GetLastOpenBill(pTblJournal As tbl_Journal, pContext As TorriTixDataContext) As tbl_Bill
        Dim vTblJournal = pTblJournal
        Dim vOpeningDate As DateTime = DateTime.Today.Date

        Dim lContext As TorriTixDataContext = pContext

        Dim vBill As tbl_Bill = Nothing
        If mLastBill Is Nothing Then

            vBill = vTblJournal.GetAssociatedBills(pContext).OrderByDescending(Function(b) b.col_ID).FirstOrDefault(Function(b) b.col_BillStatusEnumID = BillStatusEnum.Open)

            If vBill Is Nothing Then
                ' The opening date is the date of a visit that was not generated automatically,
                ' otherwise today. It must equal the bill's created date exactly.
                If vTblJournal.tbl_Visit IsNot Nothing AndAlso Not vTblJournal.tbl_Visit.col_IsAutoGenerated Then
                    vOpeningDate = vTblJournal.tbl_Visit.col_Date.Date
                End If
                vBill = lContext.tbl_Bills.Where(Function(f) (f.col_CustomerID = vTblJournal.tbl_Animal.col_CustomerID) AndAlso f.col_BillStatusEnumID = BillStatusEnum.Open AndAlso f.col_CreatedDate.Date = vOpeningDate).OrderByDescending(Function(f) f.col_ID).FirstOrDefault()
            End If

            If vBill Is Nothing Then

                ' The new bill's account client comes from the responsible user's link for the
                ' journal's department. When no link exists, the current user's account client is
                ' used.
                Dim vUserAccountClient As tbl_UserAccountClient = lContext.tbl_UserAccountClients.FirstOrDefault(Function(a) (a.col_RefUserID = vTblJournal.col_ResponsibleUserID.Value) And a.col_DepartmentID = vTblJournal.col_DepartmentID)
                Dim vCust As tbl_AccountClient = Nothing
                If vUserAccountClient IsNot Nothing Then
                    vCust = vUserAccountClient.tbl_AccountClient
                Else
                    vCust = lContext.tbl_AccountClients.FirstOrDefault(Function(a) a.col_ID = User.AccountClientId)
                End If

                vBill = CreateNewBill(vTblJournal.tbl_Animal.col_CustomerID, vCust, lContext, pTblJournal)
            Else
                ' A found bill is read again by id through the given context, so lines attached to
                ' it are saved by that context.
                vBill = lContext.tbl_Bills.FirstOrDefault(Function(b) b.col_ID = vBill.col_ID)
            End If

            mLastBill = vBill
        End If

        Return mLastBill
    End Function

    ''' <summary>
    ''' Creates an open bill for the customer and saves it at once, separately from any later
    ''' SubmitChanges by the caller.
    ''' </summary>
    Public Function CreateNewBill(ByVal pCustomerId As Integer, pAccountClient As tbl_AccountClient, pContext As TorriTixDataContext, pTblJournal As tbl_Journal) As tbl_Bill
        Dim vBill As New tbl_Bill

        Dim vCust As tbl_AccountClient = pAccountClient

        Dim vCustInfo As tbl_Customer = pContext.tbl_Customers.FirstOrDefault(Function(c) c.col_ID = pCustomerId)

        ' The customer lookup runs first, but a missing account client is reported before a
        ' missing customer.
        If vCust Is Nothing Then Throw New InvalidOperationException(Common.Resources.ErrorsRes.AccountClientNotFound)
        If vCustInfo Is Nothing Then Throw New InvalidOperationException(Common.Resources.ErrorsRes.CustomerNotSelected)

        vBill.tbl_AccountClient = vCust
        vBill.tbl_Customer = vCustInfo
        ' The bill prefix is "O" followed by the account client's prefix.
        vBill.col_BillPrefix = "O" & vCust.col_Prefix
        vBill.col_BillStatusEnumID = BillStatusEnum.Open

        ' The bill year and creation date come from a visit that was not generated automatically,
        ' otherwise from now. GetLastOpenBill later matches on this date.
        If pTblJournal.tbl_Visit IsNot Nothing AndAlso Not pTblJournal.tbl_Visit.col_IsAutoGenerated Then
            vBill.col_BillYear = pTblJournal.tbl_Visit.col_Date.Year
            vBill.col_CreatedDate = pTblJournal.tbl_Visit.col_Date
        Else
            vBill.col_BillYear = DateAndTime.Now.Year
            vBill.col_CreatedDate = DateAndTime.Now

        End If

        vBill.col_UserID = User.UserId

        ' In Sweden, the bill is linked to an active cash register of the same account client. The
        ' register is matched on this computer's name, then on the department name, ignoring case;
        ' if neither matches, no register is set.
        Select Case Settings.Enterprise.CountryCode
            Case "se"
                Dim vActiveCashRegister As tbl_CashRegister = pContext.tbl_CashRegisters.FirstOrDefault(Function(c) c.col_IsActive = True And c.col_ComputerName.ToUpper = Settings.GetComputerNameForCashRegister.ToUpper AndAlso c.col_AccountClientID = vCust.col_ID)
                If vActiveCashRegister Is Nothing Then
                    vActiveCashRegister = pContext.tbl_CashRegisters.FirstOrDefault(Function(c) c.col_IsActive = True And c.col_ComputerName.ToUpper = User.DepartmentName.ToUpper AndAlso c.col_AccountClientID = vCust.col_ID)
                End If
                If vActiveCashRegister IsNot Nothing Then vBill.col_ReceiptWrittenFromCashRegisterID = vActiveCashRegister.col_ID
        End Select


        pContext.tbl_Bills.InsertOnSubmit(vBill)
        pContext.SubmitChanges()

        Return vBill
    End Function

End Class
