Namespace Enumerations

    ''' <summary>
    ''' What the col_RefID of a bill line points at, kept in its col_CollectionTypeEnumID, with the
    ''' values of Torritix.Common.DevTypes.CollectionType that the other bill code writes and reads:
    ''' product lines point at a journal medicine, treatment and investigation lines at their
    ''' journal row, prescription and dosage lines at the journal itself.
    ''' </summary>
    Public Enum CollectionTypeEnumeration
        PrescriptionRef = Torritix.Common.DevTypes.CollectionType.Journal
        InvestigationRef = Torritix.Common.DevTypes.CollectionType.Investigate
        ProductRef = Torritix.Common.DevTypes.CollectionType.Journal_Medicine
        TreatmentRef = Torritix.Common.DevTypes.CollectionType.Journal_Treatment
        DosageRef = Torritix.Common.DevTypes.CollectionType.Journal_AllergiesBook
    End Enum

End Namespace
