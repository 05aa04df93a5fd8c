Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Controls
Imports System.Data.Linq
Imports Torritix.Data
Imports Torritix.Common.Bll
Imports Torritix.Common.Resources
Imports Torritix.Controls
Imports Torritix.Utility
Imports Torritix.Journal
Imports System.Windows.Forms
Imports System.Environment
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class CustomerForm
    Inherits Torritix.Journal.BaseForm

    Private WithEvents m_DataContext As TorriTixDataContext

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub BindControls()

    End Sub


    Private Sub CustomerForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The context is created first because the reference lists and the New click below both
        ' use it.
        m_DataContext = New TorriTixDataContext()

        Me.PopulateCustomerReferenceControls()
        Me.SetVisibleFields()

        ' The form opens on a blank new customer, so the reference lists must already be bound.
        Me.BarButtonItemNew.PerformClick()

    End Sub

    Private Sub SetVisibleFields()

        ' The personal ID field appears only when the enterprise setting uses SSN.
        If Torritix.AppConfig.Settings.Enterprise.IsUsingSSN Then
            LayoutControlItemPID.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Else
            LayoutControlItemPID.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If

        If Torritix.AppConfig.Settings.Enterprise.CountryCode = "no" Then
            gcAnimalRegID.Visible = True
        Else
            gcAnimalRegID.Visible = False
        End If

    End Sub

    Private Sub PopulateCustomerReferenceControls()

        ' Every list is bound to the same context that saves the customer, so lookups resolve to
        ' entities it already tracks.
        With Me.m_DataContext

            'PostalCode
            bsCustomerPostalCode.DataSource = From w In .tbl_ZipCodes Order By w.col_ZipCode

            'Customer categories
            bsCustomerType.DataSource = .tbl_CustomerTypes

            'User
            bsUser.DataSource = From u In .tbl_Users Where u.tbl_UserType.col_IsHealthCarePersonal = 1

            'ContactType
            bsContactType.DataSource = .tbl_ContactTypes

            'Breeds
            bsAnimalBreed.DataSource = .tbl_AnimalBreeds

            'Colors
            bsAnimalColor.DataSource = .tbl_AnimalColors

            'Sex
            bsAnimalSex.DataSource = .tbl_AnimalSexes

            'Species
            bsAnimalSpecies.DataSource = .tbl_AnimalSpecies

            'Status
            bsAnimalStatus.DataSource = .tbl_AnimalStatus

            ' Insurers are sorted by the name of their linked customer record.
            bsAnimalInsuranceCompany.DataSource = From i In .tbl_InsuranceCompanies Order By i.tbl_Customer.col_Customer

            ' Any customer can be chosen as another payer.
            bsOtherPayor.DataSource = From c In .tbl_Customers Order By c.col_Customer

        End With

    End Sub

    Private Sub SearchableGridLookUpEditCustomerSearch_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles SearchableGridLookUpEditCustomerSearch.EditValueChanging
        'Clearing the search text, if the user has entered a custom value and deletes, and the user have pressed a key
        ' -> removing the old datasource
        Dim newSearchText As String = SearchableGridLookUpEditCustomerSearch.AutoSearchText

        ' An empty value means the user cleared the box. Dropping the source lets the next search
        ' query again.
        If e.NewValue IsNot Nothing AndAlso e.NewValue.Equals(String.Empty) Then
            bsCustomerSearch.DataSource = Nothing
            'Command to refresh data back to original from datasource when custom selection action is canceled.
            SearchableGridLookUpEditCustomerSearch.Refresh()
        End If

        ' A query runs only when the search text is longer than three characters and no list is
        ' loaded. For example, "Ols" runs nothing and "Olse" runs one query. The length is checked
        ' before Trim, so leading spaces count. Later keystrokes filter the loaded list until it
        ' is cleared.
        If newSearchText.Length > 3 AndAlso bsCustomerSearch.DataSource Is Nothing Then

            newSearchText = newSearchText.Trim()

            ' ToList runs the query once. Name, address, postal code and city are all matched on
            ' the trimmed text.
            bsCustomerSearch.DataSource = (From c In Me.m_DataContext.tbl_Customers
                                           Where _
                                                 c.col_Customer.Contains(newSearchText) OrElse
                                                 c.col_Address.Contains(newSearchText) OrElse
                                                 c.tbl_ZipCode.col_ZipCode.Contains(newSearchText) OrElse
                                                 c.tbl_ZipCode.col_City.Contains(newSearchText)
                                               ).ToList()

        End If


    End Sub

    Private Sub SearchableGridLookUpEditCustomerSearch_EditValueChanged(sender As Object, e As EventArgs) Handles SearchableGridLookUpEditCustomerSearch.EditValueChanged
        With Me.SearchableGridView

            ' The customer is taken from the popup's focused row, not from EditValue.
            Dim customer As tbl_Customer = .GetRow(.FocusedRowHandle)
            If customer IsNot Nothing Then

                Me.DropQueuedForShownCustomer()
                With customer
                    .AmountDue()
                    .AmountOverdue()
                    ' Default contact fields are added before binding so the contact grid shows
                    ' them. Save removes those still empty.
                    .AddDefaultContactFields(Me.m_DataContext)
                End With

                bsCustomer.DataSource = customer
                'Set message for gold customer
                Me.SetGoldCustomer()

            End If

        End With

    End Sub

    Private Sub SearchableGridLookUpEditCustomerSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles SearchableGridLookUpEditCustomerSearch.KeyDown
        'Sjekker om bruker har trykket enter, om det er lagt inn mer enn tre bokstaver.

        If bsCustomerSearch.DataSource IsNot Nothing AndAlso Me.SearchableGridLookUpEditCustomerSearch.AutoSearchText.Length < 3 Then

            ' The list is cleared only below three characters, so at exactly three a loaded list
            ' is kept and no new query runs.
            If Me.SearchableGridLookUpEditCustomerSearch.IsPopupOpen Then
                Me.SearchableGridLookUpEditCustomerSearch.ClosePopup()
            End If

            ' Enter keeps the loaded list so the user can still pick a row. Any other key drops it
            ' so the next search queries again.
            If Not e.KeyCode = Keys.Enter Then
                'Clearing the datasource for the search
                bsCustomerSearch.DataSource = Nothing
                'Command to refresh data back to original from datasource when custom selection action is canceled.
                SearchableGridLookUpEditCustomerSearch.Refresh()
            End If

        End If

    End Sub

    Private Sub BarButtonItemNew_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemNew.ItemClick

        ' The new customer is queued with InsertOnSubmit and then made the only DataSource. Saving
        ' therefore inserts it, and the form edits that single object.
        Me.DropQueuedForShownCustomer()
        Dim customer As tbl_Customer = Me.bsCustomer.AddNew()
        customer.AddDefaultContactFields(Me.m_DataContext)

        'Sets some defaultvalues
        customer.col_IsUsingLetterAsCommunication = 1
        ' Flags are stored as 0/1 integers. New customers are active, contacted by letter and
        ' allowed credit.
        customer.col_IsInActive = 0

        customer.col_IsAllowedCredit = 1

        'Needs to be added to the datacontext table to create a new instance, problems with binding dirty projetionbase...
        Me.m_DataContext.tbl_Customers.InsertOnSubmit(customer)

        'Setting the form to use the new customer.
        Me.bsCustomer.DataSource = customer

        'Set message for gold customer
        Me.SetGoldCustomer()

        ' Focus goes to first name so entry starts there.
        Me.Col_FirstNameTextEdit.Focus()

    End Sub

    ''' <summary>
    ''' Before another customer is shown, takes out of the context what was queued only to show this one: the
    ''' customer itself while it was never saved, and its default contact fields still empty.
    ''' </summary>
    Private Sub DropQueuedForShownCustomer()
        Dim shown = TryCast(Me.bsCustomer.Current, tbl_Customer)
        If shown Is Nothing Then Exit Sub
        shown.RemoveEmptyContactFields(Me.m_DataContext)
        If shown.col_ID = 0 Then Me.m_DataContext.tbl_Customers.DeleteOnSubmit(shown)
    End Sub

    Private Sub BarButtonItemSave_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemSave.ItemClick

        Dim curentCustomer As tbl_Customer = Me.bsCustomer.Current
        ' Validate pushes the focused editor's pending value into the bound object before submit.
        Me.Validate()

        ' Empty contact fields are removed after Validate, so a value still being typed counts, and
        ' before SubmitChanges so the default fields added for display are not inserted as blank rows.
        curentCustomer.RemoveEmptyContactFields(Me.m_DataContext)

        Try
            ' SubmitChanges commits everything pending in the shared context, including the animal
            ' and contact rows queued for deletion from the grids, so those deletes only reach the
            ' database on save.
            Me.m_DataContext.SubmitChanges()
            Me.bsCustomer.ResetBindings(False)

            'Populates the SearchCustomerbindingsource, moved to this section as result of focusedrowchanged turned off.
            bsCustomerSearch.DataSource = From f In Me.m_DataContext.tbl_Customers Where f.col_Anonymized = False

        Catch valEx As ValidationException

            ' Errors are shown through the error provider, and focus moves to an animal with an
            ' error.
            DisplayErrors()
            XtraMessageBox.Show(StringsRes.FormRecordErrorsExistPleaseCorrect, My.Application.Info.ProductName, MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)

        Catch ex As Exception

            XtraMessageBox.Show(ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub BarButtonItemDelete_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemDelete.ItemClick
        Try
            ' The default button is Cancel, so pressing Enter does not delete.
            If XtraMessageBox.Show(StringsRes.DeleteItem, _
                                        StringsRes.ConfirmDelete, _
                                        MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) _
                                        = DialogResult.OK Then

                'User selected OK so delete customer
                Dim oCustomer As tbl_Customer = bsCustomer.Current

                If oCustomer IsNot Nothing Then
                    ' A RelatedRecordsException from these steps ends the delete before
                    ' DeleteOnSubmit and SubmitChanges, and it is shown as a warning.
                    oCustomer.AllowDeletingCustomer()

                    'Cascade delete all records pointing to Customer if deletion is allowed
                    oCustomer.CascadeDeleteRelatedRecords()

                    Me.m_DataContext.tbl_Customers.DeleteOnSubmit(oCustomer)
                    ' This submit also commits any other pending change in the context, not just
                    ' the customer delete.
                    Me.m_DataContext.SubmitChanges()

                    'Creating a new customer
                    Me.BarButtonItemNew.PerformClick()
                End If

            End If

        Catch ex As RelatedRecordsException
            XtraMessageBox.Show(ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning)

        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning)
        End Try

    End Sub



    Private Sub DisplayErrors()

        Me.DxErrorProvider1.UpdateBinding()

        'Updating the errors shown on the animals gridview
        Me.GridViewAnimals.RefreshData()

        'Setting focus on the gridview control for animals if there is an error.
        If Me.bsAnimals.Position > -1 Then

            'Marking the first animal with error on the gridview
            If Not CType(Me.bsAnimals.Current, tbl_Animal).HasErrors Then
                'Looping all rows until a row with an error is displayed


                For i As Integer = 0 To Me.bsAnimals.Count - 1
                    ' The search runs only when the current animal has no error, and the first
                    ' animal with an error wins.
                    If CType(Me.bsAnimals(i), tbl_Animal).HasErrors Then
                        Me.bsAnimals.Position = i
                        Exit For
                    End If
                Next
            End If
        End If


    End Sub


    'Uses delete and gridview section
    Private Sub GridControlCustomerAnimals_KeyUp(sender As Object, e As KeyEventArgs) Handles GridControlCustomerAnimals.KeyUp

        Select Case e.KeyCode
            'Add and delete, same pattern as contact detail, ref. GridViewContactDetails_KeyUp
            Case Keys.Delete

                If XtraMessageBox.Show(StringsRes.DeleteItem, _
                                            StringsRes.ConfirmDelete, _
                                            MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then

                    Try
                        ' The check runs before the delete is queued and the row is removed. On
                        ' RelatedRecordsException the row stays in the grid and no message is
                        ' shown.
                        Dim animal As tbl_Animal = Me.GridViewAnimals.GetRow(Me.GridViewAnimals.FocusedRowHandle)
                        animal.AllowDeletingAnimalCheck()
                        Me.m_DataContext.tbl_Animals.DeleteOnSubmit(animal)
                        Me.GridViewAnimals.DeleteRow(Me.GridViewAnimals.FocusedRowHandle)
                    Catch relatedEx As RelatedRecordsException
                    End Try

                End If
        End Select

    End Sub

    Private Sub GridControlCustomerAnimals_ProcessGridKey(sender As Object, e As KeyEventArgs) Handles GridControlCustomerAnimals.ProcessGridKey, GridControlContactsCustomer.ProcessGridKey
        'Disabling the Tab navigation of the grid and supplying the control to move to next control on the form.

        If e.KeyCode = Keys.Tab Then
            Dim control As GridControl = TryCast(sender, GridControl)
            Dim view As GridView = TryCast(control.FocusedView, GridView)
            ' With an add-rows grid, the last Tab stop is the new-item row, where GetRow returns
            ' Nothing, not the last data row.
            If view.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.True Then
                If e.Modifiers = Keys.None AndAlso view.GetRow(view.FocusedRowHandle) Is Nothing AndAlso view.FocusedColumn.VisibleIndex = view.VisibleColumns.Count - 1 Then
                    If view.IsEditing Then
                        view.CloseEditor()
                    End If
                    ' The arguments are forward, tab stops only, nested controls, wrap. Setting
                    ' Handled stops the grid from also moving its own focus.
                    Me.SelectNextControl(control, True, True, True, True)
                    e.Handled = True
                ElseIf e.Modifiers = Keys.Shift AndAlso view.IsFirstRow AndAlso view.FocusedColumn.VisibleIndex = 0 Then
                    If view.IsEditing Then
                        view.CloseEditor()
                    End If
                    ' Shift+Tab on the first cell of the first row leaves the grid backwards.
                    Me.SelectNextControl(control, False, True, True, True)
                    e.Handled = True
                End If
            Else
                If e.Modifiers = Keys.None AndAlso view.IsLastRow AndAlso view.FocusedColumn.VisibleIndex = view.VisibleColumns.Count - 1 Then
                    If view.IsEditing Then
                        view.CloseEditor()
                    End If
                    Me.SelectNextControl(control, True, True, True, True)
                    e.Handled = True
                ElseIf e.Modifiers = Keys.Shift AndAlso view.IsFirstRow AndAlso view.FocusedColumn.VisibleIndex = 0 Then
                    If view.IsEditing Then
                        view.CloseEditor()
                    End If
                    Me.SelectNextControl(control, False, True, True, True)
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    Private Sub GridView_FocusedColumnChanged(sender As Object, e As FocusedColumnChangedEventArgs) Handles GridViewContactDetails.FocusedColumnChanged, GridViewAnimals.FocusedColumnChanged
        Dim view As GridView = DirectCast(sender, GridView)
        ' Opening the editor on each column change lets users type straight into the next cell.
        If view.CanShowEditor AndAlso view.OptionsBehavior.ReadOnly = False AndAlso view.FocusedColumn.ReadOnly = False Then
            view.ShowEditor()
        End If
    End Sub

    Private Sub GridView_GotFocus(sender As Object, e As EventArgs) Handles GridViewContactDetails.GotFocus, GridViewAnimals.GotFocus
        Dim view As GridView = DirectCast(sender, GridView)

        ' The editor opens only when the grid control itself has focus, not when the view merely
        ' reports focus.
        If view.GridControl.Focused AndAlso view.CanShowEditor AndAlso view.OptionsBehavior.ReadOnly = False AndAlso view.FocusedColumn.ReadOnly = False Then
            view.ShowEditor()
        End If
    End Sub

    Private Sub GridViewAnimals_ShownEditor(sender As Object, e As EventArgs) Handles GridViewContactDetails.ShownEditor, GridViewAnimals.ShownEditor
        Dim view As GridView = DirectCast(sender, GridView)

        ' A yellow active editor shows which cell is being edited.
        DirectCast(view, ColumnView).ActiveEditor.BackColor = Color.Yellow

    End Sub

    Private Sub GridControlContactsCustomer_Enter(sender As Object, e As EventArgs) Handles GridControlContactsCustomer.Enter, GridControlCustomerAnimals.Enter
        Dim control As GridControl = DirectCast(sender, GridControl)
        Dim view As GridView = DirectCast(control.MainView, GridView)

        ' An empty grid focuses the new-item row so the user can start typing a new entry at once.
        If view.RowCount = 0 Then

            If view.FocusedRowHandle = GridControl.InvalidRowHandle Then
                view.FocusedRowHandle = GridControl.NewItemRowHandle
            End If
            If view.CanShowEditor AndAlso Not view.OptionsBehavior.ReadOnly AndAlso Not view.FocusedColumn.ReadOnly Then

                view.ShowEditor()
            End If
        Else
            ' A non-empty grid always starts at the first shown column of row 0 (the animals' first
            ' column, Reg ID, is shown only for Norway by SetVisibleFields).
            view.FocusedColumn = view.VisibleColumns(0)
            view.SelectCell(0, view.FocusedColumn)
        End If
    End Sub


    'Legges ved siden av definisjon for GridViewContactDetails
    Private Sub GridViewContactDetails_InitNewRow(sender As Object, e As DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs) Handles GridViewContactDetails.InitNewRow
        ' A new contact row is linked to the displayed customer so it is saved under that owner.
        If CType(Me.bsContactCustomer.Current, tbl_ContactCustomer).tbl_Customer Is Nothing Then CType(Me.bsContactCustomer.Current, tbl_ContactCustomer).tbl_Customer = CType(Me.bsCustomer.Current, tbl_Customer)
    End Sub

    'Uses add, delete and gridview section
    Private Sub GridViewContactDetails_KeyUp(sender As Object, e As KeyEventArgs) Handles GridViewContactDetails.KeyUp
        Select Case e.KeyCode
            'Dette er komplett i motsetning til ProductDetails grid.
            Case Keys.Delete


                If XtraMessageBox.Show(StringsRes.DeleteItem, _
                                            StringsRes.ConfirmDelete, _
                                            MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then

                    Dim curContactRow As tbl_ContactCustomer = GridViewContactDetails.GetRow(Me.GridViewContactDetails.FocusedRowHandle)
                    ' The row's properties are set before the delete is queued. Unlike animals, no
                    ' related-records check runs here.
                    If curContactRow IsNot Nothing Then
                        curContactRow.SetPropertiesOnDelete()
                        Me.m_DataContext.tbl_ContactCustomers.DeleteOnSubmit(curContactRow)
                        Me.GridViewContactDetails.DeleteRow(Me.GridViewContactDetails.FocusedRowHandle)
                    End If

                End If
        End Select

    End Sub

End Class
