' A wizard that merges two customer records into one. Two search-as-you-type lookups share a
' single binding source, and each records its chosen id in m_CustomerId1 or m_CustomerId2. Next on
' the welcome page validates the pair with IsValid and fills a radio group with both records
' through LoadSelectedCustomers. Next on the selection page asks for confirmation and runs
' Combine. Combine runs one transaction: it repoints every mapped entity table's col_CustomerID
' from the discarded customer to the kept one, appends the discarded customer's comments, and
' deletes the discarded record.
Imports DevExpress.XtraEditors.Controls
Imports System.Text
Imports Torritix.Common.Resources
Imports Torritix.Data

Public Class FormCustomerMerge

    ''' <summary>
    ''' Form-lifetime context used only for the lookup queries and LoadSelectedCustomers. Combine
    ''' opens its own context and reads only col_ID from the entities this one produced.
    ''' </summary>
    Private m_Context As New TorriTixDataContext
    ''' <summary>
    ''' Shared by both lookups. A DataSource of Nothing means no search is active, and it is filled
    ''' only once the typed search text reaches three characters.
    ''' </summary>
    Private m_BindingSourceCustomer As New BindingSource
    Private m_CustomerLookUpText As String = String.Empty
    ''' <summary>
    ''' Both ids stay zero until a lookup yields an Integer value, and IsValid treats any value of
    ''' zero or less as not selected.
    ''' </summary>
    Private m_CustomerId1 As Integer
    Private m_CustomerId2 As Integer


