' Searches customer consent records. Load fills the consent-type and response-type lookups, hands
' the customer lookup to a controller and sets the date column format. After that, the toolbar
' buttons drive everything else. Search sends the filter values to ConsentService and binds the
' returned CustomerConsentSearchView rows to SearchBindingSource, which feeds the grid. Print
' previews that grid under the typed title, and Reset empties every filter and unbinds the
' results.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraPrinting
Imports Torritix.Common.Bll
Imports Torritix.Common
Imports Torritix.Printing
Imports Torritix.Common.DevTypes
Imports Torritix.Journal
Imports Torritix.AppConfig
Imports Torritix.Data
Imports Torritix.Utility


Public Class CustomerConsentSearchForm
    Private Sub CustomerConsentSearchForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ConsentTypeDic As New Dictionary(Of Integer, String)
        Dim ConsentAnswerTypeDic As New Dictionary(Of Integer, String)
        Dim consents As List(Of Consent) = ConsentService.Instance.GetConsents()
        Dim consentAnswrTypes As List(Of KeyValuePair(Of Integer, String)) = ResourceEnumConverter.GetEnumValues(GetType(ConsentResponse)).ToList
        ' The customer lookup is set up through the controller field, unlike the other two
        ' lookups, which are filled directly below.
        m_CustomerTorriTixLookupEditController.Init(Me.LookUpEditCustomer, TorriTixLookupEditType.Customer, False, Nothing, True, False, True, Nothing, Nothing, False)
        ' Key 0 gives a blank first row, so a consent with Id 0 would make the loop's Add throw a
        ' duplicate-key exception.
        ConsentTypeDic.Add(0, "")

        For Each consent As Consent In consents
            ConsentTypeDic.Add(consent.Id, consent.Title)
        Next

        ' A bound dictionary exposes KeyValuePair entries, so the title shows and the Key becomes
        ' the edit value.
        LookUpEditConsentType.Properties.DataSource = ConsentTypeDic
        LookUpEditConsentType.Properties.DisplayMember = "Value"
        LookUpEditConsentType.Properties.ValueMember = "Key"
        LookUpEditConsentType.Properties.ShowHeader = False


        ' The blank response row uses key -1, so a ConsentResponse member with value -1 would
        ' collide here and make Add throw.
        ConsentAnswerTypeDic.Add(-1, "")
        For Each at As KeyValuePair(Of Integer, String) In consentAnswrTypes
            ConsentAnswerTypeDic.Add(at.Key, at.Value)
        Next
        LookUpEditResponseType.Properties.DataSource = ConsentAnswerTypeDic
        LookUpEditResponseType.Properties.DisplayMember = "Value"
        LookUpEditResponseType.Properties.ValueMember = "Key"
        LookUpEditResponseType.Properties.ShowHeader = False


        'Set different date formats based on selected language
        GridColumnDateModified.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        ' The code is upper-cased first, so "sv" and "SV" both get year-first dates, and any other
        ' language falls back to month-first.
        If Settings.Enterprise.LanguageCode.ToUpper = "SV" Then
            GridColumnDateModified.DisplayFormat.FormatString = "yyyy-MM-dd"
        ElseIf Settings.Enterprise.LanguageCode.ToUpper = "DA" Then
            GridColumnDateModified.DisplayFormat.FormatString = "dd-MM-yyyy"
        ElseIf Settings.Enterprise.LanguageCode.ToUpper = "NO" Then
            GridColumnDateModified.DisplayFormat.FormatString = "dd.MM.yyyy"
        Else
            GridColumnDateModified.DisplayFormat.FormatString = "MM/dd/yyyy"
        End If
    End Sub

    Private Sub BarButtonItemSearch_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemSearch.ItemClick
        Search()
    End Sub

    Private Sub Search()
        ' All five filters go to the service in one call, in the order customer, consent type,
        ' response type, date from, date to.
        Dim searchItems As List(Of CustomerConsentSearchView) = ConsentService.Instance.SearchCustomerConsents(LookUpEditCustomer.AsNullableInteger, LookUpEditConsentType.AsNullableInteger, LookUpEditResponseType.AsNullableInteger, DateEditDateFrom.AsNullableDate, DateEditDateTo.AsNullableDate)

        ' Assigning a new list replaces the previous results, so the grid shows only the latest
        ' search.
        SearchBindingSource.DataSource = searchItems
    End Sub

    Private Sub BarButtonItemPrint_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemPrint.ItemClick
        Dim printJob As PrintJob
        Dim ReportTitle = ""
        ' Only a non-empty title replaces the blank default.
        If (TextEditReportTitle.Text <> "") Then ReportTitle = TextEditReportTitle.Text
        printJob = New PrintJob(Me.GridControlConsents, Me, ReportTitle, Nothing, Nothing, True, 1, True)
        printJob.Preview()
    End Sub

    Private Sub BarButtonItemReset_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemReset.ItemClick
        m_CustomerTorriTixLookupEditController.ClearEditValue()
        LookUpEditResponseType.EditValue = Nothing
        LookUpEditConsentType.EditValue = Nothing
        DateEditDateFrom.EditValue = Nothing
        DateEditDateTo.EditValue = Nothing
        TextEditReportTitle.Text = ""
        ' Clearing the data source empties the grid, so Print shows no rows until Search runs
        ' again.
        SearchBindingSource.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Created along with the form, so it exists before Load calls Init on it.
    ''' </summary>
    Private m_CustomerTorriTixLookupEditController As New TorriTixLookUpEditController
End Class
