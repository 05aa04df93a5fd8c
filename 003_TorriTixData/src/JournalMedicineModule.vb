' Wipes a journal medicine entity in place. The single Clear method sets its medicine, dosage,
' withdrawal-period, delivery, licence and prescription fields, and its related-entity references,
' to Nothing. col_Date is only read, and col_LastTreatmentDate is reseeded from it rather than
' emptied.
Option Explicit On
Option Strict On

Imports Torritix.Common.Bll

Public Module JournalMedicineModule
    ''' <summary>
    ''' The argument must not be Nothing, or the first assignment raises NullReferenceException.
    ''' Assigning Nothing gives each property its type's default: no value for nullable and
    ''' reference types, and 0 or False for plain value types. So the exact result for each field
    ''' depends on how tbl_JournalMedicine declares it.
    ''' </summary>
    Public Sub Clear(ByVal pJournalMedicine As Torritix.Data.tbl_JournalMedicine)
        pJournalMedicine.col_Comment = Nothing
        pJournalMedicine.col_DosageUnit = Nothing
        pJournalMedicine.col_Instructions = Nothing
        pJournalMedicine.col_MedicineAdmin = Nothing
        pJournalMedicine.col_MedicineName = Nothing
        pJournalMedicine.col_Reit = Nothing
        pJournalMedicine.col_SentSDB = Nothing
        pJournalMedicine.col_ExpInterval = Nothing
        pJournalMedicine.col_StopDate = Nothing
        pJournalMedicine.col_MedicinePreparation = Nothing
        pJournalMedicine.col_RecommendedDosageFrom = Nothing
        pJournalMedicine.col_RecommendedDosageTo = Nothing
        pJournalMedicine.col_RecommendedInterval1 = Nothing
        pJournalMedicine.col_RecommendedInterval2 = Nothing
        pJournalMedicine.col_NumberOfPackages = Nothing
        pJournalMedicine.col_CalculatedDosage1 = Nothing
        pJournalMedicine.col_CalculatedDosage2 = Nothing
        pJournalMedicine.col_Dosage1 = Nothing
        pJournalMedicine.col_Dosage2 = Nothing
        pJournalMedicine.col_Dosage3 = Nothing
        ' Members prefixed tbl_ hold related entities rather than column values. They are emptied
        ' here too, so after Clear the entry points at no enum values, no tbl_User2, no medicine
        ' administration and no diagnosis.
        pJournalMedicine.tbl_EnumValue = Nothing
        pJournalMedicine.tbl_EnumValue1 = Nothing
        pJournalMedicine.tbl_EnumValue2 = Nothing
        pJournalMedicine.tbl_EnumValue3 = Nothing
        pJournalMedicine.tbl_EnumValue4 = Nothing
        pJournalMedicine.tbl_EnumValue5 = Nothing
        pJournalMedicine.tbl_EnumValue6 = Nothing
        pJournalMedicine.tbl_EnumValue = Nothing
        pJournalMedicine.col_NumberOfDays1 = Nothing
        pJournalMedicine.col_NumberOfDays2 = Nothing
        pJournalMedicine.col_NumberOfDays3 = Nothing
        pJournalMedicine.col_No = Nothing
        pJournalMedicine.col_MedicineBrandIdentity = Nothing
        ' col_Date is never reset in Clear, so the order of this line does not matter. The last
        ' treatment date always ends up equal to whatever date the entry itself carries.
        pJournalMedicine.col_LastTreatmentDate = pJournalMedicine.col_Date
        pJournalMedicine.col_MedicineWithdrawalPeriodSlaughtering = Nothing
        pJournalMedicine.col_MedicineWPSlaughteringUnitEnumID = Nothing
        pJournalMedicine.col_MedicineWithdrawalPeriodProducts = Nothing
        pJournalMedicine.col_MedicineWPProductsUnitEnumID = Nothing
        pJournalMedicine.col_MedicineWithdrawalPeriodCompetition = Nothing
        pJournalMedicine.col_MedicineWPCompetitionUnitEnumID = Nothing
        pJournalMedicine.col_ProductNumber = Nothing
        pJournalMedicine.col_MedicinePackageType = Nothing
        pJournalMedicine.col_DHPVisitID = Nothing
        pJournalMedicine.col_SentDHP = Nothing
        pJournalMedicine.col_SentMt = Nothing
        pJournalMedicine.col_MedicineStrength = Nothing
        pJournalMedicine.col_MedicineStrengthUnit = Nothing
        pJournalMedicine.col_ExpIntervalTimeSpan = Nothing
        pJournalMedicine.col_NPLPackIdentity = Nothing
        pJournalMedicine.col_IsWithdrawalPeriodLifetime = Nothing
        pJournalMedicine.col_UserInstruction = Nothing
        pJournalMedicine.col_DeliveredVia = Nothing
        pJournalMedicine.col_DeliveredDate = Nothing
        ' Set to an explicit False rather than Nothing, so after Clear the licence flag reads as
        ' not licensed, alongside the licence and pharmacy fields emptied below.
        pJournalMedicine.col_IsLicensed = False
        pJournalMedicine.col_TotalAmount = Nothing
        pJournalMedicine.col_TotalAmountUnit = Nothing
        pJournalMedicine.col_LicenceNo = Nothing
        pJournalMedicine.col_LicensedPharmacyNo = Nothing
        pJournalMedicine.col_LicensedPharmacyName = Nothing
        pJournalMedicine.tbl_User2 = Nothing
        pJournalMedicine.col_AdministeredDate = Nothing
        pJournalMedicine.col_PackageContentAmount = Nothing
        pJournalMedicine.tbl_MedicineAdmin = Nothing
        pJournalMedicine.col_LatestRequestType = Nothing
        pJournalMedicine.col_LatestRequestValue = Nothing
        pJournalMedicine.tbl_JournalDiagnosi = Nothing
        pJournalMedicine.col_JournalDiagnosisID = Nothing
        pJournalMedicine.col_PrescriptionGroupID = Nothing

    End Sub
End Module