#Region "WizardControl"

    Private Sub WizardControlMerge_CancelClick(ByVal sender As Object, _
                                               ByVal e As System.ComponentModel.CancelEventArgs) _
                                               Handles WizardControlMerge.CancelClick

        Me.Close()

    End Sub

    Private Sub WizardControlMerge_FinishClick(ByVal sender As Object, _
                                               ByVal e As System.ComponentModel.CancelEventArgs) _
                                               Handles WizardControlMerge.FinishClick

        Me.Close()

    End Sub

    Private Sub WizardControlMerge_NextClick(ByVal sender As System.Object, _
                                             ByVal e As DevExpress.XtraWizard.WizardCommandButtonClickEventArgs) _
                                             Handles WizardControlMerge.NextClick

        ' Setting e.Handled to True in any branch keeps the wizard on the current page.
        Select Case e.Page.Name

            Case WelcomeWizardPage.Name

                ' LoadSelectedCustomers still runs when validation fails, but it clears the radio
                ' items first, so repeated Next clicks never duplicate entries.
                If Not IsValid() Then

                    e.Handled = True

                End If

                LoadSelectedCustomers()

            Case WizardPageSelectNewCustomer.Name

                ' EditValue holds the tbl_Customer entity of the chosen radio item, or Nothing if
                ' the user has not picked one.
                If RadioGroupCombineTo.EditValue Is Nothing Then

                    DxErrorProviderMain.SetError(RadioGroupCombineTo, ErrorsRes.CustomerNotSelected, DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical)
                    e.Handled = True

                    Exit Sub

                End If

                If DevExpress.XtraEditors.XtraMessageBox.Show(String.Format(StringsRes.JoinOwners, Nothing, Environment.NewLine), My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then

                    ' The progress bar is made visible before Combine starts, because Combine
                    ' advances it once per mapped table.
                    Me.LayoutControlItemProgressBar.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always

                    Try

                        ' Combine rolls back and rethrows on failure, so the message below is
                        ' shown and the wizard stays on this page with no data changed.
                        Combine()

                    Catch ex As Exception

                        DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        e.Handled = True

                        Exit Sub

                    End Try

                    ' After a successful merge, going back is blocked because one of the two
                    ' customers no longer exists.
                    CompletionWizardPage.AllowBack = False

                Else

                    e.Handled = True

                End If

            Case CompletionWizardPage.Name

                Me.Close()

        End Select

    End Sub

#End Region

    Private Sub FormCustomerMerge_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both lookups get their columns and value/display members before focus moves to the first
        ' one.
        SetLookUpProperties1()
        SetLookUpProperties2()
        Me.SearchableGridLookUpEditCustomer1.Select()

    End Sub

#Region "SearchableGridLookUpEditCustomer1"

    ''' <summary>
    ''' Stores the chosen id. If the lookup's source is the shared binding source and it has been
    ''' emptied by clearing the search, it is replaced with a one-row query for that customer, so
    ''' the editor still has a row matching its value.
    ''' </summary>
    Private Sub SearchableGridLookUpEditCustomer1_EditValueChanged(sender As Object, _
                                                                   e As EventArgs) _
                                                                   Handles SearchableGridLookUpEditCustomer1.EditValueChanged

        If TypeOf SearchableGridLookUpEditCustomer1.EditValue Is Integer Then

            m_CustomerId1 = CInt(SearchableGridLookUpEditCustomer1.EditValue)
            If SearchableGridLookUpEditCustomer1.Properties.DataSource IsNot Nothing Then
                If TypeOf SearchableGridLookUpEditCustomer1.Properties.DataSource Is BindingSource Then
                    If DirectCast(SearchableGridLookUpEditCustomer1.Properties.DataSource, BindingSource).Count = 0 Then

                        SearchableGridLookUpEditCustomer1.Properties.DataSource = From f In m_Context.tbl_Customers
                                                                                  Where f.col_ID = m_CustomerId1

                    End If

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Works as a small state machine on the shared binding source. With no active search and at
    ''' least 3 characters typed (for example "abc"), it queries non-anonymized customers whose name
    ''' contains the trimmed text. The query captures this call's local lSearchText, so further
    ''' typing does not re-filter it. With an active search and fewer than 3 trimmed characters, it
    ''' closes the popup and clears the source, so the next 3-character text starts a new query.
    ''' </summary>
    Private Sub SearchableGridLookUpEditCustomer1_EditValueChanging(sender As Object, _
                                                                    e As DevExpress.XtraEditors.Controls.ChangingEventArgs) _
                                                                    Handles SearchableGridLookUpEditCustomer1.EditValueChanging

        Dim lSearchText As String = SearchableGridLookUpEditCustomer1.AutoSearchText

        If m_BindingSourceCustomer.DataSource Is Nothing Then

            ' The start test counts untrimmed characters, while the clearing test below counts
            ' trimmed ones.
            If lSearchText.Length > 2 Then

                m_BindingSourceCustomer.DataSource = From f In m_Context.tbl_Customers
                                                     Where f.col_Anonymized = False _
                                                     AndAlso f.col_Customer.Contains(lSearchText.Trim)

            Else

                ' Binds the lookup to the still-empty shared binding source, so a later search
                ' that fills it shows up in this editor.
                SearchableGridLookUpEditCustomer1.Properties.DataSource = m_BindingSourceCustomer

            End If

        Else

            If m_BindingSourceCustomer.DataSource IsNot Nothing Then

                If lSearchText.Trim.Length < 3 Then

                    m_CustomerLookUpText = SearchableGridLookUpEditCustomer1.Text
                    SearchableGridLookUpEditCustomer1.ClosePopup()
                    m_BindingSourceCustomer.DataSource = Nothing

                Else

                    m_CustomerLookUpText = SearchableGridLookUpEditCustomer1.AutoSearchText

                End If

            End If

        End If


    End Sub

    ''' <summary>
    ''' Keeps the popup closed while no search is active and fewer than three characters have been
    ''' typed.
    ''' </summary>
    Private Sub SearchableGridLookUpEditCustomer1_QueryPopUp(sender As Object, _
                                                             e As System.ComponentModel.CancelEventArgs) _
                                                             Handles SearchableGridLookUpEditCustomer1.QueryPopUp

        If m_BindingSourceCustomer.DataSource Is Nothing Then

            If SearchableGridLookUpEditCustomer1.AutoSearchText.Length < 3 Then

                e.Cancel = True

            End If

        End If

    End Sub

    ''' <summary>
    ''' Value member col_ID makes EditValue the integer id that the EditValueChanged handler tests
    ''' for. EndUpdate sits in Finally so the editor leaves update mode even if column setup throws.
    ''' </summary>
    Private Sub SetLookUpProperties1()

        With SearchableGridLookUpEditCustomer1.Properties

            .BeginUpdate()

            Try

                Dim lGridColumnCustomer As New DevExpress.XtraGrid.Columns.GridColumn
                With lGridColumnCustomer
                    .FieldName = "col_Customer"
                    .VisibleIndex = 0
                    .Width = 150
                    .Caption = StringsRes.Name
                    ' Name and address use custom sort mode, and the name column starts sorted
                    ' ascending.
                    .SortMode = DevExpress.XtraGrid.ColumnSortMode.Custom
                    .SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
                End With

                Dim lGridColumnAddress As New DevExpress.XtraGrid.Columns.GridColumn
                With lGridColumnAddress
                    .FieldName = "col_Address"
                    .VisibleIndex = 1
                    .Width = 150
                    .Caption = StringsRes.Address
                    .SortMode = DevExpress.XtraGrid.ColumnSortMode.Custom
                End With

                Dim lGridColumnDOB As New DevExpress.XtraGrid.Columns.GridColumn
                With lGridColumnDOB
                    .FieldName = "col_BirthDate"
                    .VisibleIndex = 2
                    .Width = 80
                    .Caption = GlossaryRes.DateOfBirth
                End With

                .View.Columns.Add(lGridColumnCustomer)
                .View.Columns.Add(lGridColumnAddress)
                .View.Columns.Add(lGridColumnDOB)

                .ValueMember = "col_ID"
                .DisplayMember = "col_Customer"

                .PopupFormSize = New Size(384, 200)
                .ShowFooter = True

            Finally

                .EndUpdate()

            End Try


        End With

    End Sub

#End Region

#Region "SearchableGridLookUpEditCustomer2"

    ''' <summary>
    ''' Mirrors the first lookup's handler but writes m_CustomerId2.
    ''' </summary>
    Private Sub SearchableGridLookUpEditCustomer2_EditValueChanged(sender As Object, _
                                                                   e As EventArgs) _
                                                                   Handles SearchableGridLookUpEditCustomer2.EditValueChanged

        If TypeOf SearchableGridLookUpEditCustomer2.EditValue Is Integer Then

            m_CustomerId2 = CInt(SearchableGridLookUpEditCustomer2.EditValue)
            If SearchableGridLookUpEditCustomer2.Properties.DataSource IsNot Nothing Then
                If TypeOf SearchableGridLookUpEditCustomer2.Properties.DataSource Is BindingSource Then
                    If DirectCast(SearchableGridLookUpEditCustomer2.Properties.DataSource, BindingSource).Count = 0 Then

                        SearchableGridLookUpEditCustomer2.Properties.DataSource = From f In m_Context.tbl_Customers
                                                                                  Where f.col_ID = m_CustomerId2

                    End If

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Same logic as the first lookup, on the same m_BindingSourceCustomer, so a search started or
    ''' cleared here also changes what the first lookup is bound to.
    ''' </summary>
    Private Sub SearchableGridLookUpEditCustomer2_EditValueChanging(sender As Object, _
                                                                    e As DevExpress.XtraEditors.Controls.ChangingEventArgs) _
                                                                    Handles SearchableGridLookUpEditCustomer2.EditValueChanging

        Dim lSearchText As String = SearchableGridLookUpEditCustomer2.AutoSearchText

        If m_BindingSourceCustomer.DataSource Is Nothing Then

            If lSearchText.Length > 2 Then

                m_BindingSourceCustomer.DataSource = From f In m_Context.tbl_Customers
                                                     Where f.col_Anonymized = False _
                                                     AndAlso f.col_Customer.Contains(lSearchText.Trim)

            Else

                SearchableGridLookUpEditCustomer2.Properties.DataSource = m_BindingSourceCustomer

            End If

        Else

            If m_BindingSourceCustomer.DataSource IsNot Nothing Then

                If lSearchText.Trim.Length < 3 Then

                    m_CustomerLookUpText = SearchableGridLookUpEditCustomer2.Text
                    SearchableGridLookUpEditCustomer2.ClosePopup()
                    m_BindingSourceCustomer.DataSource = Nothing

                Else

                    m_CustomerLookUpText = SearchableGridLookUpEditCustomer2.AutoSearchText

                End If

            End If

        End If


    End Sub

    ''' <summary>
    ''' Same popup guard as the first lookup, tested against the shared binding source.
    ''' </summary>
    Private Sub SearchableGridLookUpEditCustomer2_QueryPopUp(sender As Object, _
                                                             e As System.ComponentModel.CancelEventArgs) _
                                                             Handles SearchableGridLookUpEditCustomer2.QueryPopUp

        If m_BindingSourceCustomer.DataSource Is Nothing Then

            If SearchableGridLookUpEditCustomer2.AutoSearchText.Length < 3 Then

                e.Cancel = True

            End If

        End If

    End Sub

    ''' <summary>
    ''' Identical column layout to the first lookup, so both popups show the same name, address and
    ''' birth date columns.
    ''' </summary>
    Private Sub SetLookUpProperties2()

        With SearchableGridLookUpEditCustomer2.Properties

            .BeginUpdate()

            Try

                Dim lGridColumnCustomer As New DevExpress.XtraGrid.Columns.GridColumn
                With lGridColumnCustomer
                    .FieldName = "col_Customer"
                    .VisibleIndex = 0
                    .Width = 150
                    .Caption = StringsRes.Name
                    .SortMode = DevExpress.XtraGrid.ColumnSortMode.Custom
                    .SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
                End With

                Dim lGridColumnAddress As New DevExpress.XtraGrid.Columns.GridColumn
                With lGridColumnAddress
                    .FieldName = "col_Address"
                    .VisibleIndex = 1
                    .Width = 150
                    .Caption = StringsRes.Address
                    .SortMode = DevExpress.XtraGrid.ColumnSortMode.Custom
                End With

                Dim lGridColumnDOB As New DevExpress.XtraGrid.Columns.GridColumn
                With lGridColumnDOB
                    .FieldName = "col_BirthDate"
                    .VisibleIndex = 2
                    .Width = 80
                    .Caption = GlossaryRes.DateOfBirth
                End With

                .View.Columns.Add(lGridColumnCustomer)
                .View.Columns.Add(lGridColumnAddress)
                .View.Columns.Add(lGridColumnDOB)

                .ValueMember = "col_ID"
                .DisplayMember = "col_Customer"

                .PopupFormSize = New Size(384, 200)
                .ShowFooter = True

            Finally

                .EndUpdate()

            End Try


        End With

    End Sub

#End Region

#Region "Validation"

    ''' <summary>
    ''' Runs every check instead of stopping at the first failure, so each offending editor is
    ''' marked. Example: if neither customer is chosen, both ids are 0, both editors get the
    ''' not-selected error, and the equality test also matches, setting the second editor's error to
    ''' the select-different text.
    ''' </summary>
    Private Function IsValid() As Boolean

        Dim result As Boolean = True

        DxErrorProviderMain.ClearErrors()

        If m_CustomerId1 <= 0 Then

            DxErrorProviderMain.SetError(SearchableGridLookUpEditCustomer1, ErrorsRes.CustomerNotSelected, DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical)
            result = False

        End If

        If m_CustomerId2 <= 0 Then

            DxErrorProviderMain.SetError(SearchableGridLookUpEditCustomer2, ErrorsRes.CustomerNotSelected, DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical)
            result = False

        End If

        If m_CustomerId2.Equals(m_CustomerId1) Then

            DxErrorProviderMain.SetError(SearchableGridLookUpEditCustomer2, String.Format(ErrorsRes.SelectDifferent, StringsRes.Customer), DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical)
            result = False

        End If

        Return result

    End Function

#End Region

#Region "Load Selected Customers"

    ''' <summary>
    ''' Fetches both customers in one query. Each radio item carries the entity itself as its value,
    ''' which Combine reads back. An item label is the name, plus ", " and the address when the
    ''' address is non-empty, such as "Name, Street 1". Items appear in the order the database
    ''' returns them.
    ''' </summary>
    Private Sub LoadSelectedCustomers()

        Dim lSelectedCustomer = From f In m_Context.tbl_Customers
                                Where f.col_ID = m_CustomerId1 _
                                Or f.col_ID = m_CustomerId2

        Dim lItemText As String

        RadioGroupCombineTo.Properties.Items.Clear()

        For Each lCustomer As tbl_Customer In lSelectedCustomer

            lItemText = lCustomer.col_Customer

            If Not String.IsNullOrEmpty(lCustomer.col_Address) Then

                lItemText = String.Concat(lItemText, ", ", lCustomer.col_Address)

            End If

            RadioGroupCombineTo.Properties.Items.Add(New DevExpress.XtraEditors.Controls.RadioGroupItem(lCustomer, lItemText))

        Next

    End Sub

#End Region

#Region "Combine Customers"

    Private Sub Combine()

        ' The customer not chosen in the radio group is removed. Example: with ids 10 and 20,
        ' keeping 20 gives 10 ≠ 20, so 10 is removed; keeping 10 gives 10 = 10, so 20 is removed.
        Dim lRemoveCustomerId As Integer = CInt(IIf(m_CustomerId1 = CType(RadioGroupCombineTo.EditValue, tbl_Customer).col_ID, m_CustomerId2, m_CustomerId1))
        Dim lLeaveCustomerId As Integer = CType(RadioGroupCombineTo.EditValue, tbl_Customer).col_ID

        Dim lOwnerTableList As IEnumerable(Of System.Data.Linq.Mapping.MetaTable)

        ' The connection is opened explicitly and a transaction assigned to the context, so every
        ' ExecuteCommand and the final SubmitChanges run in that transaction and commit together.
        Using lContext As New TorriTixDataContext()

            Try

                If lContext.Connection.State = ConnectionState.Closed Then
                    lContext.Connection.Open()
                End If
                lContext.Transaction = lContext.Connection.BeginTransaction()

                ' Only entity row types are scanned. The progress maximum is their count, and the
                ' bar advances once per table whether or not the table has a customer column.
                lOwnerTableList = lContext.Mapping.GetTables.Where(Function(f) f.RowType.IsEntity)

                Me.ProgressBarControlMerge.Properties.Maximum = lOwnerTableList.Count
                Me.ProgressBarControlMerge.EditValue = 0

                For Each lTable As System.Data.Linq.Mapping.MetaTable In lOwnerTableList

                    Me.ProgressBarControlMerge.Increment(1)
                    Me.ProgressBarControlMerge.Refresh()

                    For Each lColumn As System.Data.Linq.Mapping.MetaDataMember In lTable.RowType.DataMembers

                        ' A table is touched only when its mapped member is named exactly
                        ' col_CustomerID, and that name is used directly as the SQL column in the
                        ' UPDATE.
                        If lColumn.Name.Equals("col_CustomerID") Then

                            ' User stamping must come before repointing, because after the UPDATE
                            ' below no rows carry the removed id any more.
                            lContext.ExecuteCommand(CreateUserUpdateQuery(lTable.TableName, lRemoveCustomerId))

                            ' ExecuteCommand sends the {0} and {1} placeholders as command
                            ' parameters, not as spliced text.
                            Dim lQuery As String = String.Concat("UPDATE ", lTable.TableName, " SET col_CustomerID = {0} WHERE col_CustomerID= {1}")
                            lContext.ExecuteCommand(lQuery, lLeaveCustomerId, lRemoveCustomerId)

                        End If

                    Next

                Next

                ' The removed customer is read after the UPDATEs, inside the same transaction.
                ' First throws if that row is missing, which leads to the rollback below.
                Dim lRemoveCustomer = (From c In lContext.tbl_Customers
                                       Where c.col_ID = lRemoveCustomerId
                                       Select c.col_Comment, c.col_SaleComment).First

                Dim lLeaveCustomerFull = lContext.tbl_Customers.First(Function(c) c.col_ID = lLeaveCustomerId)

                ' Comments are appended with a blank line between them only when both sides are
                ' non-empty. Example: "A" and "B" become "A", two line breaks, "B"; an empty kept
                ' comment with "B" becomes just "B". Sale comments follow the same rule.
                If Not String.IsNullOrEmpty(lRemoveCustomer.col_Comment) Then

                    If Not String.IsNullOrEmpty(lLeaveCustomerFull.col_Comment) Then

                        lLeaveCustomerFull.col_Comment &= String.Concat(Environment.NewLine, Environment.NewLine)

                    End If

                    lLeaveCustomerFull.col_Comment &= lRemoveCustomer.col_Comment

                End If

                If Not String.IsNullOrEmpty(lRemoveCustomer.col_SaleComment) Then

                    If Not String.IsNullOrEmpty(lLeaveCustomerFull.col_SaleComment) Then

                        lLeaveCustomerFull.col_SaleComment &= String.Concat(Environment.NewLine, Environment.NewLine)

                    End If

                    lLeaveCustomerFull.col_SaleComment &= lRemoveCustomer.col_SaleComment

                End If

                ' The delete and the comment edits are written by one SubmitChanges inside the
                ' open transaction, then committed.
                lContext.tbl_Customers.DeleteOnSubmit(lContext.tbl_Customers.SingleOrDefault(Function(f) f.col_ID = lRemoveCustomerId))
                lContext.SubmitChanges()
                lContext.Transaction.Commit()
                ' Blocks the calling thread for one second after the commit.
                System.Threading.Thread.Sleep(1000)

            Catch ex As Exception

                ' The rollback is guarded because an exception may occur before BeginTransaction
                ' assigns the transaction. Throw rethrows the original exception to NextClick.
                If lContext.Transaction IsNot Nothing Then
                    lContext.Transaction.Rollback()
                End If
                Throw

            End Try

        End Using

    End Sub

    ''' <summary>
    ''' Builds a batch that first checks sys.columns for a col_UserID column on the table, and only
    ''' then updates it through sp_executesql. Because the UPDATE text is compiled only when
    ''' executed, tables without that column do not fail. Matching rows get Security.User.UserId,
    ''' and the table name and ids are concatenated directly into the SQL text.
    ''' </summary>
    Private Function CreateUserUpdateQuery(pTableName As String, pCustomerId As Integer) As String

        Dim lQueryBuilder As New StringBuilder

        lQueryBuilder.AppendLine("if exists(select * from sys.columns where Name = N'col_UserID' and Object_ID = Object_ID(N'" & pTableName & "'))")
        lQueryBuilder.AppendLine("BEGIN")
        lQueryBuilder.AppendLine("EXEC sp_executesql N'UPDATE " & pTableName & " SET col_UserID = " & CStr(Security.User.UserId) & " WHERE col_CustomerID= " & CStr(pCustomerId) & "'")
        lQueryBuilder.AppendLine("END")

        Return lQueryBuilder.ToString

    End Function


#End Region
End Class
