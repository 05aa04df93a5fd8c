Namespace Torritix.Common.Bll

    ''' <summary>Names of the StringsRes texts that are looked up by name (LanguageLib.GetStringsResText).</summary>
    Public NotInheritable Class StringsResKeys
        ''' <summary>
        ''' The private constructor keeps the class from being instantiated, so it serves only as a
        ''' holder of constants.
        ''' </summary>
        Private Sub New()
        End Sub
        ''' <summary>
        ''' Each value spells its constant's own name, and it must stay equal to the name of the
        ''' StringsRes text it selects, because the lookup is by that string.
        ''' </summary>
        Public Const msgAnimalIsHospitalized As String = "msgAnimalIsHospitalized"
        Public Const msgAnimalIsInactive As String = "msgAnimalIsInactive"
        Public Const msgHasOpenRecordsExSingle As String = "msgHasOpenRecordsExSingle"
        Public Const t_templates_tree_new_folder_default_text As String = "t_templates_tree_new_folder_default_text"
        Public Const t_templates_tree_new_template_copy_text As String = "t_templates_tree_new_template_copy_text"
        Public Const t_templates_tree_new_template_default_text As String = "t_templates_tree_new_template_default_text"
        ''' <summary>
        ''' Keep the leading underscore and number as they stand, since the text is found by this
        ''' exact string.
        ''' </summary>
        Public Const _00093_Question_Create_NewDocument_From_StandardText As String = "_00093_Question_Create_NewDocument_From_StandardText"
    End Class

    ''' <summary>Names of the ErrorsRes texts that are looked up by name (LanguageLib.GetErrorResText).</summary>
    Public NotInheritable Class ErrorsResKeys
        ''' <summary>
        ''' Private for the same reason as in StringsResKeys: the class only groups constants.
        ''' </summary>
        Private Sub New()
        End Sub
        ''' <summary>
        ''' As in StringsResKeys, each value equals the ErrorsRes name it selects, so a renamed
        ''' resource needs the matching value changed here too.
        ''' </summary>
        Public Const NoPrebookedTimeToFind As String = "NoPrebookedTimeToFind"
        Public Const NoPreviousTreatments As String = "NoPreviousTreatments"
        Public Const PriceDefinedInOtherRts As String = "PriceDefinedInOtherRts"
        Public Const _30008_Parameter_IsNothing As String = "_30008_Parameter_IsNothing"
        Public Const _30024_RecordIsReadOnly As String = "_30024_RecordIsReadOnly"
        Public Const _30025_Function_Error As String = "_30025_Function_Error"
        Public Const error_inserting_into_database As String = "error_inserting_into_database"
    End Class

End Namespace
