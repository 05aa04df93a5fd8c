Imports Torritix.Data

Partial Class FormCustomerMerge

    ''' <summary>
    ''' Runs the wizard's merge without its pages: every row of pRemoveCustomerId moves to pLeaveCustomerId, which is kept.
    ''' </summary>
    Friend Sub MergeInto(pRemoveCustomerId As Integer, pLeaveCustomerId As Integer)
        m_CustomerId1 = pRemoveCustomerId
        m_CustomerId2 = pLeaveCustomerId
        Dim vLeave = m_Context.tbl_Customers.First(Function(c) c.col_ID = pLeaveCustomerId)
        RadioGroupCombineTo.Properties.Items.Add(New DevExpress.XtraEditors.Controls.RadioGroupItem(vLeave, vLeave.col_Customer))
        RadioGroupCombineTo.EditValue = vLeave
        Combine()
    End Sub

End Class
