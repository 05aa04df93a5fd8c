' Converts a requested unit quantity into a billable package quantity from a package's
' multipliers, size, divisibility and pricing unit, and adds a prescription fee to a bill through
' the billing service.
Imports Torritix.Common.DevTypes
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq

Public Class MedicineRepository

    Public Function GetPriceItemQuantityForBillsub(pMedicinePackage As tbl_MedicinePackage, pQuantity As Decimal) As Decimal

        If pMedicinePackage IsNot Nothing Then

            ' Missing multipliers default to 1, so with none set the divisor is just the package
            ' size; a zero size or multiplier makes the decimal division throw.
            Dim mult1 = CDec(pMedicinePackage.col_Multiplier1.GetValueOrDefault(1))
            Dim mult2 = CDec(pMedicinePackage.col_Multiplier2.GetValueOrDefault(1))
            Dim qtyInPackage = CDec(pMedicinePackage.col_PackageSize)
            Dim unitsRequested = pQuantity

            Dim isDivisible = (pMedicinePackage.col_IsDivisible.GetValueOrDefault(0) <> 0)
            Dim pricingUnit = CType(pMedicinePackage.col_PriceUnitEnumID.GetValueOrDefault(PackagePriceType.ВОПАКОВКА), PackagePriceType)
            Select Case pricingUnit

                Case PackagePriceType.ВОПАКОВКА

                    If isDivisible = False Then
                        ' Indivisible packages round up to whole packages, e.g. 25 units with
                        ' multipliers 1 and size 10 gives ceiling(2.5) = 3.
                        Return CInt(Math.Ceiling(unitsRequested / (mult1 * mult2 * qtyInPackage)))
                    Else
                        Return (unitsRequested / (mult1 * mult2 * qtyInPackage))
                    End If

                Case Else

                    If isDivisible = False Then
                        ' Rounds up to whole packages, then scales by 1/(mult1*mult2), e.g. 25
                        ' units, size 10, multipliers 1 and 2: 3 * (10/20) = 1.5.
                        Return (Math.Ceiling(unitsRequested / qtyInPackage) * (qtyInPackage / (mult1 * mult2 * qtyInPackage)))

                    Else
                        Return (unitsRequested / (mult1 * mult2 * qtyInPackage))
                    End If

            End Select

        End If

        ' Without a package the quantity passes through unchanged.
        Return pQuantity

    End Function

    Public Sub ApplyPrescriptionFee(ByVal pJournalId As Integer, ByVal pPrescriptionId As Integer)
        ' The key "PrescriptionFee_" plus the id ties the fee to this prescription.
        BillingService.Instance.ApplyPriceToBill(pJournalId, Torritix.AppConfig.Settings.Clinic.ApplyPrescriptionFee, "PrescriptionFee_" & pPrescriptionId)
    End Sub

End Class
