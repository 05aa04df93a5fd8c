' Reads veterinary journal rows through LINQ to SQL in three ways: the journals one user changed
' on a given day, the day of that user's most recently updated journal, and a filtered, sorted
' query over one animal's journals. GetRecentRecordsByDateAndUserId first asks the private
' change-log helper for journal row IDs, then loads those journals and flattens each into a
' RecentPatientRecord. The first and third queries use the shared Context, while
' GetLastRecordChangeDateByUser opens its own read-only context.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq.Mapping
Imports System.Linq
Imports System.Linq.Expressions
Imports Torritix.Common.DevTypes

Partial Public Class TorriTixDataContext
	Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class MedicalRecord

        ''' <summary>
        ''' Returns an empty list when the change log has no matching rows for that user and day.
        ''' </summary>
        Public Function GetRecentRecordsByDateAndUserId(pDate As Date, pUserId As Integer) As List(Of RecentPatientRecord)
            Dim resultList As New List(Of RecentPatientRecord)
            Dim resItems = (From j In Context.tbl_Journals _
                           Where GetListOfUserChangedMedicalRecordsFromChangeLog(pDate, pUserId).Contains(j.col_ID)).ToList()
            ' Copies the loaded list again without changing its content or order.
            resItems = (From j In resItems).ToList()

            For Each JournalItem In resItems
                ' Each summary takes the customer name through the journal's animal and that
                ' animal's customer.
                resultList.Add(New RecentPatientRecord(JournalItem.col_ID _
                                                       , JournalItem.JournalNumber _
                                                       , JournalItem.col_RDate _
                                                       , JournalItem.tbl_Animal.tbl_Customer.col_Customer _
                                                       , JournalItem.tbl_Animal.col_Name))
            Next
            Return resultList

        End Function

        ''' <summary>
        ''' Counts the user's changes to journal rows on pDate's day. Changes to col_LeaveDate are
        ''' ignored, and Distinct returns each row ID once.
        ''' </summary>
        Private Function GetListOfUserChangedMedicalRecordsFromChangeLog(pDate As Date, pUserId As Integer) As List(Of Integer)
            ' Comparing day, month and year separately matches any time within pDate's calendar
            ' day, so a change at 23:59 that day is included and one at 00:00 the next day is not.
            Dim retList = ((From c As vie_ChangeLog In Context.vie_ChangeLogs _
                           Where c.col_UserID = pUserId _
                                 AndAlso c.col_TableName = "tbl_Journal" _
                                 AndAlso Not c.col_ColumnName = "col_LeaveDate" _
                                 AndAlso c.col_Date.Day = pDate.Day _
                                 AndAlso c.col_Date.Month = pDate.Month _
                                 AndAlso c.col_Date.Year = pDate.Year).Select(Function(c) c.col_RowID)).Distinct.ToList()

            Return retList
        End Function

        ''' <summary>
        ''' Returns the date part of col_UDate on the current user's most recently updated journal,
        ''' or today's date if that user has no journals.
        ''' </summary>
        Public Function GetLastRecordChangeDateByUser() As Date
            Using dataContext = New TorriTixDataContext()
                ' The query only reads, so change tracking is switched off for this context.
                dataContext.ObjectTrackingEnabled = False
                Dim recs As tbl_Journal = (From j In dataContext.tbl_Journals Where j.col_UserID = Torritix.Security.User.UserId).OrderByDescending(Function(j) j.col_UDate).FirstOrDefault
                If recs IsNot Nothing Then
                    Return recs.col_UDate.Date
                End If
            End Using
            Return Now.Date
        End Function

        ''' <summary>
        ''' Returns an unexecuted query that runs when the caller enumerates it. Only
        ''' pCurrentRecord.col_AnimalID is used, so the current record itself is among the results.
        ''' </summary>
        Public Function GetPreviousMedicalRecordsByAnimalId(pCurrentRecord As tbl_Journal, pSortOrder As SortDirection, pHistoryHorizon As JournalHistoryFilter) As IQueryable(Of tbl_Journal)
            Dim resultTbl As IQueryable(Of tbl_Journal) = Nothing
            Select Case pHistoryHorizon
                Case JournalHistoryFilter.AllRecords
                    Select Case pSortOrder
                        Case SortDirection.Ascending
                            resultTbl = From j In Context.tbl_Journals _
                                        Where j.col_AnimalID = pCurrentRecord.col_AnimalID _
                                        Order By j.col_Date
                                        Select j
                        Case Else
                            resultTbl = From j In Context.tbl_Journals _
                                        Where j.col_AnimalID = pCurrentRecord.col_AnimalID _
                                        Order By j.col_Date Descending
                                        Select j
                    End Select
                ' Filters on col_RDate but sorts on col_Date. Keeps years above the current year
                ' minus 3, so in year Y only Y-2, Y-1 and Y pass.
                Case JournalHistoryFilter.OlderThan
                    Select Case pSortOrder
                        Case SortDirection.Ascending
                            resultTbl = From j In Context.tbl_Journals Where j.col_AnimalID = pCurrentRecord.col_AnimalID _
                            AndAlso j.col_RDate.Year > Now.Year - 3 Order By j.col_Date Select j
                        Case Else
                            resultTbl = From j In Context.tbl_Journals Where j.col_AnimalID = pCurrentRecord.col_AnimalID _
                            AndAlso j.col_RDate.Year > Now.Year - 3 Order By j.col_Date Descending Select j
                    End Select
                ' The window reaches back a rolling twelve months from the current moment,
                ' including the time of day.
                Case JournalHistoryFilter.LastYear
                    Select Case pSortOrder
                        Case SortDirection.Ascending
                            resultTbl = From j In Context.tbl_Journals Where j.col_AnimalID = pCurrentRecord.col_AnimalID _
                            AndAlso j.col_RDate >= Now.AddMonths(-12) Order By j.col_Date Select j
                        Case Else
                            resultTbl = From j In Context.tbl_Journals Where j.col_AnimalID = pCurrentRecord.col_AnimalID _
                            AndAlso j.col_RDate >= Now.AddMonths(-12) Order By j.col_Date Descending Select j
                    End Select
            End Select
            ' Is Nothing for any pHistoryHorizon value not handled above.
            Return resultTbl
        End Function

    End Class


End Class
