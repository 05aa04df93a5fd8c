' Finds the bills linked to one medical journal. It looks at the bill sub-rows of the context and
' keeps those whose collection type and reference ID point at the journal, its medicines or its
' treatments. It joins the four matches into one set and maps each to its bill's ID and displayed
' number.
Imports Torritix.Common
Imports Torritix.Common.DevTypes
Imports System.Data.Linq
Imports pvStdLib

Partial Public Class TorriTixDataContext
    Inherits DataContext

    Partial Public NotInheritable Class MedicalRecord

        Public Function GetRelatedBills(ByVal pJournalId As Integer) As List(Of BillNumber)

            Using db As New TorriTixDataContext

                db.ObjectTrackingEnabled = False

                ' The journal ID that every sub-query below is filtered on.
                Dim pr = pJournalId

                ' Only subs with a RefID are kept, so the later .Value reads always have a value.
                Dim bsqAll = From s In Context.tbl_BillSubs _
                             Where s.col_RefID IsNot Nothing

                Dim bsqMed = From s In bsqAll _
                            Where s.col_CollectionTypeEnumID = CollectionType.Journal_Medicine _
                            AndAlso (From m In Context.tbl_JournalMedicines _
                                 Where m.col_JournalID = pr _
                                 Select m.col_ID).Contains(s.col_RefID.Value)

                ' Subjournal subs are matched against the journal's treatment IDs, the same ones
                ' as below, and told apart only by collection type.
                Dim bsqSubJournals = From s In bsqAll _
                                Where s.col_CollectionTypeEnumID = CollectionType.Journal_Subjournal _
                                    AndAlso (From tr In Context.tbl_JournalTreatments _
                                         Where tr.col_JournalID = pr _
                                         Select tr.col_ID).Contains(s.col_RefID.Value)

                Dim bsqTr = From s In bsqAll _
                            Where s.col_CollectionTypeEnumID = CollectionType.Journal_Treatment _
                                AndAlso (From i In Context.tbl_JournalTreatments _
                                         Where i.col_JournalID = pr _
                                         Select i.col_ID).Contains(s.col_RefID.Value)

                ' Allergies-book subs point straight at the journal, so RefID must equal
                ' pJournalId.
                Dim bsqJournal = From s In bsqAll _
                            Where s.col_CollectionTypeEnumID = CollectionType.Journal_AllergiesBook _
                                    AndAlso (From j In Context.tbl_Journals _
                                         Where j.col_ID = pr _
                                         Select j.col_ID).Contains(s.col_RefID.Value)


                Dim bsq = (bsqMed.Union(bsqSubJournals)).Union(bsqTr).Union(bsqJournal)

                Dim eBillDis = From a In bsq _
                                    Select New BillNumber(a.tbl_Bill.col_ID, _
                                                          a.tbl_Bill.col_BillNumberDisplayed)

                ' Several subs can share one bill, so a bill may appear more than once before
                ' Distinct. ToList runs the query.
                Return eBillDis.Distinct.ToList

            End Using

        End Function

    End Class

End Class
