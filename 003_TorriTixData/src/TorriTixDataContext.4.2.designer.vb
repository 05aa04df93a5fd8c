Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq
Imports System.Linq.Expressions


Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class MedicalRecord

        ''' <summary>
        ''' Ëåêàðñêàÿ êàðòà: âîçâðàùàåò äàòó èñõîäà ïî óìîë÷àíèþ 
        ''' </summary>
        Public Function GetDefaultLeaveTime(ByVal pJournalId As Integer) As Date

            Try
                With Context

                    Dim lBillDateMin As Date
                    Dim lLeaveDefaultDate As Date

                    Dim lBookingQuery As IQueryable(Of tbl_TimeReservation)
                    Dim lBillSubQuery As IQueryable(Of tbl_Bill)
                    Dim lHospitaliseQuery As IQueryable(Of tbl_Hospitalise)
                    Dim lJournal As tbl_Journal
                    Dim lAdmissionDate As Date

                    lJournal = (From j In .tbl_Journals
                                Where j.col_ID = pJournalId
                                Select j).Single()

                    lBillDateMin = lJournal.col_UDate
                    lLeaveDefaultDate = lJournal.col_UDate
                    lAdmissionDate = lJournal.col_UDate

                    lBillSubQuery = (From b In .tbl_BillSubs
                                     Where b.col_RefID = pJournalId
                                     Select b.tbl_Bill).Distinct()

                    For Each lBill As tbl_Bill In lBillSubQuery

                        If lBill.col_CreatedDate > lBillDateMin Then
                            lBillDateMin = lBill.col_CreatedDate
                        End If

                    Next

                    lBookingQuery = (From r In .tbl_TimeReservations
                                      Where r.col_JournalID = pJournalId
                                      Select r)

                    If lBookingQuery.Count > 0 Then
                        lLeaveDefaultDate = lBookingQuery.First.col_End
                    End If

                    lHospitaliseQuery = (From h In .tbl_Hospitalises
                                         Where h.col_JournalID = pJournalId
                                         Select h)

                    If lHospitaliseQuery.Count > 0 Then

                        If lHospitaliseQuery.ToArray.First.col_EndDate Is Nothing Then
                            Return lBillDateMin
                        Else
                            Dim lEndDate As Date? = lHospitaliseQuery.First.col_EndDate
                            Return lEndDate
                        End If

                    Else

                        If lLeaveDefaultDate > lAdmissionDate Then
                            Return lLeaveDefaultDate
                        Else
                            Return lAdmissionDate
                        End If

                    End If

                End With

            Catch ex As Exception

                Throw New Exception(ex.Message)

            End Try

        End Function

        Public Function GetJournalIdUnderWhichTheAnimalIsHospitalized(ByVal pAnimalId As Integer) As Integer

            With Context

                Dim lHospitaliseQuery As IQueryable(Of tbl_Journal)

                lHospitaliseQuery = From h In .tbl_Hospitalises
                                          Where h.tbl_Journal.col_AnimalID = pAnimalId
                                          Select h.tbl_Journal

                If lHospitaliseQuery.Count > 0 Then
                    Return lHospitaliseQuery.First.col_ID
                Else
                    Return -1
                End If

            End With

        End Function

        Public Function GetRecordStatusEnum(ByVal pJournalStatusId As Integer) As TorriTix.Common.DevTypes.JournalKeyStatus

            With Context

                Dim lResult As Integer?

                lResult = (From e In .tbl_JournalStatus
                           Where e.col_ID = pJournalStatusId
                           Select e.col_StatusTypeEnumID).FirstOrDefault()

                If lResult Is Nothing Then 'Non dovrebbe ricadere nel caso lo status esista
                    Return CType(3, TorriTix.Common.DevTypes.JournalKeyStatus)
                Else
                    Return CType(lResult, TorriTix.Common.DevTypes.JournalKeyStatus)
                End If

            End With

        End Function

        Public Function HasPendingRecordEdits(ByVal pJournalId As Integer) As Boolean

            With Context

                Dim lJournal As tbl_Journal

                lJournal = (From j In .tbl_Journals
                            Where j.col_ID = pJournalId
                            Select j).SingleOrDefault()

                If lJournal IsNot Nothing Then

                    If (From at In lJournal.tbl_JournalAnamnesis Where at.col_Active Select at).Count > 0 OrElse _
                        (From lv In lJournal.tbl_JournalInvestigates Where lv.col_Active Select lv).Count > 0 OrElse _
                        (From lt In lJournal.tbl_JournalTreatments Where lt.col_Active Select lt).Count > 0 Then
                        Return True
                    End If

                End If

                Return False

            End With

        End Function

        Public Function IsAnimalHospitalized(ByVal pAnimalId As Integer) As Boolean

            Using lContext As New TorriTixDataContext()

                lContext.ObjectTrackingEnabled = False

                Return TorriTix.Data.TorriTixDataContext.CompiledQueries.IsAnimalHospitalized.Invoke(lContext, pAnimalId)

            End Using

        End Function

        Public Function IsHospitalizationRecord(ByVal pJournalId As Integer) As Boolean

            Using lContext As New TorriTixDataContext()

                lContext.ObjectTrackingEnabled = False

                Return TorriTix.Data.TorriTixDataContext.CompiledQueries.IsHospitalizationRecord.Invoke(lContext, pJournalId)

            End Using

        End Function

        Public Function GetLastJournalId(ByVal pAnimalId As Integer) As Integer
            With Context

                Dim lLastDbJournal As tbl_Journal

                lLastDbJournal = (From j In .tbl_Journals
                                 Where j.col_AnimalID = pAnimalId
                                 Order By j.col_RDate
                                 Select j).ToArray().LastOrDefault()

                If lLastDbJournal IsNot Nothing Then
                    Return lLastDbJournal.col_ID
                Else
                    Return Int32.MinValue
                End If

            End With

        End Function

        Public Function AnimalHasOpenRecords(ByVal pAnimalId As Integer) As Boolean

            With Context
                Dim lQuery As IQueryable(Of tbl_Journal)

                lQuery = From j In .tbl_Journals
                         Where j.col_AnimalID = pAnimalId AndAlso _
                         (j.col_LeaveDate Is Nothing OrElse _
                         j.tbl_JournalStatus.col_StatusTypeEnumID <> TorriTix.Common.DevTypes.JournalKeyStatus.LeaveOut)
                         Select j

                Context.Refresh(RefreshMode.OverwriteCurrentValues, lQuery)

                If lQuery.Count > 0 Then
                    Return True
                Else
                    Return False
                End If

            End With

        End Function

    End Class

End Class
