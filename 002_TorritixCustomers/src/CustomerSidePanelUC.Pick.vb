Imports Torritix.Data

Partial Public Class CustomerSidePanelUC

    ''' <summary>The panel gets its data context when it loads, as Reload gives it, so map and pick work before the first refresh.</summary>
    Private Sub CustomerSidePanelUC_NewContext(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not m_IsDesignMode AndAlso m_DbContext Is Nothing Then m_DbContext = New TorriTixDataContext()
    End Sub

    ''' <summary>
    ''' A customer picked in the quick lookup is shown in the panel; the search-the-web row (col_ID -1) starts the web search
    ''' for the typed text instead.
    ''' </summary>
    Private Sub SearchableGridLookUpEditCustomerSearch_EditValueChanged(sender As Object, e As EventArgs)
        Dim vValue = SearchableGridLookUpEditCustomerSearch.EditValue
        Dim vPicked = TryCast(vValue, TorriTixDataContext.Customer.SearchCustomer)
        If vPicked Is Nothing AndAlso TypeOf vValue Is Integer AndAlso m_Source IsNot Nothing Then vPicked = m_Source.FirstOrDefault(Function(c) c.col_ID = CInt(vValue))
        If vPicked Is Nothing Then Exit Sub
        If vPicked.col_ID = -1 Then
            SearchTheWeb()
            Exit Sub
        End If
        m_SelectedSearchCustomer = vPicked
        LoadCustomer(vPicked.col_ID)
    End Sub

End Class
