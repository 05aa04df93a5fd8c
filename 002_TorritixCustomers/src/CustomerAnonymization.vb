' Shows the customers returned by the anonymization repository in a grid, lets the user filter and
' select rows, and anonymizes the selected customers after confirmation. Loading and the refresh
' button reload the list and then recount the selection, while a selection change only recounts
' it. All reading and anonymizing goes through the repository taken from the customer service when
' the form is built.
Imports Torritix.Utility
Imports Torritix.Data

Public Class CustomerAnonymization

  Private m_Source As New List(Of AnonymizationCustomer)
  Private m_CustomerService As Data.CustomerService = ServiceFactory.GetCustomerService()
  ''' <summary>
  ''' Field initializers run in declaration order, so m_CustomerService must be declared above this
  ''' line or it is still Nothing here.
  ''' </summary>
  Private m_AnonymizationRepository As AnonymizationRepository = m_CustomerService.AnonymizationRepository

  Private Sub BtnAnonymize_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnAnonymize.ItemClick
    ' Selektierte Elemente sichern
    Dim selectedRows As Int32() = SearchResultView.GetSelectedRows
    ' With no selection the user gets a hint and is never asked to confirm.
    If selectedRows.Count = 0 Then
      Dialogs.ShowInfo(My.Resources.MessagePleaseSelectCustomers)
      Return
    End If
    If Dialogs.ShowConfirm(My.Resources.MessageConfirmAnonymization) Then
      Dim selectedIDs As New List(Of Int32)
      For Each selectedRow As Integer In selectedRows
        ' A row that is not an AnonymizationCustomer is skipped, so the ID list can be shorter
        ' than the selection, or even empty.
        Dim selectedCustomer As AnonymizationCustomer = TryCast(SearchResultView.GetRow(selectedRow), AnonymizationCustomer)
        If selectedCustomer IsNot Nothing Then
          selectedIDs.Add(selectedCustomer.ID)
        End If
      Next
      m_AnonymizationRepository.Anonymize(selectedIDs)
      ' The grid is reloaded from the repository so that it shows the state after anonymization.
      RefreshResults()
    End If

  End Sub


  Private Sub RefreshResults()
    Dim result As List(Of AnonymizationCustomer) = m_AnonymizationRepository.FindAll()
    GridControlSearchResults.DataSource = result
    txtRowCount.Caption = String.Format(My.Resources.MessageCustomersCount,
                                         result.Count)
    ' Both settings are read from the repository and filled into the template in this order.
    txtFilter.Caption = String.Format(My.Resources.MessageSettings, m_AnonymizationRepository.MedicalRecordsDuration,
                                      m_AnonymizationRepository.ExpectedLifeTime)
  End Sub

  Private Sub UpdateStats()
    Dim selectedRows As Int32() = SearchResultView.GetSelectedRows
    txtSelectedRows.Caption = String.Format(My.Resources.MessageSelectedCount, selectedRows.Length)
  End Sub

  Private Sub CustomerAnonymization_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    RefreshResults()
    UpdateStats()
  End Sub

  Private Sub TextEditSearch_EditValueChanged(sender As Object, e As EventArgs) Handles TextEditSearch.EditValueChanged
    ' This filters only the rows already loaded in the grid and does not query the repository
    ' again.
    SearchResultView.ApplyFindFilter(TextEditSearch.Text)
  End Sub

  Private Sub SearchResultView_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles SearchResultView.SelectionChanged
    UpdateStats()
  End Sub

  Private Sub btnRefresh_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnRefresh.ItemClick
    RefreshResults()
    UpdateStats()
  End Sub

  Private Sub btnClearSelection_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnClearSelection.ItemClick
    SearchResultView.ClearSelection()
  End Sub
End Class
