' Provides medical-record queries on the data context. They find the attachments linked to a
' journal structure node for one animal, fetch a single attachment by id, and split a journal's
' medicines and treatments by whether hospitalisation worklist rows reference them. Most methods
' return deferred IQueryable results built on Context, so the SQL runs only when the caller
' enumerates them. The hospitalisation methods all match on the journal's col_ID, and the medicine
' "outside" methods take the complement within the journal's own medicine collection.
Imports System
Imports System.Linq
Imports System.Data.Linq
Imports System.Transactions

Partial Public Class TorriTixDataContext
    Inherits DataContext

#Region " Medical Record "
    Partial Public NotInheritable Class MedicalRecord

        Public Function GetAttachmentsAssociatedWithNodeAndAnimal(ByVal pNode As tbl_JournalStructureNode, ByVal pAnimalId As Integer) As IQueryable(Of tbl_JournalAttachment)

            ' Attachment type ids configured for this node. The query is deferred, and the Count
            ' below runs it against the database.
            Dim associatedAttachmentTypes = (From w In Context.MedicalRecords.NavigationSchemas.Nodes.AssociatedAttachments.Attachment.GetAssociatedAttachmentTypesForNode(pNode.col_Id) Select w.col_JournalAttachmentTypeId)
            If associatedAttachmentTypes.Count > 0 Then

                ' Matches attachments of any configured type whose journal belongs to the given
                ' animal.
                Return (From a In Context.tbl_JournalAttachments Where associatedAttachmentTypes.Contains(a.col_JournalAttachmentTypeID.Value) And a.tbl_Journal.col_AnimalID = pAnimalId Select a)

            Else

                ' When the node has no configured types, only a node with section type id 803 gets
                ' a result.
                If pNode.col_JournalSectionTypeId = 803 Then

                    associatedAttachmentTypes = (From t In Context.tbl_JournalStructureAttachmentTypes Where t.tbl_JournalStructureNode.col_SchemaId = pNode.col_SchemaId).Select(Function(t) t.col_JournalAttachmentTypeId)
                    ' Returns the animal's attachments whose type no node of the same schema
                    ' claims. For example, if the schema's nodes claim types 1 and 2, an
                    ' attachment of type 3 is returned.
                    Return (From a In Context.tbl_JournalAttachments Where Not associatedAttachmentTypes.Contains(a.col_JournalAttachmentTypeID.Value) And a.tbl_Journal.col_AnimalID = pAnimalId Select a)

                End If

            End If

            ' Callers must handle Nothing when the node has no configured types and its section
            ' type id is not 803.
            Return Nothing

        End Function

        ''' <summary>
        ''' Given the ID of a medical record attachment, the function returns
        ''' the matching object of type tbl_JournalAttachment
        ''' </summary>
        ''' <param name="pAttachmentId"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAttachmentById(ByVal pAttachmentId As Integer) As tbl_JournalAttachment

            ' Single throws if no attachment, or more than one, has this id.
            Return Context.tbl_JournalAttachments.Where(Function(a) a.col_ID = pAttachmentId).Select(Function(a) a).Single

        End Function

        Public Function GetMedicalRecordContentById(ByVal pJournalId As Integer) As String
            Return "Dynamically populated"
        End Function

        Public Function CountMedicinesAdministeredDuringHospitalization(ByVal pJournal As tbl_Journal) As Integer

            ' Counts worklist rows, so a medicine that appears on two worklist rows is counted
            ' twice.
            Return (From h In Context.tbl_HospitaliseMedicineWorklists Where h.tbl_JournalMedicine.col_JournalID = pJournal.col_ID Select h.tbl_JournalMedicine.col_ID).Count

        End Function

        Public Function GetMedicinesAdministeredDuringHospitalization(ByVal pJournal As tbl_Journal) As IQueryable(Of tbl_JournalMedicine)

            ' Sorted by the medicine's col_RDate. Duplicates from multiple worklist rows remain.
            Return (From h In Context.tbl_HospitaliseMedicineWorklists Where h.tbl_JournalMedicine.col_JournalID = pJournal.col_ID Order By h.tbl_JournalMedicine.col_RDate Select h.tbl_JournalMedicine)

        End Function

        Public Function CountMedicinesAdministeredOutsideHospitalization(ByVal pJournal As tbl_Journal) As Integer

            ' Ids of this journal's medicines that appear on a hospitalisation worklist.
            Dim giving_medicineids = (From h In Context.tbl_HospitaliseMedicineWorklists Where h.tbl_JournalMedicine.col_JournalID = pJournal.col_ID Select h.col_JournalMedicineID)
            ' Filters the journal's loaded medicine collection in memory, so the result follows
            ' pJournal.tbl_JournalMedicines as loaded.
            Return (From m As tbl_JournalMedicine In pJournal.tbl_JournalMedicines Where Not giving_medicineids.Contains(m.col_ID) Select m.col_ID).Count

        End Function

        Public Function GetMedicinesNotGivenDuringHospitalization(ByVal pJournal As tbl_Journal) As IQueryable(Of tbl_JournalMedicine)

            Dim giving_medicineids = (From h In Context.tbl_HospitaliseMedicineWorklists Where h.tbl_JournalMedicine.col_JournalID = pJournal.col_ID Select h.col_JournalMedicineID)
            ' AsQueryable wraps the in-memory result, so further query operators run in memory
            ' rather than as SQL.
            Return (From m As tbl_JournalMedicine In pJournal.tbl_JournalMedicines Where Not giving_medicineids.Contains(m.col_ID) Order By m.col_RDate Select m).AsQueryable()

        End Function

        Public Function CountTreatmentsGivenDuringHospitalization(ByVal pJournal As tbl_Journal) As Integer

            ' Counts worklist rows rather than distinct treatments.
            Return (From h In Context.tbl_HospitaliseTreatmentWorklists Where h.tbl_JournalTreatment.col_JournalID = pJournal.col_ID Select h.tbl_JournalTreatment).Count

        End Function

        Public Function GetTreatmentsGivenDuringHospitalization(ByVal pJournal As tbl_Journal) As IQueryable(Of tbl_JournalTreatment)

            Return (From h In Context.tbl_HospitaliseTreatmentWorklists Where h.tbl_JournalTreatment.col_JournalID = pJournal.col_ID Order By h.tbl_JournalTreatment.col_RDate Select h.tbl_JournalTreatment)

        End Function

    End Class
#End Region
End Class
