' Read-only queries over one journal's attachments, anamnesis, medicines and treatments, run
' through the nested class's Context. Medicines and treatments are split by whether a
' hospitalisation worklist row references them. The "during" methods start from the worklist table
' and filter on the linked item's col_JournalID. The "outside" and "not given" methods first build
' a query of worklist item IDs, then keep the journal's own items whose col_ID is absent from it.
' List methods sort by col_RDate, and count methods return row counts.
Imports System.Linq
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports System.ComponentModel


Partial Public Class TorriTixDataContext
    Inherits DataContext


    Partial NotInheritable Class MedicalRecord

        Public Function GetAttachmentById(pAttachmentId As Integer) As tbl_JournalAttachment
            ' SingleOrDefault returns Nothing when no attachment has this ID and throws if more
            ' than one row matches.
            Return Context.tbl_JournalAttachments.Where(Function(a) a.col_ID = pAttachmentId).Select(Function(a) a).SingleOrDefault
        End Function

#Region "Medical record sections"
        ''' <summary>
        ''' Gives back the same constant text for any journal ID.
        ''' </summary>
        Public Function GetMedicalRecordContentById(ByVal pJournalId As Integer) As String

            Return "Dynamically populated"

        End Function
        ''' <summary>
        ''' Counts worklist rows, not distinct medicines: a journal with medicines 1, 2 and 3 and
        ''' worklist rows for 2 and 2 again returns 2.
        ''' </summary>
        Public Function CountMedicinesAdministeredDuringHospitalization(pJournal As tbl_Journal) As Integer
            Dim result = Me.Context.tbl_HospitaliseMedicineWorklists.Where(Function(h) h.tbl_JournalMedicine.col_JournalID = pJournal.col_ID).Select(Function(h) h.tbl_JournalMedicine.col_ID).Count
            Return result
        End Function
        Public Function GetMedicinesAdministeredDuringHospitalization(pJournal As tbl_Journal) As IQueryable(Of tbl_JournalMedicine)
            ' A medicine referenced by several worklist rows appears once per row in the result.
            Dim result = Me.Context.tbl_HospitaliseMedicineWorklists.Where(Function(h) h.tbl_JournalMedicine.col_JournalID = pJournal.col_ID).OrderBy(Function(h) h.tbl_JournalMedicine.col_RDate).Select(Function(h) h.tbl_JournalMedicine)
            Return result
        End Function

        Public Function CountMedicinesAdministeredOutsideHospitalization(pJournal As tbl_Journal) As Integer
            ' This ID query stays deferred and is only run when Contains is evaluated in the
            ' filter below.
            Dim hospitalisedList = Me.Context.tbl_HospitaliseMedicineWorklists.Where(Function(h) h.tbl_JournalMedicine.col_JournalID = pJournal.col_ID).Select(Function(h) h.col_JournalMedicineID)
            ' For medicines 1, 2 and 3 with worklist rows for 2 only, the count is 2, from
            ' medicines 1 and 3.
            Dim result = pJournal.tbl_JournalMedicines.Where(Function(m) (Not hospitalisedList.Contains(m.col_ID))).Select(Function(m) m.col_ID).Count
            Return result
        End Function

        Public Function GetMedicinesNotGivenDuringHospitalization(pJournal As tbl_Journal) As IQueryable(Of tbl_JournalMedicine)
            Dim hospitalisedList = Me.Context.tbl_HospitaliseMedicineWorklists.Where(Function(h) h.tbl_JournalMedicine.col_JournalID = pJournal.col_ID).Select(Function(h) h.col_JournalMedicineID)
            ' AsQueryable adapts the filtered, ordered sequence to the declared return type.
            Dim result = pJournal.tbl_JournalMedicines.Where(Function(m) (Not hospitalisedList.Contains(m.col_ID))).OrderBy(Function(m) m.col_RDate).Select(Function(m) m).AsQueryable
            Return result
        End Function

        Public Function CountTreatmentsGivenDuringHospitalization(pJournal As tbl_Journal) As Integer

            ' As with medicines, the count is per worklist row, so a treatment listed twice adds
            ' 2.
            Dim result = Me.Context.tbl_HospitaliseTreatmentWorklists.Where(Function(h) h.tbl_JournalTreatment.col_JournalID = pJournal.col_ID).Select(Function(h) h.tbl_JournalTreatment).Count
            Return result
        End Function
        Public Function GetTreatmentsGivenDuringHospitalization(pJournal As tbl_Journal) As IQueryable(Of tbl_JournalTreatment)
            Dim result = Me.Context.tbl_HospitaliseTreatmentWorklists.Where(Function(h) h.tbl_JournalTreatment.col_JournalID = pJournal.col_ID).OrderBy(Function(h) h.tbl_JournalTreatment.col_RDate).Select(Function(h) h.tbl_JournalTreatment)
            Return result
        End Function

        Public Function CountTreatmentsGivenOutsideHospitalization(pJournal As tbl_Journal) As Integer
            ' Same set-difference pattern as for medicines, using col_JournalTreatmentID from the
            ' treatment worklist.
            Dim hospitalisedList = Me.Context.tbl_HospitaliseTreatmentWorklists.Where(Function(h) h.tbl_JournalTreatment.col_JournalID = pJournal.col_ID).Select(Function(h) h.col_JournalTreatmentID)
            Dim result = pJournal.tbl_JournalTreatments.Where(Function(t) (Not hospitalisedList.Contains(t.col_ID))).Select(Function(t) t.col_ID).Count
            Return result
        End Function

        Public Function GetTreatmentsNotGivenDuringHospitalization(pJournal As tbl_Journal) As IQueryable(Of tbl_JournalTreatment)
            Dim hospitalisedList = Me.Context.tbl_HospitaliseTreatmentWorklists.Where(Function(h) h.tbl_JournalTreatment.col_JournalID = pJournal.col_ID).Select(Function(h) h.col_JournalTreatmentID)
            Dim result = pJournal.tbl_JournalTreatments.Where(Function(t) (Not hospitalisedList.Contains(t.col_ID))).OrderBy(Function(t) t.col_RDate).Select(Function(t) t).AsQueryable
            Return result
        End Function

        Public Function GetAnamnesisById(pRecordId As Integer) As tbl_JournalAnamnesi
            ' Returns Nothing when no anamnesis record matches pRecordId.
            Return Context.tbl_JournalAnamnesis.Where(Function(a) a.col_ID = pRecordId).Select(Function(a) a).SingleOrDefault
        End Function

#End Region

    End Class

End Class
