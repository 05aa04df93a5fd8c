' Adds helpers to the bill entity that walk its tbl_BillSubs lines: two overloads resolve each
' line to the journal it belongs to, one collects distinct animal IDs, and read-only properties
' sum line values per account key. Journal lookup uses a line's collection type to decide which
' table its col_RefID points into, then loads the journal through either a caller-supplied data
' context or one the method opens and disposes itself. Most totals share one per-line formula,
' evaluated in memory over the loaded lines: discounted quantity times unit price when those
' fields are usable, otherwise the stored amount, positive only when the debit/credit ID is 2.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports Torritix.Common
Imports Torritix.Common.Comparers
Imports Torritix.Common.DevTypes
Imports Torritix.Binaries
Imports CommonBll.ReportConfig
Imports Torritix.Common.ValueListAttribute
Imports Torritix.Common.UnicodeControlChars
Imports CommonRes.Resources

Partial Public Class tbl_Bill
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Non-Entities"

    ''' <summary>
    ''' Returns journals in the order their first matching line appears; lines whose referenced row
    ''' or journal is not found in pContext are skipped, and an empty line collection yields an
    ''' empty list.
    ''' </summary>
    Public Function GetMedicalRecordsAssociatedWithBill(ByVal pContext As TorriTixDataContext) As List(Of tbl_Journal)

        Dim lMedicalJournals As New List(Of tbl_Journal)

        For Each lSub In Me.tbl_BillSubs
            ' A line needs both a collection type and a reference ID; any other collection type
            ' leaves lJournalID at 0 and the line is ignored.
            If lSub.col_CollectionTypeEnumID.HasValue AndAlso lSub.col_RefID.HasValue Then
                Dim lJournalID As Integer = 0
                Select Case lSub.col_CollectionTypeEnumID.Value
                    Case DevTypes.CollectionType.InvestigationDetail
                        Dim lInv = pContext.tbl_JournalInvestigates.FirstOrDefault(Function(e) e.col_ID = lSub.col_RefID.Value)
                        If Not lInv Is Nothing Then lJournalID = lInv.col_JournalID
                    Case DevTypes.CollectionType.Medicine
                        Dim lMed = pContext.tbl_JournalMedicines.FirstOrDefault(Function(m) m.col_ID = lSub.col_RefID.Value)
                        If Not lMed Is Nothing Then lJournalID = lMed.col_JournalID
                    Case DevTypes.CollectionType.Treatment
                        Dim lTreat = pContext.tbl_JournalTreatments.FirstOrDefault(Function(t) t.col_ID = lSub.col_RefID.Value)
                        If Not lTreat Is Nothing Then lJournalID = lTreat.col_JournalID
                    ' For these two types col_RefID already is the journal ID, so no intermediate
                    ' table is read.
                    Case DevTypes.CollectionType.Journal, DevTypes.CollectionType.Placeholder
                        lJournalID = lSub.col_RefID.Value
                End Select

                ' The Integer is converted to Boolean, so only a zero ID skips the lookup; any
                ' nonzero value, negative included, is queried.
                If lJournalID Then
                    Dim lJournal = pContext.tbl_Journals.FirstOrDefault(Function(j) j.col_ID = lJournalID)
                    If Not lJournal Is Nothing Then
                        ' Contains relies on tbl_Journal equality, so two lines pointing to the
                        ' same journal add it once only when the lookups give equal objects.
                        If Not lMedicalJournals.Contains(lJournal) Then lMedicalJournals.Add(lJournal)
                    End If
                End If
            End If
        Next
        Return lMedicalJournals

    End Function


    ''' <summary>
    ''' Same resolution as the overload above, but every query runs against a new context rather
    ''' than a caller's one.
    ''' </summary>
    Public Function GetMedicalRecordsAssociatedWithBill() As List(Of tbl_Journal)

        Dim lMedicalJournals As New List(Of tbl_Journal)

        ' The context is disposed before returning, so the journals come back without a live
        ' context; callers needing related data should pass their own context to the other
        ' overload.
        Using lContext As New TorriTixDataContext
            For Each lSub In Me.tbl_BillSubs
                If lSub.col_CollectionTypeEnumID.HasValue AndAlso lSub.col_RefID.HasValue Then
                    Dim lJournalID As Integer = 0
                    Select Case lSub.col_CollectionTypeEnumID.Value
                        Case DevTypes.CollectionType.InvestigationDetail
                            Dim lInv = lContext.tbl_JournalInvestigates.FirstOrDefault(Function(e) e.col_ID = lSub.col_RefID.Value)
                            If Not lInv Is Nothing Then lJournalID = lInv.col_JournalID
                        Case DevTypes.CollectionType.Medicine
                            Dim lMed = lContext.tbl_JournalMedicines.FirstOrDefault(Function(m) m.col_ID = lSub.col_RefID.Value)
                            If Not lMed Is Nothing Then lJournalID = lMed.col_JournalID
                        Case DevTypes.CollectionType.Treatment
                            Dim lTreat = lContext.tbl_JournalTreatments.FirstOrDefault(Function(t) t.col_ID = lSub.col_RefID.Value)
                            If Not lTreat Is Nothing Then lJournalID = lTreat.col_JournalID
                        Case DevTypes.CollectionType.Journal, DevTypes.CollectionType.Placeholder
                            lJournalID = lSub.col_RefID.Value
                    End Select

                    If lJournalID Then
                        Dim lJournal = lContext.tbl_Journals.FirstOrDefault(Function(j) j.col_ID = lJournalID)
                        If Not lJournal Is Nothing Then
                            If Not lMedicalJournals.Contains(lJournal) Then lMedicalJournals.Add(lJournal)
                        End If
                    End If
                End If

            Next
        End Using

        Return lMedicalJournals

    End Function

    ''' <summary>
    ''' Skips lines without an animal ID and keeps first-seen order, e.g. IDs 5, null, 5, 8 give {5,
    ''' 8}.
    ''' </summary>
    Public Function GetAssociatedAnimalIds() As List(Of Integer)
        Dim lAnimalIDs As New List(Of Integer)

        For Each lSub In tbl_BillSubs
            If lSub.AssociatedAnimalID.HasValue AndAlso Not lAnimalIDs.Contains(lSub.AssociatedAnimalID.Value) Then
                lAnimalIDs.Add(lSub.AssociatedAnimalID.Value)
            End If
        Next
        Return lAnimalIDs
    End Function

#End Region

#Region "Totals"
    ''' <summary>
    ''' Sums lines with account key 20; an empty match sums to 0.
    ''' </summary>
    Public ReadOnly Property TotalFees As Decimal
        Get
            ' Unlike the other totals, a unit price of 0 also falls back to col_Amount. Example:
            ' Number 3, UnitPrice 10, discount 20, ID 2 gives 3 × 10 × 1 × 0.8 = 24; Number 1 uses
            ' col_Amount with the same sign.
            Return Aggregate s In tbl_BillSubs Where s.col_AccountKeyEnumID = 20 _
            Into Sum(If(s.col_Number IsNot Nothing AndAlso s.col_Number <> 1 AndAlso s.col_UnitPrice IsNot Nothing AndAlso s.col_UnitPrice <> 0, _
            Convert.ToDecimal(s.col_Number) * Convert.ToDecimal(s.col_UnitPrice) * If(s.col_DebitCreditEnumID = 2, 1, -1) * (1 - If(s.col_DiscountPercent IsNot Nothing, Convert.ToDecimal(s.col_DiscountPercent), 0) / 100), _
            If(s.col_DebitCreditEnumID = 2, 1, -1) * s.col_Amount))

        End Get
    End Property
    ''' <summary>
    ''' Same formula as TotalEquipment and TotalSale, restricted to account key 21.
    ''' </summary>
    Public ReadOnly Property TotalMedicine As Decimal
        Get
            ' Here a zero price is not excluded. Example: 2 × 5 with 10% discount gives 9 with
            ' ID 2, or -9 otherwise. A quantity
            ' of 1 with amount 9 and ID not 2 gives -9.
            Return Aggregate s In tbl_BillSubs Where s.col_AccountKeyEnumID = 21 _
            Into Sum(If(s.col_Number IsNot Nothing AndAlso s.col_Number <> 1 AndAlso s.col_UnitPrice IsNot Nothing, _
            Convert.ToDecimal(s.col_Number) * Convert.ToDecimal(s.col_UnitPrice) * If(s.col_DebitCreditEnumID = 2, 1, -1) * (1 - If(s.col_DiscountPercent IsNot Nothing, Convert.ToDecimal(s.col_DiscountPercent), 0) / 100), _
            If(s.col_DebitCreditEnumID = 2, 1, -1) * s.col_Amount))
        End Get
    End Property

    ''' <summary>
    ''' Only account key 97. A null Number or null UnitPrice falls back to the signed col_Amount,
    ''' e.g. amount 12 with ID 3 gives -12.
    ''' </summary>
    Public ReadOnly Property TotalEquipment As Decimal
        Get
            Return Aggregate s In tbl_BillSubs Where s.col_AccountKeyEnumID = 97 _
            Into Sum(If(s.col_Number IsNot Nothing AndAlso s.col_Number <> 1 AndAlso s.col_UnitPrice IsNot Nothing, _
            Convert.ToDecimal(s.col_Number) * Convert.ToDecimal(s.col_UnitPrice) * If(s.col_DebitCreditEnumID = 2, 1, -1) * (1 - If(s.col_DiscountPercent IsNot Nothing, Convert.ToDecimal(s.col_DiscountPercent), 0) / 100), _
            If(s.col_DebitCreditEnumID = 2, 1, -1) * s.col_Amount))
        End Get
    End Property
    ''' <summary>
    ''' Only account key 96, with the same formula as TotalMedicine.
    ''' </summary>
    Public ReadOnly Property TotalSale As Decimal
        Get
            Return Aggregate s In tbl_BillSubs Where s.col_AccountKeyEnumID = 96 _
            Into Sum(If(s.col_Number IsNot Nothing AndAlso s.col_Number <> 1 AndAlso s.col_UnitPrice IsNot Nothing, _
            Convert.ToDecimal(s.col_Number) * Convert.ToDecimal(s.col_UnitPrice) * If(s.col_DebitCreditEnumID = 2, 1, -1) * (1 - If(s.col_DiscountPercent IsNot Nothing, Convert.ToDecimal(s.col_DiscountPercent), 0) / 100), _
            If(s.col_DebitCreditEnumID = 2, 1, -1) * s.col_Amount))
        End Get
    End Property

    ''' <summary>
    ''' Catches every account key not listed; keys 23, 18, 19, 17, 456 and 24 are excluded here but
    ''' summed by none of the other totals either, so they appear in no total of this class.
    ''' </summary>
    Public ReadOnly Property TotalOther As Decimal
        Get
            Return Aggregate s In tbl_BillSubs Where _
            s.col_AccountKeyEnumID <> 96 AndAlso _
            s.col_AccountKeyEnumID <> 97 AndAlso _
            s.col_AccountKeyEnumID <> 21 AndAlso _
            s.col_AccountKeyEnumID <> 20 AndAlso _
            s.col_AccountKeyEnumID <> 23 AndAlso _
            s.col_AccountKeyEnumID <> 18 AndAlso _
            s.col_AccountKeyEnumID <> 19 AndAlso _
            s.col_AccountKeyEnumID <> 17 AndAlso _
            s.col_AccountKeyEnumID <> 456 AndAlso _
            s.col_AccountKeyEnumID <> 24 _
            Into Sum(If(s.col_Number IsNot Nothing AndAlso s.col_Number <> 1 AndAlso s.col_UnitPrice IsNot Nothing, _
            Convert.ToDecimal(s.col_Number) * Convert.ToDecimal(s.col_UnitPrice) * If(s.col_DebitCreditEnumID = 2, 1, -1) * (1 - If(s.col_DiscountPercent IsNot Nothing, Convert.ToDecimal(s.col_DiscountPercent), 0) / 100), _
            If(s.col_DebitCreditEnumID = 2, 1, -1) * s.col_Amount))
        End Get
    End Property
    ''' <summary>
    ''' Despite sharing the name TotalFees, this overload applies no account-key filter: it covers
    ''' every line whose col_RDate equals SubDate.
    ''' </summary>
    Public ReadOnly Property TotalFees(ByVal SubDate As Date) As Decimal
        Get
            ' Only the stored amount is used, never quantity, unit price or discount; the Date
            ' comparison is exact, so a line with a time part will not match a date-only argument.
            Return (From s In Me.tbl_BillSubs Where s.col_RDate = SubDate _
                Select If(s.col_DebitCreditEnumID = 2, 1, -1) * s.col_Amount).Sum


        End Get
    End Property
#End Region

End Class
