Partial Public Class tbl_Bill

    ''' <summary>
    ''' The journal's last open bill in the context, or a new bill for the journal's customer when
    ''' it has none; MedicinePricingRepository holds the rules.
    ''' </summary>
    Public Function GetLastOpenBill(ByVal pJournal As tbl_Journal, ByVal pContext As TorriTixDataContext) As tbl_Bill
        Return New MedicinePricingRepository().GetLastOpenBill(pJournal, pContext)
    End Function

End Class
