' Picks one row of tbl_Journals at random through Context, sampling by ID range rather than by row
' position. It first reads the smallest and largest col_ID in two separate queries, then draws an
' ID between them, then fetches the row with that exact ID. When no row has the drawn ID, it calls
' itself again, so the bounds are read again and a new ID is drawn. An empty table gives Nothing.
Option Strict On
Option Explicit On

Imports System.Data.Linq
Imports System.ComponentModel

Partial Public Class TorriTixDataContext
    Inherits DataContext

    Partial Public NotInheritable Class MedicalRecord

#Region "Querying"

        ''' <summary>
        ''' Returns a tbl_Journal chosen by a random ID within the current ID range, or Nothing when
        ''' the table has no rows.
        ''' </summary>
        Public Function GetRandomMedicalRecord() As tbl_Journal
            'Get random journal to optimize the binding speed

            Dim JournalIdMin As Integer = Context.tbl_Journals.Select(Function(j) CType(j.col_ID, Integer?)).Min().GetValueOrDefault()
            ' Casting col_ID to Integer? lets Min and Max yield Nothing on an empty table instead
            ' of failing. GetValueOrDefault then turns that into 0, so an empty table leaves both
            ' bounds at 0.
            Dim JournalIdMax As Integer = Context.tbl_Journals.Select(Function(j) CType(j.col_ID, Integer?)).Max().GetValueOrDefault()
            ' Starting from the minimum covers the case where all rows share one ID. For example,
            ' a table holding only ID 7 gives min and max of 7, so 7 is fetched without drawing.
            Dim outputJournalID As Integer = JournalIdMin

            ' A draw is only made when the bounds differ. Equal bounds mean either a single
            ' distinct ID or an empty table.
            If JournalIdMin <> JournalIdMax Then
                Dim random As New Random
                ' Random.Next excludes its upper bound, so the ID lies from the minimum up to the
                ' maximum minus one. For example, min 5 and max 9 draws one of 5, 6, 7 or 8.
                outputJournalID = random.Next(JournalIdMin, JournalIdMax)
            Else
                ' Equal bounds of 0 are read as the empty-table result of GetValueOrDefault, so
                ' the method stops here rather than looking up ID 0.
                If JournalIdMin = 0 Then
                    Return Nothing
                End If
            End If

            ' FirstOrDefault gives Nothing when the drawn ID falls in a gap between existing IDs,
            ' for instance ID 6 when only 5 and 8 exist.
            Dim mr = Context.tbl_Journals.FirstOrDefault(Function(j) j.col_ID = outputJournalID)

            'If the record with the random id returns no record(it might have been deleted prior) then try again
            If mr Is Nothing Then
                ' Each retry is a fresh call: both bound queries run again and a new Random draws
                ' a new ID. The retries continue until a drawn ID matches an existing row.
                Return GetRandomMedicalRecord() 'Try again
            Else
                Return mr
            End If
        End Function

#If False Then
        Public Function GetAnamnesesHistoryForAnimal(pAnimalId As Integer) As IQueryable(Of tbl_JournalAnamnesi)
            Return From a In Context.tbl_JournalAnamnesis
                                            Where a.tbl_Journal.col_AnimalID = pAnimalId
                                            Order By a.tbl_Journal.col_Date
                                            Select a

        End Function

        Public Function GetDiagnosesHistoryForAnimal(pAnimalId As Integer) As IQueryable(Of tbl_JournalDiagnosi)
            Return From d In Context.tbl_JournalDiagnosis
                                            Where d.tbl_Journal.col_AnimalID = pAnimalId
                                            Order By d.tbl_Journal.col_Date
                                            Select d


        End Function


        Public Function GetExaminationHistoryForAnimal(pAnimalId As Integer) As IQueryable(Of tbl_JournalInvestigate)


            Return From e In Context.tbl_JournalInvestigates
                                            Where e.tbl_Journal.col_AnimalID = pAnimalId
                                            Order By e.tbl_Journal.col_Date
                                            Select e

        End Function

        Public Function GetTreatmentHistoryForAnimal(pAnimalId As Integer) As IQueryable(Of tbl_JournalTreatment)
            Return From t In Context.tbl_JournalTreatments
                                            Where t.tbl_Journal.col_AnimalID = pAnimalId
                                            Order By t.tbl_Journal.col_Date
                                            Select t

        End Function

        Public Function GetMedicineHistoryForAnimal(pAnimalId As Integer) As IQueryable(Of tbl_JournalMedicine)

            Return From m In Context.tbl_JournalMedicines
                                            Where m.tbl_Journal.col_AnimalID = pAnimalId
                                            Order By m.tbl_Journal.col_Date
                                            Select m

        End Function


        Public Function GetFreetextHistoryForAnimal(pAnimal As Integer, Optional pDocumentNodeId As Integer = -1) As IQueryable(Of tbl_JournalFreeText)

            If pDocumentNodeId > -1 Then

                Dim FreetextTypeId As Integer? = (From n In Context.tbl_JournalStructureNodes Where n.col_Id = pDocumentNodeId).Select(Function(n) n.col_FreetextTypeId).FirstOrDefault
                Return From f In Context.tbl_JournalFreeTexts
                                            Where f.tbl_Journal.col_AnimalID = pAnimal AndAlso f.col_FreeTextTypeID = FreetextTypeId
                                            Order By f.tbl_Journal.col_Date
                                            Select f

            Else

                Return From f In Context.tbl_JournalFreeTexts
                                           Where f.tbl_Journal.col_AnimalID = pAnimal
                                           Order By f.tbl_Journal.col_Date
                                           Select f

            End If

        End Function

        Public Function GetAttachmentsAssociatedWithNodeAndAnimal(pNode As tbl_JournalStructureNode, pAnimalId As Integer) As IQueryable(Of tbl_JournalAttachment)

            Dim attTypesIds = From t In
                                  Context.MedicalRecords.NavigationSchemas.Nodes.AssociatedAttachments.Attachment.GetAssociatedAttachmentTypesForNode(pNode.col_Id)
                              Select t.col_JournalAttachmentTypeId

            Dim attachments As IQueryable(Of tbl_JournalAttachment) = Nothing

            'attachements whose attachment type is one of the admitted ones
            If attTypesIds.Any Then

                'attachements  whose attachment type is of some type

                attachments = From a In Context.tbl_JournalAttachments
                              Where attTypesIds.Contains(a.col_JournalAttachmentTypeID.Value) And a.tbl_Journal.col_AnimalID = pAnimalId
                              Select a


            Else
                'If the node is the document node return attachements with document type
                If pNode.col_JournalSectionTypeId = 803 Then

                    'Get the attachements ids associated with documents in structure
                    attTypesIds = From t In Context.tbl_JournalStructureAttachmentTypes
                                  Where t.tbl_JournalStructureNode.col_SchemaId = pNode.col_SchemaId
                                  Select t.col_JournalAttachmentTypeId

                    'attachements  whose attachment type is NOT a document type
                    attachments = From a In Context.tbl_JournalAttachments
                                  Where Not attTypesIds.Contains(a.col_JournalAttachmentTypeID.Value) And a.tbl_Journal.col_AnimalID = pAnimalId
                                  Select a

                Else

                    Return attachments

                End If


            End If

            Return attachments

        End Function
#End If


#End Region


    End Class
End Class
