' Strongly-typed access to ErrorsRes.resx.
Namespace Torritix.Common.Resources

    ''' <summary>Error messages.</summary>
    Public Class ErrorsRes

        Private Shared resourceMan As Global.System.Resources.ResourceManager
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        Public Shared ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Torritix.Common.Resources.ErrorsRes", GetType(ErrorsRes).Assembly)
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

        Public Shared ReadOnly Property AccessPermissionRequiredOnUserRoleAccessRight As String
            Get
                Return ResourceManager.GetString("AccessPermissionRequiredOnUserRoleAccessRight", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AccountClientNotFound As String
            Get
                Return ResourceManager.GetString("AccountClientNotFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AccountMedicineRequired As String
            Get
                Return ResourceManager.GetString("AccountMedicineRequired", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AnimalRequired As String
            Get
                Return ResourceManager.GetString("AnimalRequired", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CannotDeleteBecauseOfRelatedRecords As String
            Get
                Return ResourceManager.GetString("CannotDeleteBecauseOfRelatedRecords", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CannotInsertDocument As String
            Get
                Return ResourceManager.GetString("CannotInsertDocument", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CannotOpenTheExternalProgramInTime As String
            Get
                Return ResourceManager.GetString("CannotOpenTheExternalProgramInTime", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ContactSysAdm As String
            Get
                Return ResourceManager.GetString("ContactSysAdm", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CurrentRecordIsReadOnly As String
            Get
                Return ResourceManager.GetString("CurrentRecordIsReadOnly", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CustomerNotSelected As String
            Get
                Return ResourceManager.GetString("CustomerNotSelected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DocumentCreatedByAnotherUser As String
            Get
                Return ResourceManager.GetString("DocumentCreatedByAnotherUser", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DocumentDoesNotBelongToCurrentRecord As String
            Get
                Return ResourceManager.GetString("DocumentDoesNotBelongToCurrentRecord", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EmailAddressInvalidWithCustomerNameParameter As String
            Get
                Return ResourceManager.GetString("EmailAddressInvalidWithCustomerNameParameter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExaminationPriceJournalNotValid As String
            Get
                Return ResourceManager.GetString("ExaminationPriceJournalNotValid", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FailedToRemoveDocumentX As String
            Get
                Return ResourceManager.GetString("FailedToRemoveDocumentX", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FatalExceptionPrompt As String
            Get
                Return ResourceManager.GetString("FatalExceptionPrompt", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FeilEmailFormat As String
            Get
                Return ResourceManager.GetString("FeilEmailFormat", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FieldRequired As String
            Get
                Return ResourceManager.GetString("FieldRequired", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FormIsReadOnly As String
            Get
                Return ResourceManager.GetString("FormIsReadOnly", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FormRecordIsEmpty As String
            Get
                Return ResourceManager.GetString("FormRecordIsEmpty", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HandleUnhandledExceptionByReopeningForms As String
            Get
                Return ResourceManager.GetString("HandleUnhandledExceptionByReopeningForms", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HPSecurityConflict As String
            Get
                Return ResourceManager.GetString("HPSecurityConflict", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property InsuranceSettlementRegistered As String
            Get
                Return ResourceManager.GetString("InsuranceSettlementRegistered", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property JournalAttachmentGroupRequired As String
            Get
                Return ResourceManager.GetString("JournalAttachmentGroupRequired", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LicenseKeyMissing As String
            Get
                Return ResourceManager.GetString("LicenseKeyMissing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LicenseVerificationFailure As String
            Get
                Return ResourceManager.GetString("LicenseVerificationFailure", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MissingFreetextTypeForInlineFreetextField As String
            Get
                Return ResourceManager.GetString("MissingFreetextTypeForInlineFreetextField", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NoAnimalNameExists As String
            Get
                Return ResourceManager.GetString("NoAnimalNameExists", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NoAnimalWithSameRace As String
            Get
                Return ResourceManager.GetString("NoAnimalWithSameRace", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NoAppointmentsScheduled As String
            Get
                Return ResourceManager.GetString("NoAppointmentsScheduled", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NoChangesPermitted As String
            Get
                Return ResourceManager.GetString("NoChangesPermitted", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NoCurrentRecord As String
            Get
                Return ResourceManager.GetString("NoCurrentRecord", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NoDuplicateGroup As String
            Get
                Return ResourceManager.GetString("NoDuplicateGroup", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NonFatalExceptionPrompt As String
            Get
                Return ResourceManager.GetString("NonFatalExceptionPrompt", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NoPreviousAppointments As String
            Get
                Return ResourceManager.GetString("NoPreviousAppointments", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NotAvailable As String
            Get
                Return ResourceManager.GetString("NotAvailable", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PersonalNumberInCorrect As String
            Get
                Return ResourceManager.GetString("PersonalNumberInCorrect", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrintingProblems As String
            Get
                Return ResourceManager.GetString("PrintingProblems", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaleItemNoAccountIdNorDefaultAccountError As String
            Get
                Return ResourceManager.GetString("SaleItemNoAccountIdNorDefaultAccountError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaveFailed As String
            Get
                Return ResourceManager.GetString("SaveFailed", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectDifferent As String
            Get
                Return ResourceManager.GetString("SelectDifferent", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SendExceptionToTorriTix As String
            Get
                Return ResourceManager.GetString("SendExceptionToTorriTix", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SendExceptionToTorriTixUnknown As String
            Get
                Return ResourceManager.GetString("SendExceptionToTorriTixUnknown", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SendGenericExceptionToTorriTix As String
            Get
                Return ResourceManager.GetString("SendGenericExceptionToTorriTix", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SqlLoginNameLacksPermissionsToUseThisFunction As String
            Get
                Return ResourceManager.GetString("SqlLoginNameLacksPermissionsToUseThisFunction", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TaxAccountMissing As String
            Get
                Return ResourceManager.GetString("TaxAccountMissing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TaxGroupMissing As String
            Get
                Return ResourceManager.GetString("TaxGroupMissing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TaxGroupPeriodMissing As String
            Get
                Return ResourceManager.GetString("TaxGroupPeriodMissing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TryRestartingYourSystem As String
            Get
                Return ResourceManager.GetString("TryRestartingYourSystem", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UserNotAllowedForPrescription As String
            Get
                Return ResourceManager.GetString("UserNotAllowedForPrescription", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UserPasswordIsWrong As String
            Get
                Return ResourceManager.GetString("UserPasswordIsWrong", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UserRequired As String
            Get
                Return ResourceManager.GetString("UserRequired", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ValueRequired As String
            Get
                Return ResourceManager.GetString("ValueRequired", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ValueTooLong As String
            Get
                Return ResourceManager.GetString("ValueTooLong", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ValueTooLongWithFieldNameAndMaxLengthParameters As String
            Get
                Return ResourceManager.GetString("ValueTooLongWithFieldNameAndMaxLengthParameters", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ValueTooLongWithMaxLengthParameter As String
            Get
                Return ResourceManager.GetString("ValueTooLongWithMaxLengthParameter", resourceCulture)
            End Get
        End Property

    End Class

End Namespace
