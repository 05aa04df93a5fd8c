' Drives a customer side panel. The user finds a customer by typing into a searchable grid lookup,
' or a caller picks one through LoadCustomer, and the panel then shows that customer's address,
' balances, contacts, last visit, last bill and active animals with their upcoming appointments.
' GetDisplayCustomer builds the display data and PopulateSelectedCustomer writes it to the
' controls. Reloads after outside changes run on a BackgroundWorker and are sent back to the UI
' thread. A change-notification listener, a shared data context and the two selection fields
' m_SelectedCustomer and m_SelectedSearchCustomer are shared state. Link and menu clicks hand the
' customer's ID to the parent form, which must implement iMDIParent.
Imports System.ComponentModel
Imports System.Threading
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraLayout
Imports Torritix.Common.Resources
Imports Torritix.Controls.MultiColumnGridLookupEditBase
Imports Torritix.Data
Imports Torritix.Data.TorriTixDataContext.Customer
Imports Torritix.Utility
Imports Torritix.Utility.StringExtensions

Public Class CustomerSidePanelUC

#Region "Member variables"

    ''' <summary>
    ''' Worker for the background reload. It is replaced on each reload, and its identity is checked
    ''' on completion to tell the current load from stale ones.
    ''' </summary>
    Dim BackgroundWorkerDisplayCustomerLoad As BackgroundWorker
    Dim BackgroundWorkerCustomerLookupLoad As BackgroundWorker
    Dim BackgroundWorkerPhonesLookupLoad As BackgroundWorker
    ''' <summary>
    ''' Extra "search the web" row with col_ID -1. It is added to the search results and renamed to
    ''' the text typed so far.
    ''' </summary>
    Dim m_AddNewItem As TorriTixDataContext.Customer.SearchCustomer
    ''' <summary>
    ''' Shared context used by the search query and the map button. Reload, Clear and the change
    ''' handlers replace it with a new context so the next query reads fresh data.
    ''' </summary>
    Dim m_DbContext As TorriTixDataContext
    ''' <summary>
    ''' Fully loaded customer currently shown. When it is Nothing the panel shows only the search
    ''' pane.
    ''' </summary>
    Dim m_SelectedCustomer As DisplayCustomer = Nothing
    ''' <summary>
    ''' Search row that was picked. Reload, the map button, the last-visit link and CustomerId fall
    ''' back to its col_ID when no display customer is loaded.
    ''' </summary>
    Dim m_SelectedSearchCustomer As TorriTixDataContext.Customer.SearchCustomer = Nothing
    ''' <summary>
    ''' Current search result list. The search handler may append the -1 row to it.
    ''' </summary>
    Dim m_Source As List(Of TorriTixDataContext.Customer.SearchCustomer)
    Private Property m_SearchString As String
    ''' <summary>
    ''' Search text from the last pass that rebound the results. SearchTheWeb uses it both as the
    ''' editor value and as the query.
    ''' </summary>
    Dim m_LastSearch As String
    Dim m_IsSearchingTheWeb As Boolean
    Dim m_IsDesignMode As Boolean
    ''' <summary>
    ''' Important-message text for the shown customer. It is kept here instead of in LabelNotes, so
    ''' it is visible only while the mouse is held down on the notes group.
    ''' </summary>
    Dim m_HiddenNotes As String = String.Empty
#End Region

    ''' <summary>
    ''' Carries the customer ID and the UI thread's culture to the worker, so that formatting and
    ''' translation on the worker thread match the UI.
    ''' </summary>
    Private Class CustomerLoadArgs


        Public Sub New(ByVal pCustomerID As Integer, ByVal pCulture As System.Globalization.CultureInfo)
            Culture = pCulture
            CustomerID = pCustomerID
        End Sub

        Public Property Culture As System.Globalization.CultureInfo
        Public Property CustomerID As Integer
    End Class

    ''' <summary>
    ''' Signature used with Control.Invoke to pass the worker's result back to the UI thread.
    ''' </summary>
    Public Delegate Sub CustomerLoadCallback(ByVal pResult As Object)

