' Gathers the journal records that this bill's sub-lines refer to, by querying the context's
' journal, medicine, treatment and investigation tables.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.Linq.Expressions
Imports Torritix.Data.Enumerations

Partial Public Class tbl_Bill
    Inherits EntityBase


    ''' <summary>
    ''' Each sub-line's collection type decides how its reference ID is read: product refs match
    ''' journal medicines, dosage and prescription refs match journals directly, and treatment and
    ''' investigation refs match their own tables, each mapped back to its journal.
    ''' </summary>
    Public Function GetAssociatedMedicalRecords(pContext As TorriTixDataContext) As List(Of tbl_Journal)

        ' Sub-lines with no collection type are skipped, and Union drops duplicates, so a journal
        ' reached through several sub-lines appears once.
        Return (From m In pContext.tbl_JournalMedicines Where (From s In Me.tbl_BillSubs Where s.col_CollectionTypeEnumID.HasValue AndAlso s.col_CollectionTypeEnumID.Value = CollectionTypeEnumeration.ProductRef Select s.col_RefID).Contains(m.col_ID) Select m.tbl_Journal).Distinct().Union((From j In pContext.tbl_Journals Where (From s In Me.tbl_BillSubs Where s.col_CollectionTypeEnumID.HasValue AndAlso (s.col_CollectionTypeEnumID.Value = CollectionTypeEnumeration.DosageRef Or s.col_CollectionTypeEnumID.Value = CollectionTypeEnumeration.PrescriptionRef) Select s.col_RefID).Contains(j.col_ID) Select j).Distinct()).Union((From t In pContext.tbl_JournalTreatments Where (From s In Me.tbl_BillSubs Where s.col_CollectionTypeEnumID.HasValue AndAlso s.col_CollectionTypeEnumID.Value = CollectionTypeEnumeration.TreatmentRef Select s.col_RefID).Contains(t.col_ID) Select t.tbl_Journal).Distinct()).Union((From i In pContext.tbl_JournalInvestigates Where (From s In Me.tbl_BillSubs Where s.col_CollectionTypeEnumID.HasValue AndAlso s.col_CollectionTypeEnumID.Value = CollectionTypeEnumeration.InvestigationRef Select s.col_RefID).Contains(i.col_ID) Select i.tbl_Journal).Distinct()).ToList()

    End Function

End Class
