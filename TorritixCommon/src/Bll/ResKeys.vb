Namespace Torritix.Common.Bll

    ''' <summary>Names of the StringsRes texts that are looked up by name (LanguageLib.GetStringsResText).</summary>
    Public NotInheritable Class StringsResKeys
        Private Sub New()
        End Sub
        Public Const ANIMAL_NEEXISTUJE As String = "ANIMAL_NEEXISTUJE"
        Public Const CAS_ODCHODU_NESMI_BYT_NIZSI_NEZ_CAS_PRIJMU_NAKUPU_OPERACE As String = "CAS_ODCHODU_NESMI_BYT_NIZSI_NEZ_CAS_PRIJMU_NAKUPU_OPERACE"
        Public Const msgAnimalIsHospitalized As String = "msgAnimalIsHospitalized"
        Public Const msgAnimalIsInactive As String = "msgAnimalIsInactive"
        Public Const msgCantFindAnimalForRecord As String = "msgCantFindAnimalForRecord"
        Public Const msgHasOpenRecordsExSingle As String = "msgHasOpenRecordsExSingle"
        Public Const t_templates_tree_new_folder_default_text As String = "t_templates_tree_new_folder_default_text"
        Public Const t_templates_tree_new_template_copy_text As String = "t_templates_tree_new_template_copy_text"
        Public Const t_templates_tree_new_template_default_text As String = "t_templates_tree_new_template_default_text"
        Public Const _00093_Question_Create_NewDocument_From_StandardText As String = "_00093_Question_Create_NewDocument_From_StandardText"
        Public Const _00094_Question_Delete_Document_based_on_StandardText As String = "_00094_Question_Delete_Document_based_on_StandardText"
    End Class

    ''' <summary>Names of the ErrorsRes texts that are looked up by name (LanguageLib.GetErrorResText).</summary>
    Public NotInheritable Class ErrorsResKeys
        Private Sub New()
        End Sub
        Public Const AnimalSpeciesIDNotAvailableError As String = "AnimalSpeciesIDNotAvailableError"
        Public Const NoCommAvailable As String = "NoCommAvailable"
        Public Const NoFutureTimeReservationExistsError As String = "NoFutureTimeReservationExistsError"
        Public Const NoLastComm As String = "NoLastComm"
        Public Const NoPrebookedTimeToFind As String = "NoPrebookedTimeToFind"
        Public Const NoPreviousTreatments As String = "NoPreviousTreatments"
        Public Const PreviousSummonsNotExistsError As String = "PreviousSummonsNotExistsError"
        Public Const PriceDefinedInOtherRts As String = "PriceDefinedInOtherRts"
        Public Const _02001_Erase_Failed_Description As String = "_02001_Erase_Failed_Description"
        Public Const _30008_Parameter_IsNothing As String = "_30008_Parameter_IsNothing"
        Public Const _30024_RecordIsReadOnly As String = "_30024_RecordIsReadOnly"
        Public Const _30025_Function_Error As String = "_30025_Function_Error"
        Public Const error_inserting_into_database As String = "error_inserting_into_database"
    End Class

End Namespace