#Region "Public methods"

    Public Sub New()
        InitializeComponent()

        ' Checked by Load and PopulateSelectedCustomer so that the designer never queries the
        ' database or touches the change listener.
        m_IsDesignMode = (LicenseManager.UsageMode = LicenseUsageMode.Designtime)

        AddHandler SearchableGridLookUpEditCustomerSearch.EditValueChanged, AddressOf SearchableGridLookUpEditCustomerSearch_EditValueChanged
    End Sub

    Public Sub Reload(ByVal pForceReloadChangesFromServer As Boolean)

        ' A fresh context makes the next search read current data instead of data cached by the
        ' previous context.
        m_DbContext = New TorriTixDataContext()
        ' With a picked search row, the display customer is rebuilt synchronously from that row's
        ' ID. Without one, the existing m_SelectedCustomer is shown again as it is.
        If m_SelectedSearchCustomer IsNot Nothing Then
            m_SelectedCustomer = GetDisplayCustomer(m_SelectedSearchCustomer.col_ID)
        End If

        ' Clears the search results, so the next keystroke in the lookup runs a new query.
        bsCustomer.DataSource = Nothing
        PopulateSelectedCustomer()


    End Sub


    Public Sub LoadCustomer(ByVal pId As Integer)
        ' Dropping the worker reference makes any reload still running discard its result, because
        ' the completion handler ignores senders other than the current worker. This keeps an
        ' older background load from overwriting the customer loaded here.
        BackgroundWorkerDisplayCustomerLoad = Nothing
        m_SelectedCustomer = GetDisplayCustomer(pId)
        PopulateSelectedCustomer()

    End Sub

    Private Sub PopulateDisplayCustomerAsync()

        'Run async load
        If BackgroundWorkerDisplayCustomerLoad IsNot Nothing AndAlso BackgroundWorkerDisplayCustomerLoad.IsBusy Then
            ' Cancellation is only requested here. The old worker may still finish, and its result
            ' is then dropped by the sender check in the completion handler.
            BackgroundWorkerDisplayCustomerLoad.CancelAsync()
        End If

        BackgroundWorkerDisplayCustomerLoad = New BackgroundWorker()
        BackgroundWorkerDisplayCustomerLoad.WorkerSupportsCancellation = True
        ' The handlers are removed before being added, so they are attached exactly once even if
        ' this code runs more than once on the same worker.
        RemoveHandler BackgroundWorkerDisplayCustomerLoad.DoWork, AddressOf BackgroundWorkerDisplayCustomerLoad_DoWork
        RemoveHandler BackgroundWorkerDisplayCustomerLoad.RunWorkerCompleted, AddressOf BackgroundWorkerDisplayCustomerLoad_RunWorkerCompleted
        AddHandler BackgroundWorkerDisplayCustomerLoad.DoWork, AddressOf BackgroundWorkerDisplayCustomerLoad_DoWork
        AddHandler BackgroundWorkerDisplayCustomerLoad.RunWorkerCompleted, AddressOf BackgroundWorkerDisplayCustomerLoad_RunWorkerCompleted

        ' Requires m_SelectedCustomer to be set. Its only caller, CustomerDataUpdated, checks that
        ' first.
        Dim pargs As CustomerLoadArgs = New CustomerLoadArgs(m_SelectedCustomer.ID, System.Threading.Thread.CurrentThread.CurrentUICulture)
        BackgroundWorkerDisplayCustomerLoad.RunWorkerAsync(pargs)

    End Sub

    Private Sub BackgroundWorkerDisplayCustomerLoad_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        'Set working culture
        Dim pargs As CustomerLoadArgs = DirectCast(e.Argument, CustomerLoadArgs)
        ' BackgroundWorker threads do not inherit the UI culture, so it is copied in from the
        ' arguments. Without this, translated species and breed names and formatted values could
        ' come out in the system culture.
        System.Threading.Thread.CurrentThread.CurrentUICulture = pargs.Culture
        System.Threading.Thread.CurrentThread.CurrentCulture = pargs.Culture

        ' GetDisplayCustomer opens its own context, so the result does not depend on the context
        ' created in this Using block.
        Using m_DbContext As New TorriTixDataContext
            e.Result = GetDisplayCustomer(pargs.CustomerID)
        End Using


    End Sub

    Private Sub BackgroundWorkerDisplayCustomerLoad_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)

        ' Results are dropped when the run was cancelled or when a newer worker has replaced this
        ' one. For example, if two updates arrive quickly, the first worker's late result does not
        ' overwrite the second's.
        If e.Cancelled OrElse sender IsNot BackgroundWorkerDisplayCustomerLoad Then
            Return
        End If

        ' On failure the panel keeps showing the previous data, and the exception is not shown to
        ' the user.
        If e.Error IsNot Nothing Then
            Return
        End If

        ' Without a window handle, Invoke cannot be used, so the result is discarded (for example,
        ' when the control was never shown).
        If Me.IsHandleCreated Then
            If Me.InvokeRequired Then
                Me.Invoke(New CustomerLoadCallback(AddressOf CustomerLoaded), New Object() {e.Result})
            Else
                Call CustomerLoaded(e.Result)

            End If
        End If


    End Sub

    Private Sub CustomerLoaded(ByVal pResult As Object)

        ' Runs on the UI thread and replaces the shown customer with the freshly loaded copy.
        m_SelectedCustomer = DirectCast(pResult, DisplayCustomer)
        PopulateSelectedCustomer()

    End Sub

    Private Sub SetCustomerLookUpProperties()

        ' BeginUpdate batches the column changes into one refresh. EndUpdate sits in Finally so
        ' the editor is not left locked if a step throws.
        Me.SearchableGridLookUpEditCustomerSearch.Properties.BeginUpdate()

        Try
            ' Columns are cleared first, so calling this again rebuilds them instead of
            ' duplicating them.
            CType(Me.SearchableGridLookUpEditCustomerSearch.Properties.View, GridView).Columns.Clear()

            ' --- Add columns ---
            ' Name
            Dim GridColumnName As GridColumn = CType(Me.SearchableGridLookUpEditCustomerSearch.Properties.View, GridView).Columns.AddField("col_Name")
            GridColumnName.VisibleIndex = 0
            GridColumnName.Width = 150
            GridColumnName.Caption = GlossaryRes.Name
            GridColumnName.SortMode = ColumnSortMode.Custom
            GridColumnName.SortOrder = ColumnSortOrder.Ascending

            ' Address
            Dim GridColumnAddress As GridColumn = CType(Me.SearchableGridLookUpEditCustomerSearch.Properties.View, GridView).Columns.AddField("col_Address")
            GridColumnAddress.VisibleIndex = 1
            GridColumnAddress.Width = 150
            GridColumnAddress.Caption = GlossaryRes.Address
            GridColumnAddress.SortMode = ColumnSortMode.Custom

            ' Phones
            Dim GridColumnPhones As GridColumn = CType(Me.SearchableGridLookUpEditCustomerSearch.Properties.View, GridView).Columns.AddField("col_Phones")
            GridColumnPhones.VisibleIndex = 2
            GridColumnPhones.Width = 150
            GridColumnPhones.Caption = GlossaryRes.PhoneNumber
            GridColumnPhones.SortMode = ColumnSortMode.Custom

            ' Personal Number
            If AppConfig.Settings.Enterprise.CountryCode = "se" Then
                ' The extra column appears only when the enterprise country code is "se". It adds
                ' 100 px on top of the three 150 px columns.
                Dim GridColumnPersonalNumber As GridColumn = CType(Me.SearchableGridLookUpEditCustomerSearch.Properties.View, GridView).Columns.AddField("col_PersonalNumber")
                GridColumnPersonalNumber.VisibleIndex = 3
                GridColumnPersonalNumber.Width = 100
                GridColumnPersonalNumber.Caption = GlossaryRes.SocialSecurityNo
                GridColumnPersonalNumber.SortMode = ColumnSortMode.Custom
            End If

            ' The popup is 454 px plus the system scroll bar width, so a vertical scroll bar does
            ' not take space from the three 150 px columns (450 px).
            Me.SearchableGridLookUpEditCustomerSearch.Properties.PopupFormSize = New Size(454 + SystemInformation.VerticalScrollBarWidth, 200)
            ' With col_ID as ValueMember, a chosen row makes EditValue an Integer ID. QueryPopUp
            ' relies on this to tell a selection from typed text.
            Me.SearchableGridLookUpEditCustomerSearch.Properties.ValueMember = "col_ID"
            Me.SearchableGridLookUpEditCustomerSearch.Properties.DisplayMember = "col_Name"

            Me.SearchableGridLookUpEditCustomerSearch.Properties.ShowFooter = True

        Finally
            Me.SearchableGridLookUpEditCustomerSearch.Properties.EndUpdate()

        End Try

    End Sub

    Private Sub SearchableGridLookUpEditCustomerSearch_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles SearchableGridLookUpEditCustomerSearch.EditValueChanging
        ' Three paths depending on whether results are bound and how long the typed text is. With
        ' no results bound and 4 or more characters, the database is queried. With results bound
        ' and fewer than 4 characters, the results are cleared. With results bound and 4 or more
        ' characters, the -1 row is refreshed. For example, typing "Hans" queries the database,
        ' then "Hanse" adds or renames the -1 row, and deleting back to "Han" unbinds the results
        ' and closes the popup.
        m_SearchString = Me.SearchableGridLookUpEditCustomerSearch.AutoSearchText
        If bsCustomer.DataSource Is Nothing Then

            ' More than 3 characters (at least 4) triggers the query against the shared context,
            ' sorted by name. This pass returns right after binding, so the -1 row is added only
            ' on the next keystroke.
            If m_SearchString.Length > 3 Then

                Dim matches = (From col_Customer In (New TorriTixDataContext.Customer(m_DbContext)).FindCustomersIncludingOnesWithoutContact(m_SearchString)
                               Order By col_Customer.col_Name).ToList

                m_Source = matches

                bsCustomer.DataSource = m_Source
                Exit Sub
            Else
                ' With fewer than 4 characters the editor is bound to the empty binding source, so
                ' its popup has no rows.
                Me.SearchableGridLookUpEditCustomerSearch.Properties.DataSource = bsCustomer
                Exit Sub
            End If
        ElseIf bsCustomer.DataSource IsNot Nothing AndAlso m_SearchString.Length < 4 Then
            bsCustomer.DataSource = Nothing
            If SearchableGridLookUpEditCustomerSearch.IsPopupOpen Then

                SearchableGridLookUpEditCustomerSearch.ClosePopup()
            End If

            Exit Sub
        End If



        ' Reached only when results are already bound and the text has at least 4 characters. This
        ' guard does not trigger on that path.
        If bsCustomer.DataSource Is Nothing Then
            Exit Sub
        End If


        ' For country code "dk" no web-search row is offered, which matches Load hiding the
        ' web-search button for "dk".
        If AppConfig.Settings.Enterprise.CountryCode <> "dk" Then
            ' The -1 row is reused if it is already in the list, so repeated keystrokes never add
            ' a second one.
            Me.m_AddNewItem = (From l In m_Source Where l.col_ID = -1).FirstOrDefault
            If m_AddNewItem Is Nothing Then
                m_AddNewItem = New TorriTixDataContext.Customer.SearchCustomer()
                m_AddNewItem.col_ID = -1
                m_AddNewItem.col_Address = StringsRes.SearchingTheWeb
                m_AddNewItem.col_Phones = String.Empty
                m_Source.Add(m_AddNewItem)
            End If

            ' The -1 row's name follows the typed text, so it matches whatever the user is typing.
            m_AddNewItem.col_Name = m_SearchString
            m_AddNewItem.col_Address = StringsRes.SearchTheWeb

        End If

        ' The search text is kept for SearchTheWeb, and the list is rebound so the grid picks up
        ' the added or renamed row.
        m_LastSearch = m_SearchString
        bsCustomer.DataSource = m_Source

        Me.SearchableGridLookUpEditCustomerSearch.Properties.DataSource = Me.bsCustomer


    End Sub

    Private Sub SearchableGridLookUpEditCustomerSearch_QueryPopUp(sender As Object, e As CancelEventArgs) Handles SearchableGridLookUpEditCustomerSearch.QueryPopUp

        ' Once results are bound, the popup is always allowed.
        If bsCustomer.DataSource IsNot Nothing Then
            Exit Sub
        End If

        ' A picked customer's ID may be shown, even though no search is active.
        If TypeOf Me.SearchableGridLookUpEditCustomerSearch.EditValue Is Integer Then
            e.Cancel = False
            Exit Sub
        End If

        ' Fewer than 4 typed characters never opens an empty popup.
        If Me.SearchableGridLookUpEditCustomerSearch.AutoSearchText.Length < 4 Then
            e.Cancel = True
            Exit Sub
        End If

    End Sub


    Private Sub SearchableGridLookUpEditCustomerSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles SearchableGridLookUpEditCustomerSearch.KeyDown
        ' AutoSearchText is empty while the box still shows a previously selected customer's name.
        ' Unbinding here makes the next typed text start a fresh query.
        If String.IsNullOrEmpty(SearchableGridLookUpEditCustomerSearch.AutoSearchText) AndAlso SearchableGridLookUpEditCustomerSearch.Text.Length > 0 Then
            bsCustomer.DataSource = Nothing
            SearchableGridLookUpEditCustomerSearch.Properties.DataSource = Nothing
        End If

    End Sub

    Private Sub SearchTheWeb()
        ' The literal "N/A" counts as a missing licence key. The settings form is opened at the
        ' licence key field before the error is shown.
        If String.IsNullOrEmpty(AppConfig.Settings.Enterprise.LicenseKey) OrElse AppConfig.Settings.Enterprise.LicenseKey = "N/A" Then
            Interop.Interfaces.Main.OpenApplicationSettingsForm("LicenseKey")

            XtraMessageBox.Show(ErrorsRes.LicenseKeyMissing, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else


            ' Puts the remembered search text back into the editor before the external search form
            ' opens.
            SearchableGridLookUpEditCustomerSearch.EditValue = m_LastSearch

            Dim newCustomer As YellowPages.VCard
            Using yps As YellowPages.YellowPagesService = New YellowPages.YellowPagesService()
                newCustomer = yps.ShowSearchForm(m_LastSearch)
            End Using

            ' A result is saved as a new customer only when the returned card is non-empty. The
            ' parent form does the saving.
            If newCustomer IsNot Nothing AndAlso Not newCustomer.Empty Then
                CType(Me.FindForm, Common.Bll.iMDIParent).SaveVcardAsNewCustomer(newCustomer)
            End If

            newCustomer = Nothing

        End If

        ' Clears the search results after a web search, so the next keystroke queries the database
        ' again and can find the newly saved customer. The licence-key error path returns before
        ' reaching this line.
        bsCustomer.DataSource = Nothing

    End Sub

    Private Sub PopulateSelectedCustomer()

        'Set to wait cursor
        Me.Cursor = Cursors.WaitCursor

        ' The wait cursor is reset in Finally, so it is restored on every exit, including the
        ' early returns below.
        Try

            'IF design mode dont populate (and most important dont stop listener)
            If m_IsDesignMode Then
                ' Stopping the listener is skipped in design mode, where no subscription should be
                ' touched.
                Exit Sub

            End If

            StopChangeNotification()


            'Cleanup controls
            ClearControls()

            ' The listener is always stopped first. With no customer it stays stopped and only the
            ' search pane remains. With a customer it is restarted and pointed at that customer's
            ' row.
            If m_SelectedCustomer Is Nothing Then

                'Show only search pane
                lcgCustomer.Visibility = XtraLayout.Utils.LayoutVisibility.Never
                lcgAnimals.Visibility = XtraLayout.Utils.LayoutVisibility.Never
                lcgNotes.Visibility = XtraLayout.Utils.LayoutVisibility.Never
                lcgAccountsReceivables.Visibility = XtraLayout.Utils.LayoutVisibility.Never
                Exit Sub
            End If

            'start listening again
            StartChangeNotification()

            'Show customer panes
            lcgCustomer.Visibility = XtraLayout.Utils.LayoutVisibility.Always
            lcgAnimals.Visibility = XtraLayout.Utils.LayoutVisibility.Always
            lcgNotes.Visibility = XtraLayout.Utils.LayoutVisibility.Always
            lcgAccountsReceivables.Visibility = XtraLayout.Utils.LayoutVisibility.Always


            'Customer panel population
            With m_SelectedCustomer
                ' The address label holds two lines: street, then postal code and city.
                Me.LinkLabelCustomerName.Text = .Name
                Me.LabelCustomerAddress.Text = .Address & Environment.NewLine & .PostalCodeAndCity

                Me.LinkLabelCustomerDue.Text = String.Format("{0:N}", .AmountDue)
                Me.LinkLabelOverdue.Text = String.Format("{0:N}", .AmountOverdue)
                Me.LinkLabelLoss.Text = String.Format("{0:N}", .AmountLoss)

                ' Each amount is shown with the "N" number format and turns red when above zero.
                ' For example, AmountOverdue 125.5 displays as "125.50" in red in a culture that
                ' uses two decimals.
                If .AmountLoss > 0 Then
                    Me.LinkLabelLoss.ForeColor = Color.Red
                Else
                    Me.LinkLabelLoss.ForeColor = Color.Black
                End If
                If .AmountOverdue > 0 Then
                    Me.LinkLabelOverdue.LinkColor = Color.Red
                Else
                    Me.LinkLabelOverdue.LinkColor = Color.Black
                End If

                If .AmountDue > 0 Then
                    Me.LinkLabelCustomerDue.LinkColor = Color.Red
                Else
                    Me.LinkLabelCustomerDue.LinkColor = Color.Black
                End If

                'Fill up notes(important message) if available
                If .Notes <> String.Empty Then
                    ' The notes group and its splitter are shown only when there is a message. The
                    ' text itself goes into m_HiddenNotes, not into LabelNotes.
                    m_HiddenNotes = .Notes
                    Me.lcgNotes.Visibility = XtraLayout.Utils.LayoutVisibility.Always
                    Me.SplitterItem1.Visibility = XtraLayout.Utils.LayoutVisibility.Always
                Else
                    Me.lcgNotes.Visibility = XtraLayout.Utils.LayoutVisibility.Never
                    Me.SplitterItem1.Visibility = XtraLayout.Utils.LayoutVisibility.Never
                End If

                Me.LinkLabelEmail.Text = .Email
                Me.LinkLabelPhone1.Text = .CellPhone
                Me.LinkLabelPhone2.Text = .OtherPhone

                'Last bill
                Me.LinkLabelLastBill.Text += .LastBillNo

                'Preferred vet
                Me.LabelPreferredVet.Text = .PreferredVet

                'Fill in animal grid
                Me.GridControlAnimalsWithAppointments.DataSource = .Animals

                'show or hide last visit date
                If .LastVisitDate IsNot Nothing Then
                    ' The last-visit link and its layout item are hidden when the customer has no
                    ' visits.
                    Me.lciLastVisitLink.Visibility = XtraLayout.Utils.LayoutVisibility.Always
                    LinkLabelLastVisit.Text = .LastVisitDate.Value.ToShortDateString()
                Else
                    Me.LinkLabelLastVisit.Text = String.Empty
                    Me.lciLastVisitLink.Visibility = XtraLayout.Utils.LayoutVisibility.Never
                End If

            End With

        Finally

            'Set to default cursor
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    Private Sub ClearControls()


        Me.LinkLabelCustomerName.Text = String.Empty
        Me.LabelCustomerAddress.Text = String.Empty
        Me.LinkLabelCustomerDue.Text = String.Empty
        Me.LinkLabelOverdue.Text = String.Empty
        Me.LinkLabelLoss.Text = String.Empty


        Me.LinkLabelEmail.Text = String.Empty
        Me.LinkLabelPhone1.Text = String.Empty
        Me.LabelNotes.Text = String.Empty
        Me.LinkLabelLastBill.Text = String.Empty
        Me.LabelPreferredVet.Text = String.Empty
        Me.LinkLabelPhone2.Text = String.Empty
        Me.GridControlAnimalsWithAppointments.DataSource = Nothing
    End Sub

    Private Function GetDisplayCustomer(ByVal pID As Integer) As DisplayCustomer

        ' Uses its own short-lived context instead of m_DbContext, which lets the background
        ' worker call this method. An unknown ID returns a DisplayCustomer with no fields filled
        ' from the database.
        Dim myCustomer As New DisplayCustomer

        Using db As New TorriTixDataContext
            Dim cust = db.tbl_Customers.FirstOrDefault(Function(c) c.col_ID = pID)

            If cust IsNot Nothing Then

                With myCustomer
                    .ID = cust.col_ID
                    .Name = cust.col_Customer.Proper
                    .Address = cust.col_Address

                    ' A customer without a zip code record gets an empty postal code and city line
                    ' instead of a null reference.
                    .PostalCodeAndCity = If(cust.tbl_ZipCode Is Nothing, String.Empty, cust.tbl_ZipCode.col_ZipCodeCity.Proper())
                    .AmountDue = cust.AmountDue
                    .AmountOverdue = cust.AmountOverdue
                    .AmountLoss = cust.AmountLoss

                    If cust.tbl_Visits.Any Then

                    End If

                    'Fill up important message  if available
                    If cust.col_IsImportantMessage Then
                        .Notes = cust.col_Comment
                    End If

                    If cust.tbl_Visits.Any Then
                        ' The last visit is the one with the latest col_Date, not the highest ID.
                        Dim lastVisit = cust.tbl_Visits.OrderByDescending(Function(v) v.col_Date).First
                        .LastVisitDate = lastVisit.col_Date
                        .LastVisitID = lastVisit.col_ID
                    End If

                    'Get first available contact if any
                    Dim contactCustEmail = cust.tbl_ContactCustomers.FirstOrDefault(Function(cc) cc.tbl_ContactType.col_ContactTypeEnumID = 170)
                    ' Each contact field takes the first contact row whose contact type enum ID
                    ' matches. When no row matches, the field is left unset.
                    If contactCustEmail IsNot Nothing Then
                        .Email = contactCustEmail.col_ContactValue
                    End If

                    Dim contactCustCelluar = cust.tbl_ContactCustomers.FirstOrDefault(Function(cc) cc.tbl_ContactType.col_ContactTypeEnumID = 171)
                    If contactCustCelluar IsNot Nothing Then
                        ' Spaces and hyphens are removed. For example, " 070-123 45 67 " becomes
                        ' "0701234567". The call buttons dial this text as it is.
                        .CellPhone = contactCustCelluar.col_ContactValue.Trim.Replace(" ", "").Replace("-", "")
                    End If

                    ' Either of the two type IDs counts here, and whichever matching row comes
                    ' first is used.
                    Dim contactCustOtherPhone = cust.tbl_ContactCustomers.FirstOrDefault(Function(cc) cc.tbl_ContactType.col_ContactTypeEnumID = 172 Or cc.tbl_ContactType.col_ContactTypeEnumID = 176)
                    If contactCustOtherPhone IsNot Nothing Then
                        .OtherPhone = contactCustOtherPhone.col_ContactValue.Trim.Replace(" ", "").Replace("-", "")
                    End If

                    ' The latest bill is the one with the highest col_ID. LastBillId stays unset
                    ' when the customer has no bills.
                    Dim latestBill = cust.tbl_Bills.OrderByDescending(Function(b) b.col_ID).FirstOrDefault
                    If latestBill IsNot Nothing Then
                        .LastBillNo = latestBill.DateAndNumber
                        .LastBillId = latestBill.col_ID
                    End If

                    If cust.tbl_User IsNot Nothing Then
                        .PreferredVet = cust.tbl_User.col_Name
                    End If

                    ' Keeps animals that have no inactive reason, or whose inactive reason has
                    ' col_RemoveFrom = 0. Each is projected to a SearchAnimal with translated
                    ' species and breed (empty when the ID is missing), its latest appointment
                    ' date and subject, whether it has journal entries, and its future
                    ' appointments. The list is sorted by animal name.
                    .Animals = (From a In cust.tbl_Animals Where Not a.col_AnimalInactiveID.HasValue OrElse a.tbl_AnimalInactive.col_RemoveFrom = 0 Select New SearchAnimal() With {.col_ID = a.col_ID, .col_LatestAppointment = If(a.LatestAppointmentWithSubject IsNot Nothing, a.LatestAppointmentWithSubject.AppointmentDate, Nothing), .col_HasHistory = a.tbl_Journals.Any(), .col_Name = a.col_Name, .col_Species = If(a.col_AnimalSpeciesID IsNot Nothing, Translations.Instance.Species.GetValue(a.col_AnimalSpeciesID), String.Empty), .col_FutureAppointments = a.FutureAppointments, .col_subject = If(a.LatestAppointmentWithSubject Is Nothing, Nothing, a.LatestAppointmentWithSubject.AppointmentSubject), .col_Breed = If(a.col_AnimalBreedID IsNot Nothing, Translations.Instance.Breeds.GetValue(a.col_AnimalBreedID), String.Empty)}).OrderBy(Function(a) a.col_Name).ToList

                End With

            End If

        End Using

        Return myCustomer

    End Function

#End Region

    Private Sub LinkLabelCustomerName_Click(sender As Object, e As EventArgs) Handles LinkLabelCustomerName.Click
        Me.FindForm.Cursor = Cursors.WaitCursor
        ' CustomerId returns Nothing when nothing is shown or picked. The click then does nothing
        ' apart from setting and resetting the cursor.
        If Me.CustomerId IsNot Nothing Then
            CType(Me.FindForm, Common.Bll.iMDIParent).OpenCustomerRecord(Me.CustomerId)

        End If

        Me.FindForm.Cursor = Cursors.Default

    End Sub

    Private Sub LinkLabelLastVisit_Click(sender As Object, e As EventArgs) Handles LinkLabelLastVisit.Click
        ' Falls back to the picked search row's ID. Only a fully loaded customer provides a visit
        ' ID; otherwise Nothing is passed.
        Dim customerId As Integer = If(Me.m_SelectedCustomer IsNot Nothing, m_SelectedCustomer.ID, m_SelectedSearchCustomer.col_ID)
        Dim visitId As Integer? = If(Me.m_SelectedCustomer Is Nothing, Nothing, m_SelectedCustomer.LastVisitID)

        CType(Me.FindForm, Common.Bll.iMDIParent).LoadProducerVisit(customerId, visitId)
    End Sub

    Private Sub LinkLabelEmail_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelEmail.LinkClicked

        Me.FindForm.Cursor = Cursors.WaitCursor

        ' An email is offered only when the label shows an address and a customer ID is available.
        If Me.LinkLabelEmail.Text <> String.Empty Then
            If Me.CustomerId IsNot Nothing Then
                CType(Me.FindForm, Common.Bll.iMDIParent).SendEmail(Me.CustomerId)
            End If
        End If

        Me.FindForm.Cursor = Cursors.Default

    End Sub

    Private Sub LinkLabelCustomerDue_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelCustomerDue.LinkClicked
        Me.FindForm.Cursor = Cursors.WaitCursor
        If Me.CustomerId IsNot Nothing Then
            CType(Me.FindForm, Common.Bll.iMDIParent).ShowAccountsReceivablesOwing(Me.FindForm, Me.CustomerId)

        End If

        Me.FindForm.Cursor = Cursors.Default

    End Sub

    Private Sub LinkLabelOverdue_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelOverdue.LinkClicked

        Me.FindForm.Cursor = Cursors.WaitCursor

        If Me.CustomerId IsNot Nothing Then
            CType(Me.FindForm, Common.Bll.iMDIParent).ShowAccountsReceivablesOverdue(Me.FindForm, Me.CustomerId)

        End If

        Me.FindForm.Cursor = Cursors.Default

    End Sub

    Private Sub riCheckEditHistory_Click(sender As Object, e As EventArgs) Handles riCheckEditHistory.Click
        Me.FindForm.Cursor = Cursors.WaitCursor

        ' Acts only when the focused row of the master animal view is a SearchAnimal, so clicks on
        ' other rows are ignored.
        If TypeOf Me.GridViewAnimals.GetRow(Me.GridViewAnimals.FocusedRowHandle) Is SearchAnimal Then

            Dim animal As SearchAnimal = Me.GridViewAnimals.GetRow(Me.GridViewAnimals.FocusedRowHandle)
            CType(Me.FindForm, Common.Bll.iMDIParent).ShowMedicalHistoryForAnimal(animal.col_ID)
        End If

        Me.FindForm.Cursor = Cursors.Default

    End Sub

    Private Sub riHyperLinkEditAnimalName_Click(sender As Object, e As EventArgs) Handles riHyperLinkEditAnimalName.Click
        Me.FindForm.Cursor = Cursors.WaitCursor

        ' Opens the focused animal's record, using the same SearchAnimal check as the history
        ' click.
        If TypeOf Me.GridViewAnimals.GetRow(Me.GridViewAnimals.FocusedRowHandle) Is SearchAnimal Then
            Dim animal As SearchAnimal = Me.GridViewAnimals.GetRow(Me.GridViewAnimals.FocusedRowHandle)
            CType(Me.FindForm, Common.Bll.iMDIParent).OpenAnimalRecord(animal.col_ID)
        End If

        Me.FindForm.Cursor = Cursors.Default
    End Sub

    Private Sub riHyperLinkEditLastAppointment_Click(sender As Object, e As EventArgs) Handles riHyperLinkEditLastAppointment.Click
    End Sub

    Private Sub riCheckEditBookAppointment_Click(sender As Object, e As EventArgs) Handles riCheckEditBookAppointment.Click

        Me.FindForm.Cursor = Cursors.WaitCursor

        If TypeOf Me.GridViewAnimals.GetRow(Me.GridViewAnimals.FocusedRowHandle) Is SearchAnimal Then
            Dim animal As SearchAnimal = Me.GridViewAnimals.GetRow(Me.GridViewAnimals.FocusedRowHandle)
            ' An appointment request needs both the customer ID and the focused animal's ID.
            If Me.CustomerId IsNot Nothing Then
                CType(Me.FindForm, Common.Bll.iMDIParent).CreateAppointmentRequest(Me.CustomerId, animal.col_ID)

            End If

        End If

        Me.FindForm.Cursor = Cursors.Default

    End Sub

    Private Sub riHyperLinkEditfutureAppointment_Click(sender As Object, e As EventArgs) Handles riHyperLinkEditfutureAppointment.Click

        Me.FindForm.Cursor = Cursors.WaitCursor
        ' The child row comes from whichever view has focus (the appointments detail view). The
        ' parent animal is read from the master view's focused row.
        Dim indexChild As Integer = TryCast(Me.GridControlAnimalsWithAppointments.FocusedView, ColumnView).FocusedRowHandle
        Dim indexParent As Integer = Me.GridViewAnimals.FocusedRowHandle
        If TypeOf Me.GridControlAnimalsWithAppointments.FocusedView.GetRow(indexChild) Is AnimalFutureAppointments Then
            Dim futureAppointment As AnimalFutureAppointments = Me.GridControlAnimalsWithAppointments.FocusedView.GetRow(indexChild)

            Dim animal As SearchAnimal = Me.GridViewAnimals.GetRow(indexParent)

            ' The -1 row added by MasterRowGetChildList opens an appointment search for the
            ' animal. Real rows move the calendar to their date when one is set.
            If futureAppointment.col_Id = -1 AndAlso animal.col_ID > 0 Then

                CType(Me.FindForm, Common.Bll.iMDIParent).SearchAppointments(animal.col_ID)
            Else

                If futureAppointment.col_appointmentDate.HasValue Then
                    CType(Me.FindForm, Common.Bll.iMDIParent).GotoAppointmentDate(futureAppointment.col_appointmentDate.Value)
                End If
            End If

        End If

        Me.FindForm.Cursor = Cursors.Default

    End Sub

    Private Sub LinkLabelLastBill_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelLastBill.LinkClicked

        Try

            Me.FindForm.Cursor = Cursors.WaitCursor

            ' LastBillId is set only when the customer has a bill. A value of 0 is treated as no
            ' bill, and nothing opens.
            If m_SelectedCustomer.LastBillId <> 0 Then

                CType(Me.FindForm, Common.Bll.iMDIParent).OpenBill(m_SelectedCustomer.LastBillId)
            End If

        Catch Ex As Exception
            ' Errors from opening the bill are shown to the user instead of being thrown; the
            ' cursor is still reset in Finally.
            XtraMessageBox.Show(Ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.FindForm.Cursor = Cursors.Default

        End Try
    End Sub


    Private Sub CustomerSidePanelUC_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'If In designmode breakout
        If m_IsDesignMode Then
            Exit Sub
        End If

        'Enable layout saving for child grid here
        Torritix.Security.User.Layouts.ApplyUserSettings(Me.FindForm, Me.GridControlAnimalsWithAppointments)

        'Hide all panes until load is completed
        lcgCustomer.Visibility = XtraLayout.Utils.LayoutVisibility.Never
        ' The panes stay hidden until PopulateSelectedCustomer has a customer to show.
        lcgAnimals.Visibility = XtraLayout.Utils.LayoutVisibility.Never
        lcgNotes.Visibility = XtraLayout.Utils.LayoutVisibility.Never
        lcgAccountsReceivables.Visibility = XtraLayout.Utils.LayoutVisibility.Never


        'Listen to inter form communication
        RemoveHandler Common.Bll.InterModuleMessaging.OnCustomerDataWasUpdated, AddressOf CustomerDataUpdated
        ' Each subscription is removed before it is added, so loading the control again does not
        ' attach a handler twice. Both update events lead to CustomerDataUpdated, one through each
        ' overload.
        AddHandler Common.Bll.InterModuleMessaging.OnCustomerDataWasUpdated, AddressOf CustomerDataUpdated
        RemoveHandler Torritix.Security.Authentication.Login.UserSuccessfullyAuthenticated, AddressOf UserLoggedIn
        AddHandler Torritix.Security.Authentication.Login.UserSuccessfullyAuthenticated, AddressOf UserLoggedIn
        RemoveHandler Interop.Interfaces.Main.CustomerUpdated, AddressOf Me.CustomerDataUpdated
        AddHandler Interop.Interfaces.Main.CustomerUpdated, AddressOf Me.CustomerDataUpdated

        Me.GridColumnFullName.Caption = Common.Resources.StringsRes.Customer

        'Translate
        SetCustomerLookUpProperties()

        ' The web-search button is hidden for country code "dk", just as the search handler skips
        ' the -1 row there.
        If AppConfig.Settings.Enterprise.CountryCode = "dk" Then
            BarButtonItemYellowPagesSearch.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If

    End Sub

    Private Sub SimpleButtonMap_Click(sender As Object, e As EventArgs) Handles SimpleButtonMap.Click


        Dim origin As String
        Dim fromAddress As String
        Dim toAddress As String

        ' Directions URL template: placeholder 0 takes the country code as the domain suffix, 1
        ' the start point, and 2 the destination.
        origin = "https://www.google.{0}/maps/dir/{1}/{2}"


        ' With no loaded customer, the display data is built from the picked search row's ID.
        If Me.m_SelectedCustomer Is Nothing Then
            Dim cust = GetDisplayCustomer(Me.m_SelectedSearchCustomer.col_ID)
            fromAddress = String.Format("{0}, {1}", cust.Address, cust.PostalCodeAndCity)
        Else

            fromAddress = String.Format("{0}, {1}", m_SelectedCustomer.Address, m_SelectedCustomer.PostalCodeAndCity)

        End If

        ' An address made only of separators counts as empty. For example, an empty address with
        ' an empty city gives ", ", which trims to nothing, so the text "Current Location" is used
        ' instead.
        If String.IsNullOrWhiteSpace(fromAddress.Trim(","c, " "c)) Then
            fromAddress = "Current Location"
        End If

        ' The clinic address belongs to the department whose ID matches the logged-in user's
        ' DepartmentId. First throws when no department matches.
        toAddress = m_DbContext.tbl_Departments.First(Function(d) d.col_ID = Torritix.Security.User.DepartmentId).GetClinicAddress

        ' The clinic goes in the first segment and the customer in the second. Line breaks in the
        ' customer address become ", " before URL encoding, so a multi-line address stays a single
        ' path segment.
        origin = String.Format(origin, AppConfig.Settings.Enterprise.CountryCode, System.Web.HttpUtility.UrlEncode(toAddress), System.Web.HttpUtility.UrlEncode(fromAddress.Replace(Environment.NewLine, ", ")))

        Dim iframeParams As Object() = New Object() {origin}
        Dim browserForm As New Browser.BrowserForm(Nothing, iframeParams)
        browserForm.Show()

    End Sub

    Private Sub CustomerDataUpdated(ByVal pCustomerId As Integer)
        ' Only updates about the customer currently shown trigger a reload. Updates about other
        ' customers are ignored.
        If m_SelectedCustomer IsNot Nothing Then

            If m_SelectedCustomer.ID = pCustomerId Then
                'Reload dbcontext
                m_DbContext = New TorriTixDataContext

                ' The reload runs in the background, so the UI stays responsive while the customer
                ' is re-read.
                PopulateDisplayCustomerAsync()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adapts the event-argument signature to the ID-based overload.
    ''' </summary>
    Private Sub CustomerDataUpdated(sender As Object, e As Common.Bll.CustomerChangedEventArgs)
        CustomerDataUpdated(e.CustomerId)
    End Sub

    Private Sub UserLoggedIn()
    End Sub

#Region "Change notification"


    ''' <summary>
    ''' When the listener is not running, it is rebuilt with the same table and poll interval
    ''' (30000 ms = 30 s) and pointed at the shown customer's row. Because the field is WithEvents, the Handles clause moves to the
    ''' new instance. When it is running, it is retargeted to the shown customer's row.
    ''' </summary>
    Private Sub StartChangeNotification()
        If Not SqlChangeNotificationService1.IsRunning Then
            ' With no customer shown, the new listener keeps the previous RowID.
            SqlChangeNotificationService1 = New SQLChangeNotificationServiceLib.SQLChangeNotificationService(SqlChangeNotificationService1.TableName, If(m_SelectedCustomer IsNot Nothing, m_SelectedCustomer.ID, SqlChangeNotificationService1.RowID), SqlChangeNotificationService1.PollInterval)

        Else
            If m_SelectedCustomer IsNot Nothing Then
                SqlChangeNotificationService1.RowID = m_SelectedCustomer.ID
            End If
        End If

    End Sub

    Public Sub StopChangeNotification()
        ' Public so a host form can stop listening, for example before it closes.
        SqlChangeNotificationService1.CancelSubscription()
    End Sub

    Private Sub SqlChangeNotificationService1_SubscriptionHasChanged() Handles SqlChangeNotificationService1.SubscriptionHasChanged
        ' A change reported on the watched row reloads the shown customer in the background.
        If m_SelectedCustomer IsNot Nothing Then
            CustomerDataUpdated(m_SelectedCustomer.ID)

        End If

    End Sub

#End Region

#Region "Sms and Calls"

    Private Sub BarButtonItemSendSMS_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemSendSMS.ItemClick

        Me.FindForm.Cursor = Cursors.WaitCursor

        ' An SMS is sent only when the first phone label has a number and a customer ID is
        ' available.
        If Me.LinkLabelPhone1.Text <> String.Empty Then
            If Me.CustomerId IsNot Nothing Then
                CType(Me.FindForm, Common.Bll.iMDIParent).SendSMS(Me.CustomerId)
            End If
        End If

        Me.FindForm.Cursor = Cursors.Default

    End Sub

    Private Sub BarButtonItemCall_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemCall.ItemClick
        Me.FindForm.Cursor = Cursors.WaitCursor

        ' When the setting is off, the user gets a message instead.
        If AppConfig.Settings.Clinic.IsUsingOyatel = True Then

            If Torritix.Security.User.OyatelUsingHardPhone = False Then
                ' Without a hard phone, a sip: URI is handed to the shell, so whichever program
                ' handles that scheme places the call.
                Process.Start("sip:" & LinkLabelPhone1.Text)
            Else

                Dim number As String = LinkLabelPhone1.Text
                ' With a hard phone, every "+" becomes "00". For example, "+4670123" becomes
                ' "004670123". A callback request is then sent with the stored access token and
                ' the number, and its response is closed without being read.
                If number.StartsWith("+") Then
                    number = number.Replace("+", "00")
                End If

                Dim oATH = Interop.Interfaces.Main.OyatelAuthorization
                Net.WebRequest.Create("https://rest.oyatel.com/call/callback.json?oauth_token=" & oATH.access_token & "&destination=" & number).GetResponse().Close()

            End If


        Else
            DevExpress.XtraEditors.XtraMessageBox.Show("Oyatel module is disabled in system settings!")
        End If

        Me.FindForm.Cursor = Cursors.Default
    End Sub


    Private Sub BarButtonItemCall1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barButtonItemCall2.ItemClick
        Me.FindForm.Cursor = Cursors.WaitCursor
        If AppConfig.Settings.Clinic.IsUsingOyatel = True Then

            If Torritix.Security.User.OyatelUsingHardPhone = False Then
                ' Same call flow as BarButtonItemCall_ItemClick, but it dials the number in the
                ' second phone label.
                Process.Start("sip:" & LinkLabelPhone2.Text)
            Else

                Dim number As String = LinkLabelPhone2.Text
                If number.StartsWith("+") Then
                    number = number.Replace("+", "00")
                End If

                Dim oATH = Interop.Interfaces.Main.OyatelAuthorization
                Net.WebRequest.Create("https://rest.oyatel.com/call/callback.json?oauth_token=" & oATH.access_token & "&destination=" & number).GetResponse().Close()

            End If

        Else
            DevExpress.XtraEditors.XtraMessageBox.Show("Oyatel module is disabled in system settings!")
        End If

        Me.FindForm.Cursor = Cursors.Default

    End Sub

    Private Sub LinkLabelPhone1_LinkClicked(sender As System.Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelPhone1.LinkClicked

        ' SMS is offered from the first phone only. The second phone's handler hides the SMS item.
        Me.BarButtonItemSendSMS.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        Me.BarButtonItemSendSMS.Caption = StringsRes.SendSms
        Me.BarButtonItemCall.Caption = StringsRes.MakePhoneCall

        Me.PopupMenu1.ShowPopup(Control.MousePosition)

    End Sub

    Private Sub LinkLabelPhone2_LinkClicked(sender As System.Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelPhone2.LinkClicked

        ' Hides SMS before the shared popup menu opens, so only calling is offered for the second
        ' number.
        Me.BarButtonItemSendSMS.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Me.BarButtonItemSendSMS.Caption = StringsRes.SendSms
        Me.barButtonItemCall2.Caption = StringsRes.MakePhoneCall
        Me.PopupMenu1.ShowPopup(Control.MousePosition)

    End Sub

#End Region

    Private Sub lcgNotes_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lcgNotes.MouseDown
        ' The important message is visible only while the mouse button is held down on the notes
        ' group. MouseUp clears it again.
        LabelNotes.Text = m_HiddenNotes
    End Sub

    Private Sub lcgNotes_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lcgNotes.MouseUp
        LabelNotes.Text = String.Empty
    End Sub


    Private Sub TabbedControlGroup1_SelectedPageChanged(sender As Object, e As LayoutTabPageChangedEventArgs)
        ' Switching tabs clears the panel in the same way as pressing the Clear button.
        BarButtonItemClear.PerformClick()

    End Sub

    Private Sub BarButtonItemRefresh_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemRefresh.ItemClick
        ' With a customer shown, the refresh is a background reload. Without one,
        ' PopulateSelectedCustomer just keeps only the search pane visible.
        If m_SelectedCustomer IsNot Nothing Then
            CustomerDataUpdated(m_SelectedCustomer.ID)
        Else
            PopulateSelectedCustomer()

        End If

    End Sub

    Private Sub BarButtonItemClear_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemClear.ItemClick

        'Create new db
        m_DbContext = New TorriTixDataContext

        m_SelectedCustomer = Nothing
        m_SelectedSearchCustomer = Nothing


        ClearControls()
        bsCustomer.DataSource = Nothing
        SearchableGridLookUpEditCustomerSearch.EditValue = Nothing
        PopulateSelectedCustomer()
        SqlChangeNotificationService1.CancelSubscription()

    End Sub

    Private Sub BarButtonItemYellowPagesSearch_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemYellowPagesSearch.ItemClick
        SearchTheWeb()
    End Sub

#Region "Utilities"
    ''' <summary>
    ''' Returns the loaded customer's ID first, then the picked search row's ID, else Nothing. The
    ''' click handlers test for Nothing before calling the parent form.
    ''' </summary>
    Private Function CustomerId() As Integer?


        If Me.m_SelectedCustomer IsNot Nothing Then
            Return m_SelectedCustomer.ID
        ElseIf m_SelectedSearchCustomer IsNot Nothing Then
            Return Me.m_SelectedSearchCustomer.col_ID
        End If

        Return Nothing
    End Function


    Private Sub SimpleButtonBill_Click(sender As Object, e As EventArgs) Handles SimpleButtonBill.Click

        ' A new bill needs a fully loaded customer. A picked search row alone is not enough here.
        If m_SelectedCustomer Is Nothing Then
            Exit Sub
        End If

        CType(FindForm(), Common.Bll.iMDIParent).OpenNewBill(m_SelectedCustomer.ID)
    End Sub

#Region "Animals grid "
    Private Sub GridViewAnimals_MasterRowGetRelationCount(ByVal sender As Object, ByVal e As MasterRowGetRelationCountEventArgs) Handles GridViewAnimals.MasterRowGetRelationCount
        ' Each animal row has exactly one detail level: its future appointments.
        e.RelationCount = 1
    End Sub

    Private Sub GridViewAnimals_MasterRowEmpty(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.MasterRowEmptyEventArgs) Handles GridViewAnimals.MasterRowEmpty

    End Sub

    Private Sub GridViewAnimals_MasterRowGetChildList(ByVal sender As Object, ByVal e As MasterRowGetChildListEventArgs) Handles GridViewAnimals.MasterRowGetChildList

        ' The child rows are copied into a BindingList. When there are more than 2 appointments (3
        ' or more), an extra row with col_Id -1 is added, which the future-appointment click turns
        ' into an appointment search. For example, 3 appointments give 4 child rows.
        Dim animal As SearchAnimal = Me.GridViewAnimals.GetRow(e.RowHandle)

        Dim myBindingList As New BindingList(Of AnimalFutureAppointments)()
        For Each myappointment In animal.col_FutureAppointments
            myBindingList.Add(myappointment)
        Next

        'add more if enought to justify it
        If myBindingList.Count > 2 Then
            Dim moretochoose As New AnimalFutureAppointments
            moretochoose.col_Id = -1
            myBindingList.Add(moretochoose)
        End If

        e.ChildList = myBindingList

    End Sub

    Private Sub GridViewAnimals_MasterRowGetRelationName(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.MasterRowGetRelationNameEventArgs) Handles GridViewAnimals.MasterRowGetRelationName
        ' The relation name is the name the grid uses to find the detail level for the child list.
        e.RelationName = "Level1"
    End Sub

    Private Sub GridViewAnimalAppointments_CustomColumnDisplayText(ByVal sender As Object, ByVal e As CustomColumnDisplayTextEventArgs) Handles GridViewAnimalAppointments.CustomColumnDisplayText

        Dim view As ColumnView = TryCast(sender, ColumnView)
        If view Is Nothing Then Exit Sub
        If e.Column.FieldName = "col_appointmentDate" Then
            ' Integer.MinValue marks a row with no list source row (not a data row), so it is
            ' skipped.
            If e.ListSourceRowIndex <> Integer.MinValue Then
                Dim rowHandle As Integer = view.GetRowHandle(e.ListSourceRowIndex)
                If TypeOf view.GetRow(rowHandle) Is AnimalFutureAppointments Then
                    ' The -1 row has no date, so its date cell shows the "search more
                    ' appointments" text instead.
                    If CType(view.GetRow(rowHandle), AnimalFutureAppointments).col_Id = -1 Then

                        e.DisplayText = StringsRes.SearchMoreAppointments
                    End If

                End If


            End If
        End If
    End Sub

    Private Sub PreserveSettings()
        ' Saves the animal grid layout for the current user. This runs on every Layout event of
        ' the grid, and only once the control sits on a form.
        If Me.FindForm IsNot Nothing Then
            Torritix.Security.User.Layouts.SaveUserSettings(Me.FindForm, Me.GridControlAnimalsWithAppointments)
        End If

    End Sub

    Private Sub GridControlAnimalsWithAppointments_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles GridControlAnimalsWithAppointments.Layout
        PreserveSettings()

    End Sub

    Private Sub GridViewAnimalAppointments_BeforeLoadLayout(ByVal sender As Object, ByVal e As DevExpress.Utils.LayoutAllowEventArgs) Handles GridViewAnimalAppointments.BeforeLoadLayout
        ' A saved layout whose version differs from the view's current LayoutVersion is not
        ' applied.
        If Not e.PreviousVersion.Equals(Me.GridViewAnimalAppointments.OptionsLayout.LayoutVersion) Then
            e.Allow = False
        End If
    End Sub

#End Region


#End Region


End Class
