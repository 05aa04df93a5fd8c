Namespace Torritix.Common

    ''' <summary>Attachment types with a fixed meaning (tbl_JournalAttachmentType ids).</summary>
    Public Enum JournalAttachmentTypeEnum
        HospitaliseObservation = 1
        EtoPhoto = 2
        TraumaPhoto = 3
    End Enum

    ''' <summary>Contact types of a clinic.</summary>
    Public Enum ContactTypeEnum
        Email = 170
        PhoneNumber = 172
        FaxNumber = 178
    End Enum

    Public Enum enumBillStatus
        BillStatusOpen = Torritix.Common.DevTypes.BillStatus.Opprettet
        BillStatusReadyForPayment = Torritix.Common.DevTypes.BillStatus.Faktureringsklar
    End Enum

End Namespace

Namespace Torritix.Common.Extensions

    ''' <summary>The account keys bills are summed by.</summary>
    Public Enum AccountKeys
        Medicine = Torritix.Common.DevTypes.AccountKey.Medicine
        Bank = Torritix.Common.DevTypes.AccountKey.Bankkonto
        Betlingskort = Torritix.Common.DevTypes.AccountKey.Bankkort
        BetlingskortBank = Torritix.Common.DevTypes.AccountKey.BankkortLocal
    End Enum

    Public Enum DebitCredit
        Debit = Torritix.Common.DevTypes.DebitCredit.Debit
        Credit = Torritix.Common.DevTypes.DebitCredit.Credit
    End Enum

End Namespace

Namespace Torritix

    ''' <summary>Kinds of journal attachment with a fixed meaning.</summary>
    Public NotInheritable Class DevLib
        Private Sub New()
        End Sub
        Public Enum rJournalAttachmentType
            ItemPhoto = 1
            ReminderText = 2
            CalculationMedicine = 3
        End Enum
    End Class

End Namespace

Namespace Torritix.Common.Bll

    ''' <summary>The common resource tables, for texts looked up by a composed name.</summary>
    Public NotInheritable Class CommonResources
        Private Sub New()
        End Sub
        Public Shared ReadOnly Property StringsRes As Global.System.Resources.ResourceManager
            Get
                Return Torritix.Common.Resources.StringsRes.ResourceManager
            End Get
        End Property
    End Class

End Namespace

Namespace Torritix.Interop.Classes

    ''' <summary>Hands bills that became ready for billing to the quick search service, when the program uses one.</summary>
    Public NotInheritable Class QuickSearchClass
        Private Sub New()
        End Sub

        ''' <summary>True when a quick search service is set up (the program sets it at start).</summary>
        Public Shared Property UseQuickSearchService As Boolean

        ''' <summary>Raised for each bill handed over; the service's client indexes it.</summary>
        Public Shared Event QuickSearchRequested(pBillId As Integer, pBill As Object)

        Public Shared Sub HandleQuickSearchRequest(pBillId As Integer, pBill As Object)
            If UseQuickSearchService Then RaiseEvent QuickSearchRequested(pBillId, pBill)
        End Sub
    End Class

End Namespace
