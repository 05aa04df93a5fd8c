' Strongly-typed access to StringsRes.resx.
Namespace Torritix.Common.Resources

    ''' <summary>Texts of the user interface.</summary>
    Public Class StringsRes

        Private Shared resourceMan As Global.System.Resources.ResourceManager
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        Public Shared ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Torritix.Common.Resources.StringsRes", GetType(StringsRes).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Public Shared Property Culture As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Public Shared Function GetString(pName As String) As String
            Return ResourceManager.GetString(pName, resourceCulture)
        End Function

        Public Shared ReadOnly Property AccountClient As String
            Get
                Return ResourceManager.GetString("AccountClient", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Address As String
            Get
                Return ResourceManager.GetString("Address", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Animal As String
            Get
                Return ResourceManager.GetString("Animal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ApplicationAndDatabaseIncompatible As String
            Get
                Return ResourceManager.GetString("ApplicationAndDatabaseIncompatible", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ApplicationUpdateAvailable As String
            Get
                Return ResourceManager.GetString("ApplicationUpdateAvailable", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AskDelete As String
            Get
                Return ResourceManager.GetString("AskDelete", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AskMergeRecords As String
            Get
                Return ResourceManager.GetString("AskMergeRecords", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Bill As String
            Get
                Return ResourceManager.GetString("Bill", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property BillConcurrentUpdateWarning As String
            Get
                Return ResourceManager.GetString("BillConcurrentUpdateWarning", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property BirthDate As String
            Get
                Return ResourceManager.GetString("BirthDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Breed As String
            Get
                Return ResourceManager.GetString("Breed", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CannotDeleteDueToAnimalsRelatedRecords As String
            Get
                Return ResourceManager.GetString("CannotDeleteDueToAnimalsRelatedRecords", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CannotDeleteDueToCustomerRelatedBills As String
            Get
                Return ResourceManager.GetString("CannotDeleteDueToCustomerRelatedBills", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CannotDeleteDueToCustomerRelatedRecords As String
            Get
                Return ResourceManager.GetString("CannotDeleteDueToCustomerRelatedRecords", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CannotDeleteSystemDefinedRole As String
            Get
                Return ResourceManager.GetString("CannotDeleteSystemDefinedRole", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CannotDeleteWhenContactLogPost As String
            Get
                Return ResourceManager.GetString("CannotDeleteWhenContactLogPost", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CannotDeleteWhenReferralConnected As String
            Get
                Return ResourceManager.GetString("CannotDeleteWhenReferralConnected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CannotSaveRecordConfirmCloseFormAnyway As String
            Get
                Return ResourceManager.GetString("CannotSaveRecordConfirmCloseFormAnyway", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ConfirmDelete As String
            Get
                Return ResourceManager.GetString("ConfirmDelete", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ConfirmRemoveXNamedY As String
            Get
                Return ResourceManager.GetString("ConfirmRemoveXNamedY", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ContactTypeValueIsMissing As String
            Get
                Return ResourceManager.GetString("ContactTypeValueIsMissing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorrectChangesOrCancelWithEscape As String
            Get
                Return ResourceManager.GetString("CorrectChangesOrCancelWithEscape", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Customer As String
            Get
                Return ResourceManager.GetString("Customer", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CustomerAgeMustBeEighteen As String
            Get
                Return ResourceManager.GetString("CustomerAgeMustBeEighteen", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CustomerOrgNumber As String
            Get
                Return ResourceManager.GetString("CustomerOrgNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DatabaseUpdateUnderWay As String
            Get
                Return ResourceManager.GetString("DatabaseUpdateUnderWay", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DatabaseUpgradeFailed As String
            Get
                Return ResourceManager.GetString("DatabaseUpgradeFailed", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Days As String
            Get
                Return ResourceManager.GetString("Days", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DebitCreditErrorMessage As String
            Get
                Return ResourceManager.GetString("DebitCreditErrorMessage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DeleteItem As String
            Get
                Return ResourceManager.GetString("DeleteItem", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Department As String
            Get
                Return ResourceManager.GetString("Department", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DownloadFailed As String
            Get
                Return ResourceManager.GetString("DownloadFailed", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Drinking As String
            Get
                Return ResourceManager.GetString("Drinking", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DuplicateContactFound As String
            Get
                Return ResourceManager.GetString("DuplicateContactFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DuplicateEmailFound As String
            Get
                Return ResourceManager.GetString("DuplicateEmailFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Eating As String
            Get
                Return ResourceManager.GetString("Eating", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Faeces As String
            Get
                Return ResourceManager.GetString("Faeces", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FeatureComingSoon As String
            Get
                Return ResourceManager.GetString("FeatureComingSoon", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FollowingCustomerHasIdenticalContactValue As String
            Get
                Return ResourceManager.GetString("FollowingCustomerHasIdenticalContactValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FormLoadSpeed As String
            Get
                Return ResourceManager.GetString("FormLoadSpeed", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FormRecordErrorsExistPleaseCorrect As String
            Get
                Return ResourceManager.GetString("FormRecordErrorsExistPleaseCorrect", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Hours As String
            Get
                Return ResourceManager.GetString("Hours", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property IDChip As String
            Get
                Return ResourceManager.GetString("IDChip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property InventoryAddDocument As String
            Get
                Return ResourceManager.GetString("InventoryAddDocument", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property InventoryCurrentStockLevels As String
            Get
                Return ResourceManager.GetString("InventoryCurrentStockLevels", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property InventoryOpenDocument As String
            Get
                Return ResourceManager.GetString("InventoryOpenDocument", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property InventoryOpenOrders As String
            Get
                Return ResourceManager.GetString("InventoryOpenOrders", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property InventoryOpenStockCounts As String
            Get
                Return ResourceManager.GetString("InventoryOpenStockCounts", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property InventoryParentOfDisassemblies As String
            Get
                Return ResourceManager.GetString("InventoryParentOfDisassemblies", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property InventoryStockCount As String
            Get
                Return ResourceManager.GetString("InventoryStockCount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property InventoryUnitIsPartInAssemblies As String
            Get
                Return ResourceManager.GetString("InventoryUnitIsPartInAssemblies", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property JoinOwners As String
            Get
                Return ResourceManager.GetString("JoinOwners", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property JournalMedicineUpdatesBillNotOpen As String
            Get
                Return ResourceManager.GetString("JournalMedicineUpdatesBillNotOpen", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property kg As String
            Get
                Return ResourceManager.GetString("kg", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Lifetime As String
            Get
                Return ResourceManager.GetString("Lifetime", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LockWorkstationConfirm As String
            Get
                Return ResourceManager.GetString("LockWorkstationConfirm", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Logout As String
            Get
                Return ResourceManager.GetString("Logout", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MakePhoneCall As String
            Get
                Return ResourceManager.GetString("MakePhoneCall", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MedicalRecordAnimalDoesNotExist As String
            Get
                Return ResourceManager.GetString("MedicalRecordAnimalDoesNotExist", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MedicalRecordAnimalIsHospitalised As String
            Get
                Return ResourceManager.GetString("MedicalRecordAnimalIsHospitalised", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MedicalRecordAnimalIsInactive As String
            Get
                Return ResourceManager.GetString("MedicalRecordAnimalIsInactive", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MedicalRecordEndTimeSmallerThanStartTime As String
            Get
                Return ResourceManager.GetString("MedicalRecordEndTimeSmallerThanStartTime", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MedicalRecordHasOpenRecords As String
            Get
                Return ResourceManager.GetString("MedicalRecordHasOpenRecords", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MedicineWithdrawalCompetition As String
            Get
                Return ResourceManager.GetString("MedicineWithdrawalCompetition", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MedicineWithdrawalProducts As String
            Get
                Return ResourceManager.GetString("MedicineWithdrawalProducts", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MedicineWithdrawalSlaughter As String
            Get
                Return ResourceManager.GetString("MedicineWithdrawalSlaughter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Months As String
            Get
                Return ResourceManager.GetString("Months", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MyClinicAddressChangeRequest As String
            Get
                Return ResourceManager.GetString("MyClinicAddressChangeRequest", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MyClinicAppointmentRequest As String
            Get
                Return ResourceManager.GetString("MyClinicAppointmentRequest", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MyClinicMessageFromCustomer As String
            Get
                Return ResourceManager.GetString("MyClinicMessageFromCustomer", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Name As String
            Get
                Return ResourceManager.GetString("Name", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NewTemplate As String
            Get
                Return ResourceManager.GetString("NewTemplate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NoDatabaseUpgradeAvailable As String
            Get
                Return ResourceManager.GetString("NoDatabaseUpgradeAvailable", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NotAvailable As String
            Get
                Return ResourceManager.GetString("NotAvailable", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NotInsured As String
            Get
                Return ResourceManager.GetString("NotInsured", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Observation As String
            Get
                Return ResourceManager.GetString("Observation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OwnerChanged As String
            Get
                Return ResourceManager.GetString("OwnerChanged", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PatientRecords_ImageDiagnostics As String
            Get
                Return ResourceManager.GetString("PatientRecords_ImageDiagnostics", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PersonalPronounHe As String
            Get
                Return ResourceManager.GetString("PersonalPronounHe", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PersonalPronounIt As String
            Get
                Return ResourceManager.GetString("PersonalPronounIt", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PersonalPronounShe As String
            Get
                Return ResourceManager.GetString("PersonalPronounShe", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PleaseFill As String
            Get
                Return ResourceManager.GetString("PleaseFill", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrescriptionEarliestRequest As String
            Get
                Return ResourceManager.GetString("PrescriptionEarliestRequest", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrescriptionForNumberOfDays As String
            Get
                Return ResourceManager.GetString("PrescriptionForNumberOfDays", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrescriptionThereafter As String
            Get
                Return ResourceManager.GetString("PrescriptionThereafter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrescriptionTotalAmount As String
            Get
                Return ResourceManager.GetString("PrescriptionTotalAmount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrescriptionWithdrawalPeriodLifetime As String
            Get
                Return ResourceManager.GetString("PrescriptionWithdrawalPeriodLifetime", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrescriptionWithdrawalPeriodLifetimeERecept As String
            Get
                Return ResourceManager.GetString("PrescriptionWithdrawalPeriodLifetimeERecept", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PreviousOwner As String
            Get
                Return ResourceManager.GetString("PreviousOwner", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RadResultObservationReportDefinitionDa As String
            Get
                Return ResourceManager.GetString("RadResultObservationReportDefinitionDa", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RadResultObservationReportDefinitionEn As String
            Get
                Return ResourceManager.GetString("RadResultObservationReportDefinitionEn", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RadResultObservationReportDefinitionNo As String
            Get
                Return ResourceManager.GetString("RadResultObservationReportDefinitionNo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RadResultObservationReportDefinitionSv As String
            Get
                Return ResourceManager.GetString("RadResultObservationReportDefinitionSv", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RelatedBill As String
            Get
                Return ResourceManager.GetString("RelatedBill", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RevisionAvailable As String
            Get
                Return ResourceManager.GetString("RevisionAvailable", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RevisionInstallationDialogMessage As String
            Get
                Return ResourceManager.GetString("RevisionInstallationDialogMessage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RevisionInstallationOptionsRestartToIncorporate As String
            Get
                Return ResourceManager.GetString("RevisionInstallationOptionsRestartToIncorporate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RevisionIsReady As String
            Get
                Return ResourceManager.GetString("RevisionIsReady", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RevisionMachineRestart As String
            Get
                Return ResourceManager.GetString("RevisionMachineRestart", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RevisionRestart As String
            Get
                Return ResourceManager.GetString("RevisionRestart", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Role As String
            Get
                Return ResourceManager.GetString("Role", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaveError As String
            Get
                Return ResourceManager.GetString("SaveError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SearchingTheWeb As String
            Get
                Return ResourceManager.GetString("SearchingTheWeb", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SearchMoreAppointments As String
            Get
                Return ResourceManager.GetString("SearchMoreAppointments", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SearchTheWeb As String
            Get
                Return ResourceManager.GetString("SearchTheWeb", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectedRoleInUseCannotBeDeleted As String
            Get
                Return ResourceManager.GetString("SelectedRoleInUseCannotBeDeleted", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SendSms As String
            Get
                Return ResourceManager.GetString("SendSms", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SlaughterLifetime As String
            Get
                Return ResourceManager.GetString("SlaughterLifetime", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Species As String
            Get
                Return ResourceManager.GetString("Species", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SpeedloginNotUnique As String
            Get
                Return ResourceManager.GetString("SpeedloginNotUnique", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SpeedloginsMustStartWithUserID As String
            Get
                Return ResourceManager.GetString("SpeedloginsMustStartWithUserID", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Temperature As String
            Get
                Return ResourceManager.GetString("Temperature", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TestAnimalName As String
            Get
                Return ResourceManager.GetString("TestAnimalName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TestCustomerName As String
            Get
                Return ResourceManager.GetString("TestCustomerName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Urine As String
            Get
                Return ResourceManager.GetString("Urine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UserNoAccess As String
            Get
                Return ResourceManager.GetString("UserNoAccess", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Vomiting As String
            Get
                Return ResourceManager.GetString("Vomiting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Weeks As String
            Get
                Return ResourceManager.GetString("Weeks", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Years As String
            Get
                Return ResourceManager.GetString("Years", resourceCulture)
            End Get
        End Property

    End Class

End Namespace
