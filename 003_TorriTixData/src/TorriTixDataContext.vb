' Adds lookup helpers to the LINQ to SQL data context for journal structure nodes, attachment
' types, modality types, radiology modalities and price journals. Most helpers take a context
' argument and query that context rather than the instance they are called on. The later helpers
' query this instance's own tables. Queries run when the result is read, and single-row lookups
' return Nothing or an empty string when nothing matches.
Imports System.Data.Linq
Imports System.Linq.Expressions
Imports Torritix.Interop
Imports Torritix.Common
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors


Partial Public Class TorriTixDataContext
    Inherits DataContext


    ''' <summary>
    ''' Returns the first node whose section type id is 801, or Nothing if none has that value.
    ''' </summary>
    Public Function GetExaminationNode(pContext As TorriTixDataContext) As tbl_JournalStructureNode
        Return pContext.tbl_JournalStructureNodes.Where(Function(w) w.col_JournalSectionTypeId.HasValue AndAlso w.col_JournalSectionTypeId.Value = 801).FirstOrDefault()
    End Function

    Public Function GetDiagnoticsNode(pContext As TorriTixDataContext) As tbl_JournalStructureNode
        ' Needs both section type 803 and a caption starting with "Bilde"; the first such node is
        ' returned, or Nothing.
        Return pContext.tbl_JournalStructureNodes.FirstOrDefault(Function(t) t.col_JournalSectionTypeId.HasValue AndAlso t.col_JournalSectionTypeId.Value = 803 And t.col_Caption.StartsWith("Bilde"))
    End Function

    Public Function GetModalityTypeNode(pContext As TorriTixDataContext, pModality As String) As tbl_JournalStructureNode
        ' Same section type 803 as the diagnostics lookup, but the caption must equal pModality
        ' exactly.
        Return pContext.tbl_JournalStructureNodes.FirstOrDefault(Function(t) t.col_JournalSectionTypeId.HasValue AndAlso t.col_JournalSectionTypeId.Value = 803 And t.col_Caption.Equals(pModality))
    End Function

    Public Function GetModalityName(pContext As TorriTixDataContext, pModalityTypeID As Integer) As String

        Dim vResult As String = ""

        ' SingleOrDefault gives Nothing when no row has the id and throws if more than one does.
        Dim vModalityType = pContext.tbl_RadModalityTypes.SingleOrDefault(Function(t) t.col_ID = pModalityTypeID)

        If Not vModalityType Is Nothing Then

            vResult = vModalityType.col_ModalityTypeName
            Return vResult

        End If

        ' A missing modality type yields an empty string rather than Nothing.
        Return String.Empty

    End Function


    Public Function GetJournalStructureAttachmentType(pContext As TorriTixDataContext, pJournalAttachmentTypeID As Integer) As tbl_JournalStructureAttachmentType
        Return pContext.tbl_JournalStructureAttachmentTypes.FirstOrDefault(Function(t) t.col_JournalAttachmentTypeId = pJournalAttachmentTypeID)

    End Function
    Public Function GetJournalStructureNode(pContext As TorriTixDataContext, pJournalStructureID As Integer) As tbl_JournalStructureNode
        Return pContext.tbl_JournalStructureNodes.FirstOrDefault(Function(t) t.col_Id = pJournalStructureID)

    End Function
    Public Function GetJournalStructureNodeByModalityName(pContext As TorriTixDataContext, pModalityTypeName As String) As tbl_JournalStructureNode
        ' Unlike GetModalityTypeNode, this matches the caption on nodes of any section type.
        Return pContext.tbl_JournalStructureNodes.Where(Function(t) t.col_Caption.Equals(pModalityTypeName)).Select(Function(t) t).FirstOrDefault()
    End Function
    Public Function GetJournalStructureCount(pContext As TorriTixDataContext, pJournalStructureID As Integer) As Integer

        Dim vCount = 0

        ' Counts the attachment type rows linked to the given node id; zero when none are linked.
        vCount = pContext.tbl_JournalStructureAttachmentTypes.Where(Function(t) t.col_JournalStructureNodeId.Equals(pJournalStructureID)).Select(Function(t) t).Count()


        Return CInt(vCount)

    End Function
    Public Function GetHighestIDJournalAttachmentType(pContext As TorriTixDataContext) As Integer
        ' Max runs in the database, so an empty table makes it fail rather than return zero.
        Dim vReturn = pContext.tbl_JournalAttachmentTypes.Max(Function(u As tbl_JournalAttachmentType) CInt(u.col_ID))
        Return vReturn
    End Function
    Public Function GetHighestIDJournalAttachmentTypeTranslation(pContext As TorriTixDataContext) As Integer
        Dim vReturn = pContext.tbl_JournalAttachmentTypeTranslations.Max(Function(u As tbl_JournalAttachmentTypeTranslation) CInt(u.col_ID))
        Return vReturn
    End Function

    ''' <summary>
    ''' Adds each price journal's GetTotalAmount with or without VAT; for example, items of 100 and
    ''' 50 give 150. A Nothing or empty list gives 0.
    ''' </summary>
    Public Function GetTotalSumExaminationsPriceJournal(pPriceJournalCollection As List(Of tbl_PriceJournal), pUseVAT As Boolean) As Decimal
        Dim vTotalSum As Decimal = 0
        Dim vIsUseVAT As Boolean = pUseVAT

        If Not pPriceJournalCollection Is Nothing Then
            For Each pj In pPriceJournalCollection
                vTotalSum = vTotalSum + pj.GetTotalAmount(vIsUseVAT)
            Next
        End If


        Return vTotalSum
    End Function

    ''' <summary>
    ''' Get RadModality by ID
    ''' </summary>
    Public Function GetRadModalityByID(pModalityID As Integer) As tbl_RadModality

        ' Queries this context's own table, not a passed-in one; throws if the id matches more
        ' than one row.
        Dim pRadModality =
        (From c In tbl_RadModalities
        Where c.col_ID = pModalityID
        Select c).SingleOrDefault

        Return pRadModality

    End Function
    ''' <summary>
    ''' Get PriceJournal by ID
    ''' </summary>
    ''' <returns>tbl_PriceJournal</returns>
    Public Function GetPriceJournalByID(pPriceJournalID As Integer) As tbl_PriceJournal

        Dim pPriceJournal =
        (From c In tbl_PriceJournals
        Where c.col_ID = pPriceJournalID
        Select c).SingleOrDefault

        Return pPriceJournal

    End Function

    ''' <summary>
    ''' Get RadModality
    ''' </summary>
    Public Function GetRadModality(pNoReresh As Boolean) As IEnumerable(Of tbl_RadModality)

        ' The query is deferred, so callers get live rows each time they enumerate it.
        Dim result = From p In tbl_RadModalities

        ' When pNoReresh is False, Refresh reloads every modality from the database and overwrites
        ' unsaved in-memory changes to those entities.
        If Not pNoReresh Then
            Refresh(RefreshMode.OverwriteCurrentValues, result)
        End If

        Return result

    End Function

    ''' <summary>
    ''' Get RadModalityTypes
    ''' </summary>
    Public Function GetRadModalityTypes() As IEnumerable(Of tbl_RadModalityType)

        ' Sorted by type name from Z to A, and run only when enumerated.
        Dim result = From p In tbl_RadModalityTypes
                     Order By p.col_ModalityTypeName Descending

        Return result

    End Function


End Class
