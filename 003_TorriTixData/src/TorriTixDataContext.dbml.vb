' Adds lookup and dependency-check queries to the LINQ to SQL data context for the radiology
' modality, anatomy level, examination, order and journal attachment type tables. Single-value
' lookups use SingleOrDefault or FirstOrDefault, so a missing row gives a default value instead of
' an exception. The collection methods return deferred queries that run only when the caller
' enumerates them, so the context must still be open at that point. The existence checks first
' pass the ID through Common.StdLib.IsEditValueValid and skip the database when it fails.
Option Strict Off
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq
Imports System.Linq.Expressions


Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext
    
    Public Function GetJournalAttachmentTypeIDByModality(ByVal pID As Integer) As Integer
        ' If no modality has the ID, the result is the default value, 0. If more than one row
        ' matches, SingleOrDefault throws.
        Dim result As Integer = (From c As tbl_RadModality In Me.tbl_RadModalities
                    Where (c.col_ID = pID) Select c.col_JournalAttachmentTypeID).SingleOrDefault
        Return result
    End Function
    
    Public Function GetRadAnatomyLevel2IDByRadExaminationID(ByVal pRadExaminationID As Integer) As Integer
        ' The join returns the level-2 ID only when the examination's level-2 row exists. For
        ' example, examination 5 pointing at level-2 row 9 returns 9, but returns 0 if row 9 is
        ' absent.
        Dim result As Integer = (From c As tbl_RadAnatomyLevel2 In Me.tbl_RadAnatomyLevel2s Join d As tbl_RadExamination In Me.tbl_RadExaminations
                     On c.col_ID Equals d.col_RadAnatomyLevel2ID Where d.col_ID = pRadExaminationID Select c.col_ID).SingleOrDefault
        Return result
    End Function
    
    Public Function GetRadAnatomyLevel1IDByRadAnatomyLevel2ID(ByVal pRadAnatomyLevel2ID As Integer) As Integer
        ' Works the same way one level up: it follows the level-2 row's level-1 ID and checks that
        ' the level-1 row exists.
        Dim result As Integer = (From c As tbl_RadAnatomyLevel1 In Me.tbl_RadAnatomyLevel1s Join d As tbl_RadAnatomyLevel2 In Me.tbl_RadAnatomyLevel2s
                     On c.col_ID Equals d.col_RadAnatomyLevel1ID Where d.col_ID = pRadAnatomyLevel2ID Select c.col_ID).SingleOrDefault
        Return result
    End Function
    
    Public Function GetRadModalityIsPreliminaryByID(ByVal pRadModalityID As Integer) As Integer
        Dim result As Integer? = (From c As tbl_RadModality In Me.tbl_RadModalities
                    Where (c.col_ID = pRadModalityID) Select c.col_IsPreliminary).SingleOrDefault
        Return CType(result,Integer)
    End Function
    
    Public Function GetModalitiesFromJournalAttachmentType() As System.Collections.Generic.IEnumerable(Of tbl_JournalAttachmentType)
        ' This fixed set of seven IDs becomes an IN list in the generated SQL, so only those
        ' attachment type rows are returned.
        Dim modalityIDs As Integer() = {146, 147, 148, 149, 150, 151, 152}
        Dim result =
            From t In Me.tbl_JournalAttachmentTypes
                Where modalityIDs.Contains(t.col_ID)
                Select t
    
        Return result
    End Function
    
    Public Function GetJournalAttachmentTypeTranslationByRefId(ByVal pRefId As Integer) As System.Collections.Generic.IEnumerable(Of tbl_JournalAttachmentTypeTranslation)
        Dim result =
            From t In Me.tbl_JournalAttachmentTypeTranslations
                Where t.col_refID = pRefId
                Select t
    
        Return result
    End Function
    
    ''' <summary>
    ''' FirstOrDefault returns Nothing when there is no match, and it silently takes the first row
    ''' if there are duplicates.
    ''' </summary>
    Public Function GetJournalAttachmentTypeById(ByVal pId As Integer) As tbl_JournalAttachmentType
        Dim result =
            (From t In Me.tbl_JournalAttachmentTypes
                Where t.col_ID = pId).FirstOrDefault
    
        Return result
    End Function
    
    Public Function SetAccessionNumber(ByVal pRadOrderID As Integer, ByVal pRadOrderSubID As Integer) As String
        Dim accessionNumber As String = ""
        ' The clinic setting is read on every call, so a changed configuration affects the next
        ' number built.
        Dim seriaID As String = AppConfig.Settings.Clinic.RadiologyClinicSerieID
        ' A hyphen parts the order from the sub-order, so order 12 with sub-order 3 gives the
        ' series ID plus "12-3" and order 1 with sub-order 23 the series ID plus "1-23".
        accessionNumber = seriaID + pRadOrderID.ToString + "-" + pRadOrderSubID.ToString
        Return accessionNumber
    End Function
    
    Public Function RadOrderExistingSubOrders(ByVal pRadOrderID As Integer) As Integer
        ' When the ID fails the check, no query runs and the count is 0.
        If Common.StdLib.IsEditValueValid(pRadOrderID) Then
            Return (From c In Me.tbl_RadOrderSubs
                Where c.col_RadOrderID = pRadOrderID).Count
        Else
            Return 0
        End If
    
    End Function
    
    ''' <summary>
    ''' True as soon as any level-1 anatomy row refers to the modality.
    ''' </summary>
    Public Function RadModalityHasExsistingSubLevelRows(ByVal pModalityID As Integer) As Boolean
        If Common.StdLib.IsEditValueValid(pModalityID) Then
            Dim mCount As Integer = (From c In Me.tbl_RadAnatomyLevel1s
                                    Where c.col_RadModalityID = pModalityID).Count
            If mCount > 0 Then Return True Else Return False
        Else
            Return False
        End If
    End Function
    
    Public Function RadAnatomyLevel1HasExsistingSubLevelRows(ByVal pRadAnatomyLevel1ID As Integer) As Boolean
        If Common.StdLib.IsEditValueValid(pRadAnatomyLevel1ID) Then
            Dim mCount As Integer = (From c In Me.tbl_RadAnatomyLevel2s
                                    Where c.col_RadAnatomyLevel1ID = pRadAnatomyLevel1ID).Count
            ' A level-1 row counts as in use if either level-2 rows or price journal rows refer to
            ' it. The second query runs only when the first finds nothing.
            If mCount > 0 Then Return True
            mCount = (From c In Me.tbl_RadExaminationPriceJournals
                    Where c.col_RadAnatomyLevel1ID = pRadAnatomyLevel1ID).Count
            If mCount > 0 Then Return True
        End If

        Return False
    End Function
    
End Class
