' Runs a wizard that moves one animal from its current owner to another customer. Two searchable
' lookups are filled only after at least three characters are typed; their change handlers set
' m_Animal and m_NewOwnerId. On the first page, NextClick validates those choices and
' LoadSelectedAnimals loads m_Customer and builds the confirmation page. On the next page, Combine
' performs the transfer in a single database transaction. The transaction rewrites the animal's
' owner, adds an anamnesis note to each of the animal's journals and inserts an owner-change
' record.
Imports Torritix.Data

Partial Public Class FormAnimalChangeOwner

    Inherits Journal.BaseForm

    ''' <summary>
    ''' Shared context for both lookups and for m_Animal and m_Customer; Combine writes through its
    ''' own separate context instead.
    ''' </summary>
    Private m_Context As New TorriTixDataContext
    Private m_BindingSourceAnimal As New BindingSource
    Private m_BindingSourceCustomer As New BindingSource
    Private m_AnimalLookUpText As String = String.Empty
    Private m_CustomerLookUpText As String = String.Empty
    Private m_Animal As tbl_Animal
    Private m_Customer As tbl_Customer
    ''' <summary>
    ''' Stays 0 until an integer is picked in the new-owner lookup; IsValid treats any value of 0 or
    ''' less as "no customer chosen".
    ''' </summary>
    Private m_NewOwnerId As Integer

    Private Sub WizardControlMerge_CancelClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardControlMerge.CancelClick
        Close()
    End Sub

    Private Sub WizardControlMerge_FinishClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardControlMerge.FinishClick
        Close()
    End Sub

    Private Sub FormAnimalChangeOwner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Both lookups are configured before focus goes to the current-owner search, so the first
        ' keystrokes reach a fully set-up editor.
        SetLookUpPropertiesCurrentOwner()
        SetLookUpPropertiesNewOwner()

        SearchableGridLookUpEditCurrentOwner.Select()

    End Sub

    'Set LookUpEdit Properties
    Private Sub SetLookUpPropertiesCurrentOwner()

        SearchableGridLookUpEditCurrentOwner.Properties.BeginUpdate()

        Try

            Dim colAnimalAndOwner As New DevExpress.XtraGrid.Columns.GridColumn
            With colAnimalAndOwner
                .FieldName = "AnimalAndOwner"
                .VisibleIndex = 0
                .Width = 150
                .Caption = Common.Resources.StringsRes.Name
                .SortMode = DevExpress.XtraGrid.ColumnSortMode.Custom
                .SortOrder = DevExpress.Data.ColumnSortOrder.Ascending

            End With

            Dim colAddress As New DevExpress.XtraGrid.Columns.GridColumn
            With colAddress
                .FieldName = "Address"
                .VisibleIndex = 1
                .Width = 150
                .Caption = Common.Resources.StringsRes.Address
                .SortMode = DevExpress.XtraGrid.ColumnSortMode.Custom

            End With

            Dim colZipCode As New DevExpress.XtraGrid.Columns.GridColumn
            With colZipCode
                .FieldName = "PostalCode"
                .VisibleIndex = 2
                .Width = 80
                .Caption = Common.Resources.GlossaryRes.ZipCode
            End With

            Dim colCity As New DevExpress.XtraGrid.Columns.GridColumn
            With colCity
                .FieldName = "City"
                .VisibleIndex = 2
                .Width = 80
                .Caption = Common.Resources.GlossaryRes.City
            End With

            ' Popup width 425 covers the combined column widths 150 + 150 + 80.
            SearchableGridLookUpEditCurrentOwner.Properties.PopupFormSize = New Size(425, 200)
            SearchableGridLookUpEditCurrentOwner.Properties.ShowFooter = True
            SearchableGridLookUpEditCurrentOwner.Properties.View.Columns.Add(colAnimalAndOwner)
            SearchableGridLookUpEditCurrentOwner.Properties.View.Columns.Add(colAddress)
            SearchableGridLookUpEditCurrentOwner.Properties.View.Columns.Add(colZipCode)
            SearchableGridLookUpEditCurrentOwner.Properties.View.Columns.Add(colCity)

            ' Set Value and Display Members of the look-up editor
            SearchableGridLookUpEditCurrentOwner.Properties.ValueMember = "col_ID"
            SearchableGridLookUpEditCurrentOwner.Properties.DisplayMember = "AnimalAndOwner"


        Finally
            SearchableGridLookUpEditCurrentOwner.Properties.EndUpdate()
        End Try

    End Sub

    Private Sub SearchableGridLookUpEditCurrentOwner_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchableGridLookUpEditCurrentOwner.EditValueChanged

        ' EditValue holds the selected row's col_ID; any other type, such as typed text, is
        ' ignored.
        If TypeOf SearchableGridLookUpEditCurrentOwner.EditValue Is Integer Then
            Dim animalId As Integer = CType(SearchableGridLookUpEditCurrentOwner.EditValue, Integer)

            ' Count 0 means the search results were cleared while an id stayed selected. The
            ' editor then gets a one-row source, so it can still display that selection.
            If SearchableGridLookUpEditCurrentOwner.Properties.DataSource IsNot Nothing AndAlso TypeOf SearchableGridLookUpEditCurrentOwner.Properties.DataSource Is BindingSource AndAlso CType(SearchableGridLookUpEditCurrentOwner.Properties.DataSource, BindingSource).Count = 0 Then
                ' The one-row source holds tbl_Animal entities, so the value and display members
                ' are switched to that entity's own column names.
                SearchableGridLookUpEditCurrentOwner.Properties.ValueMember = "col_ID"
                SearchableGridLookUpEditCurrentOwner.Properties.DisplayMember = "col_Name"

                SearchableGridLookUpEditCurrentOwner.Properties.DataSource = m_Context.tbl_Animals.Where(Function(f) f.col_ID = animalId)
                ' m_Animal is only assigned in this branch, so IsValid reports a missing animal
                ' until this path has run.
                m_Animal = m_Context.tbl_Animals.Where(Function(f) f.col_ID = animalId).SingleOrDefault
            End If
        End If

    End Sub

    Private Sub SearchableGridLookUpEditCurrentOwner_EditValueChanging(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles SearchableGridLookUpEditCurrentOwner.EditValueChanging

        ' AutoSearchText is the text typed so far, before the new value is applied.
        Dim s As String = SearchableGridLookUpEditCurrentOwner.AutoSearchText

        If m_BindingSourceAnimal.DataSource Is Nothing Then
            ' The length is checked untrimmed, but the query receives the trimmed text. For
            ' example, "ab " (length 3) searches for "ab".
            If s.Length > 2 Then
                ' ToList runs the stored procedure once, so later filtering in the popup works on
                ' this in-memory list.
                m_BindingSourceAnimal.DataSource = m_Context.usp_ActiveAnimalAndOwnerByName(s.Trim()).ToList()
            Else
                ' With too little text, the editor is bound to the still-empty binding source, so
                ' a later query result shows up without rebinding.
                SearchableGridLookUpEditCurrentOwner.Properties.DataSource = m_BindingSourceAnimal
            End If
        Else
            ' Deleting back below three real characters drops the results and closes the popup.
            ' The next three-character entry then triggers a fresh query.
            If m_BindingSourceAnimal.DataSource IsNot Nothing AndAlso s.Trim.Length < 3 Then
                m_BindingSourceAnimal.DataSource = Nothing
                SearchableGridLookUpEditCurrentOwner.ClosePopup()
            Else
                If m_BindingSourceAnimal.DataSource IsNot Nothing Then
                    m_AnimalLookUpText = SearchableGridLookUpEditCurrentOwner.AutoSearchText
                End If
            End If
        End If

    End Sub

    Private Sub SearchableGridLookUpEditCurrentOwner_QueryPopUp(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SearchableGridLookUpEditCurrentOwner.QueryPopUp
        ' Stops the popup from opening empty before a search has produced data.
        If m_BindingSourceAnimal.DataSource Is Nothing AndAlso SearchableGridLookUpEditCurrentOwner.AutoSearchText.Length < 3 Then
            e.Cancel = True
        End If
    End Sub

    'Set LookUpEdit Properties
    Private Sub SetLookUpPropertiesNewOwner()

        SearchableGridLookUpEditNewOwner.Properties.BeginUpdate()

        Try

            ' Field names here match tbl_Customer columns directly, because this lookup binds to
            ' customer entities rather than a procedure result.
            Dim colCustomerName As New DevExpress.XtraGrid.Columns.GridColumn
            With colCustomerName
                .FieldName = "col_Customer"
                .VisibleIndex = 0
                .Width = 150
                .Caption = Common.Resources.StringsRes.Name
                .SortMode = DevExpress.XtraGrid.ColumnSortMode.Custom
                .SortOrder = DevExpress.Data.ColumnSortOrder.Ascending

            End With

            Dim colAddress As New DevExpress.XtraGrid.Columns.GridColumn
            With colAddress
                .FieldName = "col_Address"
                .VisibleIndex = 1
                .Width = 150
                .Caption = Common.Resources.StringsRes.Address
                .SortMode = DevExpress.XtraGrid.ColumnSortMode.Custom

            End With

            Dim colDateOfBirth As New DevExpress.XtraGrid.Columns.GridColumn
            With colDateOfBirth
                .FieldName = "col_BirthDate"
                .VisibleIndex = 2
                .Width = 80
                .Caption = Common.Resources.GlossaryRes.DateOfBirth
            End With

            SearchableGridLookUpEditNewOwner.Properties.View.Columns.Add(colCustomerName)
            SearchableGridLookUpEditNewOwner.Properties.View.Columns.Add(colAddress)
            SearchableGridLookUpEditNewOwner.Properties.View.Columns.Add(colDateOfBirth)

            ' Set Value and Display Members of the look-up editor
            SearchableGridLookUpEditNewOwner.Properties.ValueMember = "col_ID"
            SearchableGridLookUpEditNewOwner.Properties.DisplayMember = "col_Customer"
            ' Width 384 covers the column widths 150 + 150 + 80.
            SearchableGridLookUpEditNewOwner.Properties.PopupFormSize = New Size(384, 200)
            SearchableGridLookUpEditNewOwner.Properties.ShowFooter = True


        Finally
            SearchableGridLookUpEditNewOwner.Properties.EndUpdate()
        End Try

    End Sub

    Private Sub SearchableGridLookUpEditNewOwner_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchableGridLookUpEditNewOwner.EditValueChanged
        If TypeOf SearchableGridLookUpEditNewOwner.EditValue Is Integer Then
            ' The id is kept on every integer selection, regardless of which source is bound.
            m_NewOwnerId = CType(SearchableGridLookUpEditNewOwner.EditValue, Integer)

            ' Same one-row rebinding as the current-owner lookup. The members need no switch
            ' because both sources are tbl_Customer entities.
            If SearchableGridLookUpEditNewOwner.Properties.DataSource IsNot Nothing AndAlso TypeOf SearchableGridLookUpEditNewOwner.Properties.DataSource Is BindingSource AndAlso CType(SearchableGridLookUpEditNewOwner.Properties.DataSource, BindingSource).Count = 0 Then
                SearchableGridLookUpEditNewOwner.Properties.DataSource = m_Context.tbl_Customers.Where(Function(f) f.col_ID = m_NewOwnerId)
            End If
        End If

    End Sub

    Private Sub SearchableGridLookUpEditNewOwner_QueryPopUp(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SearchableGridLookUpEditNewOwner.QueryPopUp
        ' Same three-character rule as the current-owner popup.
        If m_BindingSourceCustomer.DataSource Is Nothing AndAlso SearchableGridLookUpEditNewOwner.AutoSearchText.Length < 3 Then
            e.Cancel = True
        End If
    End Sub


    Private Sub SearchableGridLookUpEditNewOwner_EditValueChanging(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles SearchableGridLookUpEditNewOwner.EditValueChanging

        Dim s As String = SearchableGridLookUpEditNewOwner.AutoSearchText

        If m_BindingSourceCustomer.DataSource Is Nothing Then
            If s.Length > 2 Then
                ' Skips anonymized customers and matches the trimmed text anywhere in the name.
                ' The query is not materialized, so it runs each time the binding source is read.
                m_BindingSourceCustomer.DataSource = m_Context.tbl_Customers.Where(Function(f) f.col_Anonymized = False AndAlso f.col_Customer.Contains(s.Trim()))
            Else
                SearchableGridLookUpEditNewOwner.Properties.DataSource = m_BindingSourceCustomer
            End If
        Else
            If m_BindingSourceCustomer.DataSource IsNot Nothing AndAlso s.Trim.Length < 3 Then
                ' The text is saved before the popup closes and the results are discarded.
                m_CustomerLookUpText = SearchableGridLookUpEditNewOwner.Text
                SearchableGridLookUpEditNewOwner.ClosePopup()
                m_BindingSourceCustomer.DataSource = Nothing
            Else
                If m_BindingSourceCustomer.DataSource IsNot Nothing Then
                    m_CustomerLookUpText = SearchableGridLookUpEditNewOwner.AutoSearchText
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' e.Handled = True cancels the page change, which is how every failed check below keeps the
    ''' user on the current page.
    ''' </summary>
    Private Sub WizardControlMerge_NextClick(ByVal sender As Object, ByVal e As DevExpress.XtraWizard.WizardCommandButtonClickEventArgs) Handles WizardControlMerge.NextClick

        Dim SelectedPageName As String = e.Page.Name

        Select Case SelectedPageName

            Case WelcomeWizardPage.Name

                ' Validation runs before anything is loaded, because LoadSelectedAnimals
                ' dereferences m_Animal and m_Customer.
                If Not IsValid() Then
                    e.Handled = True
                    Exit Sub
                End If

                LoadSelectedAnimals()

            Case WizardPageSelectNewAnimal.Name

                ' Only checks that some item is selected. Combine itself reads m_NewOwnerId.
                If RadioGroupCombineTo.EditValue Is Nothing Then
                    DxErrorProviderMain.SetError(RadioGroupCombineTo, Common.Resources.ErrorsRes.AnimalRequired, DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical)
                    e.Handled = True
                    Exit Sub
                End If

                LayoutControlItemProgressBar.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always

                Try
                    ' Combine rethrows after rolling back, so the message is shown and the wizard
                    ' stays on this page with nothing saved.
                    Combine()
                Catch ex As Exception
                    DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message)
                    e.Handled = True
                    Exit Sub
                End Try
                ' Once the transfer is committed, going back from the completion page is disabled.
                CompletionWizardPage.AllowBack = False

            Case CompletionWizardPage.Name
                Close()

        End Select

    End Sub

    'Check if the form is valid
    Private Function IsValid() As Boolean
        Dim valid As Boolean = True
        ' Clears old markers so only the problems from this run are shown. Every check runs, so
        ' all errors appear together.
        Me.DxErrorProviderMain.ClearErrors()

        If m_Animal Is Nothing Then
            DxErrorProviderMain.SetError(SearchableGridLookUpEditCurrentOwner, Common.Resources.ErrorsRes.AnimalRequired, DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical)
            valid = False
        End If
        If m_NewOwnerId <= 0 Then
            DxErrorProviderMain.SetError(SearchableGridLookUpEditNewOwner, Common.Resources.ErrorsRes.CustomerNotSelected, DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical)
            valid = False
        End If

        ' Rejects the animal's current owner. For example, with col_CustomerID = 12 and new owner
        ' 12, an error is set.
        If (m_Animal IsNot Nothing) AndAlso m_NewOwnerId.Equals(m_Animal.col_CustomerID) Then
            DxErrorProviderMain.SetError(SearchableGridLookUpEditNewOwner, String.Format(Common.Resources.ErrorsRes.SelectDifferent, Common.Resources.StringsRes.Customer), DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical)
            valid = False
        End If

        Return valid
    End Function

    Private Sub LoadSelectedAnimals()

        ' The customer is loaded through m_Context by the id kept from the new-owner lookup.
        m_Customer = m_Context.tbl_Customers.Where(Function(f) f.col_ID = m_NewOwnerId).SingleOrDefault

        ' The breed is appended only when the animal has a breed and its translation is non-empty;
        ' otherwise only the name is shown.
        If m_Animal.tbl_AnimalBreed IsNot Nothing AndAlso Not String.IsNullOrEmpty(Data.Translations.Instance.Breeds.GetValue(m_Animal.col_AnimalBreedID)) Then
            'The format is AnimalName + “(” +AnimalBreed + “)”.
            Me.WizardPageSelectNewAnimal.Text = Common.Resources.StringsRes.Animal + ": " & m_Animal.col_Name & " (" & Data.Translations.Instance.Breeds.GetValue(m_Animal.col_AnimalBreedID) & ")"
        Else
            Me.WizardPageSelectNewAnimal.Text = Common.Resources.StringsRes.Animal + ": " & m_Animal.col_Name
        End If

        RadioGroupCombineTo.Properties.Items.Clear()
        ' Value 1 is the current owner and value 2 the new owner. The third argument enables only
        ' the new-owner item.
        RadioGroupCombineTo.Properties.Items.Add(New DevExpress.XtraEditors.Controls.RadioGroupItem(1, (m_Animal.tbl_Customer.col_Customer), False))
        RadioGroupCombineTo.Properties.Items.Add(New DevExpress.XtraEditors.Controls.RadioGroupItem(2, (m_Customer.col_Customer), True))
        ' Index 1 preselects the new owner, so the check in NextClick passes unless the selection
        ' is cleared.
        RadioGroupCombineTo.SelectedIndex = 1

    End Sub


    Private Sub Combine()

        Dim updateQuery As String

        ' A fresh context confines the transaction to this operation and leaves m_Context
        ' untouched if it rolls back.
        Using context As New TorriTixDataContext

            Try

                If context.Connection.State = ConnectionState.Closed Then
                    context.Connection.Open()
                End If

                ' Setting context.Transaction enlists both ExecuteCommand calls and SubmitChanges
                ' in the same transaction.
                context.Transaction = context.Connection.BeginTransaction()

                ' The whole transfer counts as one progress step, completed after commit.
                ProgressBarControlMerge.Properties.Maximum = 1
                ProgressBarControlMerge.EditValue = 0

                ' The user stamp is written first, through the conditional batch built by
                ' CreateUserUpdateQuery.
                context.ExecuteCommand(CreateUserUpdateQuery("tbl_Animal", m_Animal.col_ID))
                updateQuery = "UPDATE tbl_Animal SET col_CustomerID = {0} WHERE col_ID= {1}"
                ' LINQ to SQL turns the {0} and {1} placeholders into command parameters.
                context.ExecuteCommand(updateQuery, m_NewOwnerId, m_Animal.col_ID)

                ' Journals are queried through the transactional context, so the new anamnesis
                ' rows attach to entities that this context tracks.
                Dim j = From jour In context.tbl_Journals
                           Where jour.col_AnimalID = m_Animal.col_ID

                Dim anamn As New tbl_JournalAnamnesi
                For Each jour In j
                    anamn = CreateJournalAnamnesisRow(jour.col_ID)
                    ' Each row is added to the journal's child collection and also queued for
                    ' insert. SubmitChanges then writes one row per journal.
                    jour.tbl_JournalAnamnesis.Add(anamn)
                    context.tbl_JournalAnamnesis.InsertOnSubmit(anamn)
                Next

                ' m_Animal still holds the owner data loaded earlier through m_Context, so the
                ' change record captures the previous owner.
                context.tbl_AnimalOwnerChanges.InsertOnSubmit(CreateAnimalChangeRow)

                ' Pending inserts go through the open transaction; nothing is permanent until
                ' Commit.
                context.SubmitChanges()

                context.Transaction.Commit()

                ProgressBarControlMerge.Increment(1)
                ProgressBarControlMerge.Refresh()

                ' Blocks the UI thread for one second so the completed progress bar stays visible.
                System.Threading.Thread.Sleep(1000)

            Catch ex As Exception

                ' Any failure undoes every step, including the UPDATEs already executed. The
                ' exception is rethrown so NextClick stays on the current page.
                If context.Transaction IsNot Nothing Then
                    context.Transaction.Rollback()
                End If
                Throw

            End Try
        End Using

    End Sub
    ''' <summary>
    ''' Builds a T-SQL batch that sets col_UserID on one row, but only if the table has that column.
    ''' For table tbl_Animal, user 7 and animal 42, the inner statement is "UPDATE tbl_Animal SET
    ''' col_UserID = 7 WHERE col_ID= 42".
    ''' </summary>
    Private Function CreateUserUpdateQuery(ByVal pTableName As String, ByVal pAnimalId As Integer) As String
        Dim s As New System.Text.StringBuilder

        ' The existence test looks up the column in sys.columns for the named table.
        s.AppendLine("if exists(select * from sys.columns where Name = N'col_UserID' and Object_ID = Object_ID(N'" & pTableName & "'))")
        s.AppendLine("BEGIN")
        ' Running the UPDATE through sp_executesql defers its compilation, so the batch still runs
        ' on tables that lack col_UserID.
        s.AppendLine("EXEC sp_executesql N'UPDATE " & pTableName & " SET col_UserID = " & Security.User.UserId & " WHERE col_ID= " & pAnimalId & "'")
        s.AppendLine("END")

        Return s.ToString
    End Function

    ''' <summary>
    ''' Requires m_Animal and m_Customer to be loaded. Both are set once the first wizard page has
    ''' passed validation.
    ''' </summary>
    Public Function CreateAnimalChangeRow() As tbl_AnimalOwnerChange
        Dim row As New Data.tbl_AnimalOwnerChange

        row.col_AnimalID = m_Animal.col_ID
        row.col_ChangeDate = Date.Now
        row.col_ChangeTypeEnumID = 79
        ' The animal name is unchanged by an owner change, so the previous and new names are the
        ' same value.
        row.col_NewAnimalName = m_Animal.col_Name
        row.col_NewOwnerID = m_Customer.col_ID
        row.col_NewOwnerName = m_Customer.col_Customer
        row.col_PreviousAnimalName = m_Animal.col_Name
        ' Previous-owner fields come from the customer loaded with m_Animal, not from the database
        ' row just updated.
        row.col_PreviousOwnerID = m_Animal.tbl_Customer.col_ID
        row.col_PreviousOwnerName = m_Animal.tbl_Customer.col_Customer
        row.col_UserID = Security.User.UserId

        Return row
    End Function

    ''' <summary>
    ''' Builds the note added to each journal of the animal. Responsible user, author and department
    ''' all come from the logged-in user.
    ''' </summary>
    Public Function CreateJournalAnamnesisRow(ByVal pJournalId As Integer) As tbl_JournalAnamnesi
        Dim row As New Data.tbl_JournalAnamnesi

        row.col_JournalID = pJournalId
        row.col_ResponsibleUserID = Security.User.UserId
        row.col_UserID = Security.User.UserId
        row.col_RDate = Date.Now
        row.col_Date = Date.Now
        row.col_DepartmentID = Security.User.DepartmentId
        ' The comment combines the localized owner-changed text, today's short date and the
        ' previous owner's name.
        row.col_Comment = Common.Resources.StringsRes.OwnerChanged + " " + DateTime.Now.ToShortDateString + ". " + Common.Resources.StringsRes.PreviousOwner + " " + m_Animal.tbl_Customer.col_Customer

        Return row
    End Function


End Class
