' Counts how many rows a journal structure node stands for in one form record, so that a schema
' tree can show figures on its nodes. GetRecordCount picks a data table from the node's section
' type and runs two counts on it. The first count covers only the current journal record. The
' second covers every journal of the same animal. Both counts come back in a JournalRecordCount,
' whose flag tells the caller whether to display them at all.
Imports System.Data.Linq.Mapping
Imports TorriTix.Common.DevTypes

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

#Region "Внутрисистемные типы"

    Partial Public NotInheritable Class SchemaNode

        ''' <summary>
        ''' The method returns zero counts with ShowCountOnNode False in two cases: the form record
        ''' has no values, or the node's section type matches none of the cases below. Callers
        ''' should test the flag, not a zero count, to decide whether numbers appear.
        ''' </summary>
        Public Function GetRecordCount(ByVal pFormRecord As FormRecord, ByVal pNode As tbl_JournalStructureNode) As JournalRecordCount
            GetRecordCount.RecordCount = 0
            GetRecordCount.HistoryCount = 0
            GetRecordCount.ShowCountOnNode = False

            If pFormRecord.HasValues Then
                Select Case pNode.col_JournalSectionTypeId
                    Case EnmJournalSectionTypes.Анамнез
                        ' Example: if this journal has 2 anamnesis rows and the animal has 5
                        ' across all its journals, RecordCount is 2 and HistoryCount is 5.
                        GetRecordCount.RecordCount = Context.tbl_JournalAnamnesis.Count(Function(a) a.col_JournalID = pFormRecord.RecordId)
                        GetRecordCount.HistoryCount = Context.tbl_JournalAnamnesis.Count(Function(a) a.tbl_Journal.col_AnimalID = pFormRecord.AnimalId)
                        GetRecordCount.ShowCountOnNode = True
                    Case EnmJournalSectionTypes.Предварительный_диагноз
                        '   с "произвольные данные"
                        Dim fAttachmentTypeIds = (From t In Context.tbl_JournalStructureAttachmentTypes Where t.col_JournalStructureNodeId = pNode.col_Id).Select(Function(t) t.col_JournalAttachmentTypeId)
                        ' When attachment types are bound to this node, only attachments of those
                        ' types are counted, for this journal and for the animal's whole history.
                        If fAttachmentTypeIds.Count > 0 Then
                            GetRecordCount.RecordCount = Context.tbl_JournalAttachments.Count(Function(a) fAttachmentTypeIds.Contains(a.col_JournalAttachmentTypeID.Value) AndAlso a.col_JournalID = pFormRecord.RecordId)
                            GetRecordCount.HistoryCount = Context.tbl_JournalAttachments.Count(Function(a) fAttachmentTypeIds.Contains(a.col_JournalAttachmentTypeID.Value) AndAlso a.tbl_Journal.col_AnimalID = pFormRecord.AnimalId)
                            GetRecordCount.ShowCountOnNode = True
                        Else
                            'без "произвольных данных"
                            Dim fAttachmentTypeIds2 = (From t In Context.tbl_JournalStructureAttachmentTypes Where t.tbl_JournalStructureNode.tbl_JournalStructureSchema.col_Id = pNode.col_SchemaId).Select(Function(t) t.col_JournalAttachmentTypeId)
                            ' The Not inverts the filter, so an attachment of a type bound to any
                            ' node of the schema is left out of this node's figure.
                            GetRecordCount.RecordCount = Context.tbl_JournalAttachments.Count(Function(a) Not fAttachmentTypeIds2.Contains(a.col_JournalAttachmentTypeID.Value) AndAlso a.col_JournalID = pFormRecord.RecordId)
                            GetRecordCount.HistoryCount = Context.tbl_JournalAttachments.Count(Function(a) Not fAttachmentTypeIds2.Contains(a.col_JournalAttachmentTypeID.Value) AndAlso a.tbl_Journal.col_AnimalID = pFormRecord.AnimalId)
                            GetRecordCount.ShowCountOnNode = True
                        End If
                    Case EnmJournalSectionTypes.Результаты_обследования
                        GetRecordCount.RecordCount = Context.tbl_JournalDiagnosis.Count(Function(d) d.col_JournalID = pFormRecord.RecordId)
                        GetRecordCount.HistoryCount = Context.tbl_JournalDiagnosis.Count(Function(d) d.tbl_Journal.col_AnimalID = pFormRecord.AnimalId)
                        GetRecordCount.ShowCountOnNode = True
                    Case EnmJournalSectionTypes.Лечение
                        ' This section takes its figures from tbl_JournalInvestigates rows,
                        ' matched by journal and by the animal of the linked journal.
                        GetRecordCount.RecordCount = Context.tbl_JournalInvestigates.Count(Function(e) e.col_JournalID = pFormRecord.RecordId)
                        GetRecordCount.HistoryCount = Context.tbl_JournalInvestigates.Count(Function(e) e.tbl_Journal.col_AnimalID = pFormRecord.AnimalId)
                        GetRecordCount.ShowCountOnNode = True
                    Case EnmJournalSectionTypes.Рецепты
                        GetRecordCount.RecordCount = Context.tbl_JournalMedicines.Count(Function(m) m.col_JournalID = pFormRecord.RecordId)
                        GetRecordCount.HistoryCount = Context.tbl_JournalMedicines.Count(Function(m) m.tbl_Journal.col_AnimalID = pFormRecord.AnimalId)
                        GetRecordCount.ShowCountOnNode = True
                    ' This section counts tbl_JournalTreatments rows the same way, first by the
                    ' current journal and then by the animal of each row's journal.
                    Case EnmJournalSectionTypes.Clinic_Fields_Insert_Sevice_Treatment
                        GetRecordCount.RecordCount = Context.tbl_JournalTreatments.Count(Function(t) t.col_JournalID = pFormRecord.RecordId)
                        GetRecordCount.HistoryCount = Context.tbl_JournalTreatments.Count(Function(t) t.tbl_Journal.col_AnimalID = pFormRecord.AnimalId)
                        GetRecordCount.ShowCountOnNode = True
                    Case EnmJournalSectionTypes.Вес_питомца
                        GetRecordCount.RecordCount = Context.tbl_AnimalWeights.Count(Function(w) w.col_JournalID = pFormRecord.RecordId)
                        ' Weight rows carry their own animal id, so the history count filters on
                        ' it directly instead of going through the linked journal as the other
                        ' sections do.
                        GetRecordCount.HistoryCount = Context.tbl_AnimalWeights.Count(Function(w) w.col_AnimalID = pFormRecord.AnimalId)
                        GetRecordCount.ShowCountOnNode = True
                End Select
            End If
        End Function

    End Class

#End Region

End Class
