' Handles customer-form behaviour: releasing designer components, handling clicks on contact rows
' flagged as duplicates, moving focus after the comment field and showing or hiding the
' gold-customer marker. The duplicate check looks up the matching customer through m_DataContext
' and either merges this record into it or clears the flag. The marker state is read from the
' customer bound to bsCustomer.
Imports Torritix.DataEnums
Imports Torritix.Data
Imports Torritix.Common
Imports System.Collections.Generic
Imports Torritix.Common.Resources
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports Torritix.Common.Functions

Partial Public Class CustomerForm
    Inherits Torritix.Journal.BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

#Region " Methods "


    Private Sub GridViewContactDetails_RowClick(sender As System.Object, e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles GridViewContactDetails.RowClick
        Dim bs As tbl_ContactCustomer
        Dim view As GridView

        view = TryCast(sender, GridView)

        ' Rows not backed by a tbl_ContactCustomer give Nothing here and end the handler.
        bs = TryCast(view.GetRow(e.RowHandle), tbl_ContactCustomer)
        If bs Is Nothing Then Exit Sub

        If bs.HasErrors AndAlso bs.Error.Contains(StringsRes.DuplicateContactFound) Then

            ' Only the first entry of Duplicates is used, so it must hold at least one ID once the
            ' duplicate error is set. FirstOrDefault yields Nothing if that customer no longer
            ' exists.
            Dim vDuplicateCustomer As tbl_Customer = (From c In m_DataContext.tbl_Customers
                                                     Where c.col_ID = bs.Duplicates(0)).FirstOrDefault
            If vDuplicateCustomer Is Nothing Then
                ' A duplicate whose customer cannot be found is treated as stale, so its error is
                ' removed.
                bs.ClearDuplicateErrors()
                Exit Sub
            End If

            Dim s As String = String.Concat(String.Format(StringsRes.FollowingCustomerHasIdenticalContactValue,
                                        vDuplicateCustomer.col_Customer, vDuplicateCustomer.col_Address, vDuplicateCustomer.tbl_ZipCode.col_ZipCodeCity), vbCrLf,
                               String.Format(StringsRes.AskMergeRecords, vDuplicateCustomer.col_Customer), vbCrLf)

            If XtraMessageBox.Show(s, My.Application.Info.ProductName,
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                Me.MergeThisRecordIntoRecord(vDuplicateCustomer)

            Else

                bs.ClearDuplicateErrors()
                ' Blanking the value and restoring it runs the property setter twice, so anything
                ' it triggers runs again while the stored value ends unchanged.
                Dim strTmp As String = bs.col_ContactValue
                bs.col_ContactValue = String.Empty
                bs.col_ContactValue = strTmp

            End If
        End If

    End Sub

    Private Sub Col_CommentMemoEdit_Leave(sender As System.Object, e As System.EventArgs) Handles Col_CommentMemoEdit.Leave
        ' Leaving the last field sends focus back to the first-name field.
        Col_FirstNameTextEdit.Focus()
    End Sub

    Private Sub SetGoldCustomer()
        ' CType throws unless the bound data source is a tbl_Customer. A value of 1 shows the
        ' marker, and any other value shows the empty space item in its place.
        If CType(bsCustomer.DataSource, tbl_Customer).col_IsGoldCustomer = 1 Then
            LayoutControlItemGoldCustomer.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            EmptySpaceItemGoldCustomer.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Else
            LayoutControlItemGoldCustomer.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            EmptySpaceItemGoldCustomer.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        End If

    End Sub

    Private Sub Col_IsInActiveCheckEdit_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Col_IsInActiveCheckEdit.CheckedChanged
    End Sub

#End Region

End Class
