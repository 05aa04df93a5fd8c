Imports Torritix.Common.DevTypes
Imports System.Transactions
Imports System.Data.Linq

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

#Region " Medical Record Class "

    Partial Public NotInheritable Class MedicalRecord

#Region " Journal "

        ''' <summary>
        ''' Returns -1 when no row matches. Only stays without an end date count. There is no Order
        ''' By, so with several open stays First takes whichever journal the database returns first.
        ''' </summary>
        Public Function GetJournalIdUnderWhichTheAnimalIsHospitalized(pAnimalId As Integer) As Integer
            Dim journals = (From h In Context.tbl_Hospitalises
                       Where h.tbl_Journal.col_AnimalID = pAnimalId AndAlso
                             h.col_EndDate Is Nothing
                       Select h.tbl_Journal)
            If journals.Count > 0 Then
                Return journals.First.col_ID
            End If
            Return -1
        End Function

        Public Function GetRecordStatusEnum(pJournalStatusId As Integer) As JournalKeyStatus
            Dim statusTypeEnum As JournalKeyStatus
            Dim statusTypeEnumId = (From e In Context.tbl_JournalStatus
                       Where e.col_ID = pJournalStatusId
                       Select e.col_StatusTypeEnumID).FirstOrDefault
            ' FirstOrDefault gives Nothing both for an unknown id and for a null column, so both
            ' map to Failure.
            If statusTypeEnumId.HasValue Then
                statusTypeEnum = statusTypeEnumId
            Else
                ' by default, if the journal status was not found, return the "failed" status
                statusTypeEnum = JournalKeyStatus.Failure
            End If
            Return statusTypeEnum
        End Function

        Public Function HasPendingRecordEdits(pJournalId As Integer) As Boolean
            Dim journal = (From j In Context.tbl_Journals
                           Where j.col_ID = pJournalId).SingleOrDefault
            ' An unknown journal id gives False, the same answer as a journal with no pending
            ' edits.
            If journal IsNot Nothing Then ' jurnal found

                ' check the anamneze
                Dim pendingCount = (From a In journal.tbl_JournalAnamnesis
                         Where a.col_IsPending
                         Select a).Count
                If pendingCount > 0 Then Return True ' there is at least one pending edit in the anamneze

                ' check the clinical investigations (if any)
                pendingCount = (From i In journal.tbl_JournalInvestigates
                     Where i.col_IsPending
                     Select i).Count
                If pendingCount > 0 Then Return True ' there is at least one pending edit in the clinical investigations

                ' check the treatment (if any)
                pendingCount = (From tt In journal.tbl_JournalTreatments
                     Where tt.col_IsPending
                     Select tt).Count
                If pendingCount > 0 Then Return True ' there is at least one pending edit in the treatment
            End If

            ' no pending edits found
            Return False
        End Function

        ' Returns True if there are no errors when cancelling the pending record edits, otherwise False
        Public Function CancelAllPendingRecordEdits(pJournalId As Integer) As Boolean
            ' SubmitChanges saves every change tracked by the shared Context, not only these
            ' flags. A missing journal still returns True. Any exception, including one from the
            ' lookup, gives False.
            Try
                Dim journal = (From j In Context.tbl_Journals
                               Where j.col_ID = pJournalId).SingleOrDefault
                If journal IsNot Nothing Then ' jurnal found
                    ' check the anamneze
                    For Each anamnesis In (From a In journal.tbl_JournalAnamnesis
                                           Where a.col_IsPending
                                           Select a)
                        ' cancel the pending status of the anamnestic entry
                        anamnesis.col_IsPending = False
                    Next

                    ' check the clinical investigations (if any)
                    For Each investigation In (From i In journal.tbl_JournalInvestigates
                                               Where i.col_IsPending
                                               Select i)
                        ' cancel the pending status of the clinical investigation
                        investigation.col_IsPending = False
                    Next

                    ' check the treatments (if any)
                    For Each treatment In (From tt In journal.tbl_JournalTreatments
                                           Where tt.col_IsPending
                                           Select tt)
                        ' cancel the pending status of the treatment
                        treatment.col_IsPending = False
                    Next
                End If

                ' save the changes
                Context.SubmitChanges()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsAnimalHospitalized(pAnimalId As Integer) As Boolean
            ' This uses its own read-only context, so the result ignores unsaved changes in the
            ' shared Context and leaves its cache untouched. Tracking must be turned off before
            ' the first query.
            Using ctx As New TorriTixDataContext
                ctx.ObjectTrackingEnabled = False

                Return (From h In ctx.tbl_Hospitalises
                        Where h.tbl_Journal.col_AnimalID = pAnimalId AndAlso
                              h.col_EndDate = Nothing).Count > 0
            End Using
        End Function

        ''' <summary>
        ''' This is true for any stay on the journal, ended or not.
        ''' </summary>
        Public Function IsHospitalizationRecord(pJournalId As Integer) As Boolean
            Using ctx As New TorriTixDataContext
                ctx.ObjectTrackingEnabled = False

                Return (From h In ctx.tbl_Hospitalises
                        Where h.col_JournalID = pJournalId).Count > 0
            End Using
        End Function

        ''' <summary>
        ''' Returns Integer.MinValue when the animal has no journal, unlike the -1 used by
        ''' GetJournalIdUnderWhichTheAnimalIsHospitalized. All journals are loaded and sorted
        ''' ascending by col_RDate, so the last one has the latest date. With equal dates, which one
        ''' wins is not fixed.
        ''' </summary>
        Public Function GetLastJournalId(pAnimalId As Integer) As Integer
            'The method of returning of last journal id is made on basis of entry into doctor's ambulance
            ' er serving one animal or another. This could lead to ambiguities in case of posted future 
            'entrances. You must either do the userinterface of change the calculation here'.
            Dim lastjid = (From j In Context.tbl_Journals
                           Where j.col_AnimalID = pAnimalId
                           Order By j.col_RDate
                           Select j).ToArray.LastOrDefault
            If lastjid IsNot Nothing Then
                Return lastjid.col_ID
            Else
                Return Integer.MinValue
            End If
        End Function

        ''' <summary>
        ''' An animal counts as having open records when any journal lacks a leave date or has a
        ''' status other than ClosedAsRecovered. The Refresh call runs the query and reloads
        ''' cached journals in the shared Context from the database, keeping unsaved edits to
        ''' them. Count then queries again.
        ''' </summary>
        Public Function AnimalHasOpenRecords(ByVal pAnimalId As Integer) As Boolean
            ' return true if animal has open journals
            ' TO BE OBSERVED!!! If leaveDate is Nothing and End date is Nothing, then journal is open!
            'These datetimes are only set if the doctor gave the proper closure
            ' parameters. 
            Dim openRecords = From j In Context.tbl_Journals
                              Where j.col_AnimalID = pAnimalId AndAlso
                                   (j.col_LeaveDate = Nothing OrElse
                                   j.tbl_JournalStatus.col_StatusTypeEnumID <> JournalKeyStatus.ClosedAsRecovered)

            ' reload the data

            Context.Refresh(Linq.RefreshMode.KeepChanges, openRecords)

            If openRecords.Count > 0 Then
                Return True
            Else
                Return False ' no open records
            End If
        End Function

#End Region

    End Class

#End Region

End Class
