' Extends the LINQ to SQL data context with hand-written queries and updates. One group checks
' whether radiology anatomy levels or examinations are still referenced by dependent rows. Another
' queues copies and deletions of journal-structure rows, and one method updates and submits a
' radiology order. The largest part builds hospitalisation search lists: occupied boxes first,
' then free active boxes, limited to one clinic. That clinic comes from DepartmentRepository for
' the current user's department, so the field must be assigned before any method that resolves the
' clinic that way runs.
Imports Torritix.Common
Imports Torritix.Security

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    ''' <summary>
    ''' Dereferenced through .Instance whenever a method needs the current user's clinic, so it must
    ''' be assigned before those calls.
    ''' </summary>
    Public DepartmentRepository As Instance(Of DepartmentRepository)

    ''' <summary>
    ''' Returns True as soon as either examinations or price-journal rows carry this anatomy level
    ''' ID. Returns False without querying when StdLib.IsEditValueValid rejects the ID.
    ''' </summary>
    Public Function RadAnatomyLevel2HasExsistingSubLevelRows(ByVal pRadAnatomyLevel2ID As Integer) As Boolean

        If StdLib.IsEditValueValid(pRadAnatomyLevel2ID) Then

            Dim cRadExaminations = From c In Me.tbl_RadExaminations _
                                   Where c.col_RadAnatomyLevel2ID = pRadAnatomyLevel2ID

            ' Count runs a SQL count; returning here skips the second query.
            If cRadExaminations.Count > 0 Then Return True

            ' The price-journal column is nullable, so rows without an anatomy level are excluded
            ' by the HasValue test rather than compared.
            Dim cRadExaminationsPriceJournal = From c In Me.tbl_RadExaminationPriceJournals _
                                               Where c.col_RadAnatomyLevel2ID.HasValue AndAlso c.col_RadAnatomyLevel2ID.Value = pRadAnatomyLevel2ID

            If cRadExaminationsPriceJournal.Count > 0 Then Return True

        End If

        Return False

    End Function

    ''' <summary>
    ''' Same pattern as the level-2 check, but only price-journal rows are examined.
    ''' </summary>
    Public Function RadExaminationHasExsistingSubLevelRows(ByVal pRadExaminationID As Integer) As Boolean

        If StdLib.IsEditValueValid(pRadExaminationID) Then

            Dim cRadExaminationsPriceJournal = From c In Me.tbl_RadExaminationPriceJournals _
                                               Where c.col_RadExaminationID.HasValue AndAlso c.col_RadExaminationID.Value = pRadExaminationID

            If cRadExaminationsPriceJournal.Count > 0 Then Return True

        End If

        Return False

    End Function

    Public Sub UpdateOldJournalStructureAttachmentType(ByVal pExistingJournalStructureID As Integer, ByVal pCurrentAttachID As Integer)

        ' Inserts a new row carrying the source row's attachment type and docking rather than
        ' modifying the source. SingleOrDefault throws if several rows share this col_Id, and
        ' nothing is queued if none does.
        Dim ct = (From t In tbl_JournalStructureAttachmentTypes Where t.col_Id = pCurrentAttachID).SingleOrDefault
        If Not ct Is Nothing Then

            Dim nct As New tbl_JournalStructureAttachmentType
            nct.col_JournalAttachmentTypeId = ct.col_JournalAttachmentTypeId
            nct.col_UserId = User.UserId
            nct.col_JournalStructureNodeId = pExistingJournalStructureID
            nct.col_Docking = ct.col_Docking
            ' Only queued; nothing reaches the database until SubmitChanges is called on this
            ' context.
            tbl_JournalStructureAttachmentTypes.InsertOnSubmit(nct)

        End If

    End Sub


    Public Sub UpdateRadConfirm(ByVal pRadOrder As tbl_RadOrder, ByVal pWorklistSent As Date, ByVal pRadOrderStatus As Common.DevTypes.RadOrderStatus)

        ' The stored procedure runs before the order is read and saved.
        Me.usp_EnableOleAutomationProcedures()

        ' Only col_ID is taken from pRadOrder; the order is reloaded through this context so that
        ' this context tracks the changes.
        Dim ct = (From t In tbl_RadOrders Where t.col_ID = pRadOrder.col_ID).SingleOrDefault
        If Not ct Is Nothing Then

            ct.col_WorklistSent = pWorklistSent
            ct.col_RadOrderStatusEnumID = pRadOrderStatus

        End If

        ' Runs even when no order was found, and also flushes any other pending changes on this
        ' context.
        Me.SubmitChanges()

    End Sub


    Public Sub DeleteJournalStructureAttachmentType(ByRef pContext As TorriTixDataContext, ByVal pJournalStructureAttachmentTypeOld As tbl_JournalStructureAttachmentType)
        ' Acts on pContext, not Me; the entity must belong to pContext, and the delete happens
        ' when that context submits.
        pContext.tbl_JournalStructureAttachmentTypes.DeleteOnSubmit(pJournalStructureAttachmentTypeOld)
    End Sub

    Public Sub DeleteJournalStructureNode(ByRef pContext As TorriTixDataContext, ByVal pJournalStructureNode As tbl_JournalStructureNode)
        pContext.tbl_JournalStructureNodes.DeleteOnSubmit(pJournalStructureNode)
    End Sub

    ''' <summary>
    ''' Returns a deferred query that hits the database each time it is enumerated.
    ''' </summary>
    Public Function GetHospitaliseByID(pHospitaliseID As Integer) As IEnumerable(Of tbl_Hospitalise)
        Return From w In Me.tbl_Hospitalises Where w.col_ID = pHospitaliseID
    End Function

    Public Function GetHospitaliseByJournalID(pJournalID As Integer) As tbl_Hospitalise
        ' FirstOrDefault gives Nothing when no hospitalisation matches and the first one when
        ' several share the journal.
        Return (From w In Me.tbl_Hospitalises Where w.tbl_Journal.col_ID = pJournalID).FirstOrDefault
    End Function

    Public Function GetTbl_Hospitalise(pHospitaliseID As Integer) As tbl_Hospitalise
        ' SingleOrDefault throws if more than one row has this ID.
        Return (From w In Me.tbl_Hospitalises Where w.col_ID = pHospitaliseID).SingleOrDefault
    End Function

    Public Function GetStableIDByBoxID(pBoxID As Integer) As Integer
        Dim RetStableId As Integer = 0
        ' Assigning the table to an IEnumerable makes the Where below run in memory after all
        ' boxes are loaded.
        Dim hb As IEnumerable(Of tbl_HospitaliseBox) = Me.tbl_HospitaliseBoxes
        hb = From cHospitaliseBox In hb Where cHospitaliseBox.col_ID = pBoxID
        For Each item In hb
            ' Keeps the last match; returns 0 when no box has this ID.
            RetStableId = item.col_HospitaliseStableID
        Next
        Return RetStableId
    End Function

    Public Function GetHospitaliseStableBoxForLookupedit() As List(Of tbl_HospitaliseSearch)
        ' Get all current Hospitalise (EndDate = NULL)
        Dim contact As New List(Of tbl_HospitaliseSearch)
        ' Only hospitalisations with no end date count as current here. Typed as IEnumerable, so
        ' the later filters run in memory.
        Dim cHospitaliseCurrent As IEnumerable(Of tbl_Hospitalise) = From h In Me.tbl_Hospitalises Where h.col_EndDate Is Nothing
        Dim cHospitaliseBoxes As IEnumerable(Of tbl_HospitaliseBox) = Me.tbl_HospitaliseBoxes
        Dim LInowHospitaliseSearch As tbl_HospitaliseSearch = Nothing
        Dim cList As New List(Of String)
        Dim currentClinicID As Integer = 0
        currentClinicID = Me.DepartmentRepository.Instance.GetClinicIDByDepartmentID(User.DepartmentId)

        ' Walks box to stable to clinic, so only hospitalisations in the user's clinic remain.
        cHospitaliseCurrent = From i In cHospitaliseCurrent Where i.tbl_HospitaliseBox.tbl_HospitaliseStable.col_ClinicID = currentClinicID
        For Each item In cHospitaliseCurrent

            LInowHospitaliseSearch = New tbl_HospitaliseSearch
            LInowHospitaliseSearch.col_StableAndBox = item.col_StableAndBox
            LInowHospitaliseSearch.col_AnimalName = item.col_AnimalName
            LInowHospitaliseSearch.HospitaliseBox = item.tbl_HospitaliseBox
            ' Occupied boxes are remembered by their StableAndBox text so the free-box pass can
            ' skip them. Two boxes with the same text would therefore hide each other.
            cList.Add(item.col_StableAndBox)
            contact.Add(LInowHospitaliseSearch)

        Next

        ' Get all active boxes without Hospitalise
        cHospitaliseBoxes = From hb In cHospitaliseBoxes Where hb.col_IsActive = True
        cHospitaliseBoxes = From hb In cHospitaliseBoxes Where hb.tbl_HospitaliseStable.col_ClinicID = currentClinicID
        ' Drops boxes with no stable assigned.
        cHospitaliseBoxes = From hb In cHospitaliseBoxes Where Not hb.col_HospitaliseStableID = Nothing

        For Each cHospitaliseBox In cHospitaliseBoxes

            ' Free-box entries have no animal data, only the box text and the box itself.
            If Not cList.Contains(cHospitaliseBox.col_StableAndBox) AndAlso cHospitaliseBox.col_IsActive Then

                LInowHospitaliseSearch = New tbl_HospitaliseSearch
                LInowHospitaliseSearch.col_StableAndBox = cHospitaliseBox.col_StableAndBox
                LInowHospitaliseSearch.HospitaliseBox = cHospitaliseBox
                contact.Add(LInowHospitaliseSearch)

            End If

        Next

        ' Occupied entries come first, followed by free boxes.
        Return contact

    End Function

    ''' <summary>
    ''' Zero in any ID parameter means no filter on it. Filtering by customer or animal turns off
    ''' the free-box listing, because free boxes have no owner. For example, pCustomerID = 5 with
    ''' pShowallBoxes = True returns only that customer's current hospitalisations and no empty
    ''' boxes.
    ''' </summary>
    Public Function GetHospitaliseBySearch(Optional pHospitaliseStableID As Integer = 0, Optional pCustomerID As Integer = 0, Optional pAnimalID As Integer = 0, Optional ByVal pShowallBoxes As Boolean = False) As List(Of tbl_HospitaliseSearch)
        'Loopar den
        ' Get all current Hospitalise (EndDate = NULL)
        Dim contact As New List(Of tbl_HospitaliseSearch)
        Dim cHospitalise As IEnumerable(Of tbl_Hospitalise) = Me.tbl_Hospitalises
        Dim cHospitaliseBoxes As IEnumerable(Of tbl_HospitaliseBox) = Me.tbl_HospitaliseBoxes
        Dim LInowHospitaliseSearch As tbl_HospitaliseSearch
        Dim cList As New List(Of String)
        Dim todayDate As Date = Today
        Dim currentClinicID As Integer
        currentClinicID = Me.DepartmentRepository.Instance.GetClinicIDByDepartmentID(User.DepartmentId)
        'Hämta Hospitaliserings för aktuell klinik
        cHospitalise = From i In cHospitalise Where (i.tbl_HospitaliseBox.tbl_HospitaliseStable.col_ClinicID = currentClinicID)
        If pHospitaliseStableID <> 0 Then
            ' Stable filter combines with the clinic filter, narrowing within the user's clinic.
            cHospitalise = From i In cHospitalise Where (i.tbl_HospitaliseBox.col_HospitaliseStableID = pHospitaliseStableID)
        End If
        If pCustomerID <> 0 Then
            cHospitalise = From i In cHospitalise Where (i.tbl_Journal.tbl_Animal.col_CustomerID = pCustomerID)
            pShowallBoxes = False
        End If
        If pAnimalID <> 0 Then
            cHospitalise = From i In cHospitalise Where (i.tbl_Journal.col_AnimalID = pAnimalID)
            pShowallBoxes = False
        End If

        For Each cHospitalis In cHospitalise

            LInowHospitaliseSearch = New tbl_HospitaliseSearch
            LInowHospitaliseSearch.col_StableAndBox = cHospitalis.col_StableAndBox
            LInowHospitaliseSearch.col_AnimalName = cHospitalis.col_AnimalName
            LInowHospitaliseSearch.col_AnimalBreed = cHospitalis.col_AnimalBreedTranslation
            LInowHospitaliseSearch.col_Owner = cHospitalis.col_CustomerName
            LInowHospitaliseSearch.col_Clinic = cHospitalis.col_Clinic
            LInowHospitaliseSearch.col_AnimalSpecieID = cHospitalis.col_AnimalSpeciesID
            LInowHospitaliseSearch.col_BoxComment = cHospitalis.col_BoxComment
            LInowHospitaliseSearch.col_AnimalSex = cHospitalis.col_AnimalSexTranslation
            LInowHospitaliseSearch.col_HospitaliseID = cHospitalis.col_ID
            LInowHospitaliseSearch.col_HospitaliseBoxID = cHospitalis.col_HospitaliseBoxID
            LInowHospitaliseSearch.col_StableName = cHospitalis.col_StableName
            LInowHospitaliseSearch.col_BoxName = cHospitalis.col_BoxName
            LInowHospitaliseSearch.HospitaliseBox = cHospitalis.tbl_HospitaliseBox
            ' A stay counts as current if it has no end date or ends after Now. For example, an
            ' end date yesterday excludes it and one tomorrow includes it. Ended stays are not
            ' added to cList, so their box may reappear below as free.
            If Not cHospitalis.col_EndDate.HasValue OrElse cHospitalis.col_EndDate.Value > Now Then
                cList.Add(cHospitalis.col_StableAndBox)
                contact.Add(LInowHospitaliseSearch)
            End If

        Next

        If pShowallBoxes Then
            ' Free boxes get the same clinic and stable filters as the hospitalisations, so both
            ' halves describe the same set of boxes.
            cHospitaliseBoxes = From i In cHospitaliseBoxes Where (i.tbl_HospitaliseStable.col_ClinicID = currentClinicID)
            If pHospitaliseStableID <> 0 Then
                cHospitaliseBoxes = From i In cHospitaliseBoxes Where (i.col_HospitaliseStableID = pHospitaliseStableID)
            End If
            ' cHospitaliseBoxes ska inte vara något som är slut (IsActive=false)
            cHospitaliseBoxes = From hb In cHospitaliseBoxes Where hb.col_IsActive = True
            cHospitaliseBoxes = From hb In cHospitaliseBoxes Where Not hb.col_HospitaliseStableID = Nothing

            ' Get all active boxes without Hospitalise
            For Each cHospitaliseBox In cHospitaliseBoxes

                If Not cList.Contains(cHospitaliseBox.col_StableAndBox) AndAlso cHospitaliseBox.col_IsActive Then
                    ' Filled from box columns only; hospitalisation and animal fields stay at
                    ' their defaults.
                    LInowHospitaliseSearch = New tbl_HospitaliseSearch
                    LInowHospitaliseSearch.col_StableAndBox = cHospitaliseBox.col_StableAndBox
                    LInowHospitaliseSearch.col_Clinic = cHospitaliseBox.col_Clinic
                    LInowHospitaliseSearch.col_BoxComment = cHospitaliseBox.col_Comment
                    LInowHospitaliseSearch.col_HospitaliseBoxID = cHospitaliseBox.col_ID
                    LInowHospitaliseSearch.col_StableName = cHospitaliseBox.col_StableName
                    LInowHospitaliseSearch.col_BoxName = cHospitaliseBox.col_BoxName
                    LInowHospitaliseSearch.HospitaliseBox = cHospitaliseBox
                    contact.Add(LInowHospitaliseSearch)
                End If

            Next
        End If

        Return contact

    End Function

    ''' <summary>
    ''' pClinicID = 0 means the current user's clinic. Returns a deferred query ordered by
    ''' col_SortOrder.
    ''' </summary>
    Public Function GetStables(Optional pClinicID As Integer = 0) As IEnumerable(Of tbl_HospitaliseStable)
        Dim StableList As IEnumerable(Of tbl_HospitaliseStable)

        Dim currentClinicID As Integer
        If pClinicID = 0 Then
            currentClinicID = Me.DepartmentRepository.Instance.GetClinicIDByDepartmentID(User.DepartmentId)
        Else
            currentClinicID = pClinicID
        End If

        StableList = From m In Me.tbl_HospitaliseStables _
                      Where m.col_ClinicID = currentClinicID _
                      Order By m.col_SortOrder _
                      Select m

        Return StableList
    End Function

    ''' <summary>
    ''' Resolves the clinic the same way as GetStables, with 0 meaning the user's clinic.
    ''' </summary>
    Public Function GetClinic(Optional pClinicID As Integer = 0) As tbl_Clinic
        Dim currentClinicID As Integer
        If pClinicID = 0 Then
            currentClinicID = Me.DepartmentRepository.Instance.GetClinicIDByDepartmentID(User.DepartmentId)
        Else
            currentClinicID = pClinicID
        End If


        ' Nothing when no clinic has this ID; throws if several do.
        Dim TheClinic = (From t In Me.tbl_Clinics Where t.col_ID = currentClinicID).SingleOrDefault()

        Return TheClinic
    End Function

End Class
