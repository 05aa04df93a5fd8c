' Radiology lookup queries on the LINQ to SQL data context. Each method starts from a whole table
' and checks its key with IsEditValueValid. If the key is not valid it returns Nothing rather than
' an empty sequence; otherwise it returns a filtered query. The lookups form a chain: modality
' leads to anatomy level 1, then level 2, then examination. An order leads to its sub rows, its
' results and, through the first matching result, the result sub rows. The filtered queries are
' deferred, so they run when enumerated and need this context to still be open.
Imports System.Data.Common
Imports System.Data.Linq
Imports System.Data.SqlClient
Imports DevExpress.XtraScheduler.iCalendar.Components
Imports Torritix.Binaries
Imports Torritix.Common
Imports Torritix.Data.SecurityAccess
Imports Torritix.Security
Imports Torritix.Utility

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

#Region " Radiology "

    ''' <summary>
    ''' Parameters are untyped Objects converted with CInt, and the method returns the price journal
    ''' rows for the most specific level supplied. Example: (5, 8, Nothing) fails the first test and
    ''' matches the second, giving rows with level 1 = 5, level 2 = 8 and no examination.
    ''' </summary>
    Public Function GetRadExaminationPriceJournal(ByVal pRadAnatomyLevel1ID, ByVal pRadAnatomyLevel2ID, ByVal pRadExaminationID) As IEnumerable(Of tbl_RadExaminationPriceJournal)

        Dim qry = From t In tbl_RadExaminationPriceJournals
                  Select t

        ' The tests go from most to least specific. If the level-1-only test came first, it would
        ' take every call and always demand a null level 2 and a null examination.
        If IsEditValueValid(pRadAnatomyLevel1ID) AndAlso IsEditValueValid(pRadExaminationID) AndAlso IsEditValueValid(pRadAnatomyLevel2ID) Then
            qry = qry.Where(Function(t) t.col_RadAnatomyLevel1ID = CInt(pRadAnatomyLevel1ID))
            qry = qry.Where(Function(t) t.col_RadAnatomyLevel2ID.HasValue AndAlso t.col_RadAnatomyLevel2ID.Value = CInt(pRadAnatomyLevel2ID))
            qry = qry.Where(Function(t) t.col_RadExaminationID.HasValue AndAlso t.col_RadExaminationID.Value = CInt(pRadExaminationID))
            Return qry.AsEnumerable
        End If
        If IsEditValueValid(pRadAnatomyLevel2ID) AndAlso IsEditValueValid(pRadAnatomyLevel1ID) Then
            qry = qry.Where(Function(t) t.col_RadAnatomyLevel1ID = CInt(pRadAnatomyLevel1ID))
            qry = qry.Where(Function(t) t.col_RadAnatomyLevel2ID.HasValue AndAlso t.col_RadAnatomyLevel2ID.Value = CInt(pRadAnatomyLevel2ID))
            ' Journal rows priced at the level 2 tier leave the examination empty, so
            ' examination-specific rows are kept out here.
            qry = qry.Where(Function(t) t.col_RadExaminationID Is Nothing)
            Return qry.AsEnumerable
        End If
        If IsEditValueValid(pRadAnatomyLevel1ID) Then
            qry = qry.Where(Function(t) t.col_RadAnatomyLevel1ID = CInt(pRadAnatomyLevel1ID))
            qry = qry.Where(Function(t) t.col_RadAnatomyLevel2ID Is Nothing)
            qry = qry.Where(Function(t) t.col_RadExaminationID Is Nothing)
            Return qry.AsEnumerable
        End If

        ' This is reached when level 1 is not valid, even if level 2 or the examination is, so
        ' callers must test for Nothing.
        Return Nothing
    End Function

    ''' <summary>
    ''' The anatomy and examination getters each filter by the parent key chosen one step up the
    ''' chain.
    ''' </summary>
    Public Function GetRadAnatomyLevel1(ByVal pRadModalityID) As IEnumerable(Of tbl_RadAnatomyLevel1)
        Dim qry As IQueryable(Of tbl_RadAnatomyLevel1)

        qry = From t In tbl_RadAnatomyLevel1s
            Select t

        If IsEditValueValid(pRadModalityID) Then
            qry = qry.Where(Function(t) t.col_RadModalityID = CInt(pRadModalityID))
            Return qry.AsEnumerable
        Else
            Return Nothing
        End If
    End Function

    Public Function GetRadAnatomyLevel2(ByVal pRadAnatomyLevel1ID) As IEnumerable(Of tbl_RadAnatomyLevel2)
        Dim qry As IQueryable(Of tbl_RadAnatomyLevel2)

        qry = From t In tbl_RadAnatomyLevel2s
            Select t

        If IsEditValueValid(pRadAnatomyLevel1ID) Then
            qry = qry.Where(Function(t) t.col_RadAnatomyLevel1ID = CInt(pRadAnatomyLevel1ID))
            Return qry.AsEnumerable
        Else
            Return Nothing
        End If
    End Function

    Public Function GetRadExamination(ByVal pRadAnatomyLevel2ID) As IEnumerable(Of tbl_RadExamination)
        Dim qry As IQueryable(Of tbl_RadExamination)

        qry = From t In tbl_RadExaminations
            Select t

        If IsEditValueValid(pRadAnatomyLevel2ID) Then
            qry = qry.Where(Function(t) t.col_RadAnatomyLevel2ID = CInt(pRadAnatomyLevel2ID))
            Return qry.AsEnumerable
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Filters on the primary key, so the result holds at most one order but is still returned as a
    ''' sequence.
    ''' </summary>
    Public Function GetRadOrder(ByVal pRadOrderID) As IEnumerable(Of tbl_RadOrder)
        Dim qry As IQueryable(Of tbl_RadOrder)

        qry = From t In tbl_RadOrders
            Select t

        If IsEditValueValid(pRadOrderID) Then
            qry = qry.Where(Function(t) t.col_ID = CInt(pRadOrderID))
            Return qry.AsEnumerable
        Else
            Return Nothing
        End If
    End Function

    Public Function GetRadOrderSub(ByVal pRadOrderID) As IEnumerable(Of tbl_RadOrderSub)
        Dim qry As IQueryable(Of tbl_RadOrderSub)

        qry = From t In tbl_RadOrderSubs
            Select t

        If IsEditValueValid(pRadOrderID) Then
            qry = qry.Where(Function(t) t.col_RadOrderID = CInt(pRadOrderID))
            Return qry.AsEnumerable
        Else
            Return Nothing
        End If
    End Function

    Public Function GetRadResult(ByVal pRadOrderID) As IEnumerable(Of tbl_RadResult)
        Dim qry As IQueryable(Of tbl_RadResult)

        qry = From t In tbl_RadResults
            Select t

        If IsEditValueValid(pRadOrderID) Then
            qry = qry.Where(Function(t) t.col_RadOrderID = CInt(pRadOrderID))
            Return qry.AsEnumerable
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Resolves in two steps: it finds the first result for the order, then returns the sub rows
    ''' keyed by that result's ID. If an order has several results, only the first one's sub rows
    ''' are returned.
    ''' </summary>
    Public Function GetRadResultSub(ByVal pRadOrderID) As IEnumerable(Of tbl_RadResultSub)
        Dim qry As IQueryable(Of tbl_RadResultSub)
        Dim radResult As tbl_RadResult

        If IsEditValueValid(pRadOrderID) = False Then Return Nothing
        radResult = (From t In tbl_RadResults
                              Where t.col_RadOrderID = CInt(pRadOrderID)).FirstOrDefault
        If radResult Is Nothing Then Return Nothing
        If Not IsEditValueValid(radResult.col_RadOrderID) Then Return Nothing
        qry = From t In tbl_RadResultSubs
            Select t

        ' The lambda captures the result entity found above, and its ID is read when the query is
        ' translated.
        qry = qry.Where(Function(t) t.col_RadResultID = radResult.col_ID)
        Return qry.AsEnumerable
    End Function

    ''' <summary>
    ''' SingleOrDefault yields 0 when no modality maps to this attachment type. It throws if more
    ''' than one does.
    ''' </summary>
    Public Function GetRadModalityIDByJournalAttachmentID(ByVal pJournalAttachmentTypeID As Integer) As Integer
        Dim radModalityID As Integer

        radModalityID = (From c In tbl_RadModalities
                         Where c.col_JournalAttachmentTypeID = pJournalAttachmentTypeID
                         Select c.col_ID).SingleOrDefault

        Return radModalityID
    End Function

#End Region

End Class
