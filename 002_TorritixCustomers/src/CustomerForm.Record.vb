Imports Torritix.Common.Bll
Imports Torritix.Data

Partial Public Class CustomerForm
    Implements IPVForm

    ''' <summary>The record GotoRec asked for before the form was loaded; shown once Load has run.</summary>
    Private m_PendingRecordId As Long

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        AddTasks()
        If m_PendingRecordId > 0 Then GotoRec(m_PendingRecordId)
        m_PendingRecordId = 0
    End Sub

    ''' <summary>Shows the customer with the id, read into a fresh context (changes not saved are dropped).</summary>
    Public Sub GotoRec(pId As Long) Implements IPVForm.GotoRec
        If m_DataContext Is Nothing Then
            m_PendingRecordId = pId
            Exit Sub
        End If
        m_DataContext = New TorriTixDataContext()
        PopulateCustomerReferenceControls()
        Dim customer = m_DataContext.tbl_Customers.FirstOrDefault(Function(c) c.col_ID = pId)
        If customer Is Nothing Then
            BarButtonItemNew.PerformClick()
            Exit Sub
        End If
        customer.AmountDue()
        customer.AmountOverdue()
        customer.AddDefaultContactFields(m_DataContext)
        bsCustomer.DataSource = customer
        SetGoldCustomer()
    End Sub

    ''' <summary>
    ''' Under Mono the animal, contact and contact-log lists stay on the customer list itself when another customer is bound:
    ''' point them at the new customer's sets again.
    ''' </summary>
    Private Sub bsCustomer_DataSourceChanged(sender As Object, e As EventArgs) Handles bsCustomer.DataSourceChanged
        If bsCustomer.Count > 0 AndAlso bsCustomer.Position < 0 Then bsCustomer.Position = 0
        bsAnimals.DataMember = "tbl_Animals"
        bsContactCustomer.DataMember = "tbl_ContactCustomers"
        bsContactLog.DataMember = "tbl_CustomerContactLogs"
    End Sub

    ''' <summary>
    ''' A preferred vet picked in the lookup goes into the customer's tbl_User association before the lookup's binding writes
    ''' col_StdUserID: EntityBase.BeginEdit, which the binding manager calls on the current row of a customer list, reads
    ''' (so loads) that association, and a loaded association refuses a changed col_StdUserID.
    ''' </summary>
    Private Sub Col_StdUserIDLookUpEdit_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Col_StdUserIDLookUpEdit.Validating
        Dim customer = TryCast(bsCustomer.Current, tbl_Customer)
        If customer Is Nothing OrElse Equals(customer.col_StdUserID, Col_StdUserIDLookUpEdit.EditValue) Then Exit Sub
        customer.tbl_User = CType(Col_StdUserIDLookUpEdit.GetSelectedDataRow(), tbl_User)
    End Sub

    Public Function GetID() As Long Implements IPVForm.GetID
        Dim customer = TryCast(bsCustomer.Current, tbl_Customer)
        Return If(customer Is Nothing, 0, customer.col_ID)
    End Function

    Public Sub Requery() Implements IPVForm.Requery
        If GetID() > 0 Then GotoRec(GetID())
    End Sub

    Public Sub SaveRec() Implements IPVForm.SaveRec
        BarButtonItemSave.PerformClick()
    End Sub

    Public Sub CloseForm() Implements IPVForm.CloseForm
        Close()
    End Sub

    Public Sub FormValue(ByRef pValues() As Object, Optional pSetValue As Boolean = True) Implements IPVForm.FormValue
    End Sub

    ''' <summary>The Search button: the customer and animal search as a picker for the find box; the picked customer is shown.</summary>
    Private Sub BarButtonItemSearch_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemSearch.ItemClick
        Using vSearch As New CustomerSearch
            vSearch.StartSearch(SearchableGridLookUpEditCustomerSearch.AutoSearchText, SearchableGridLookUpEditCustomerSearch)
            CType(vSearch, Form).ShowDialog(Me)
        End Using
        If TypeOf SearchableGridLookUpEditCustomerSearch.EditValue Is Integer Then GotoRec(CInt(SearchableGridLookUpEditCustomerSearch.EditValue))
    End Sub

    ''' <summary>The chip number's button: the customer and animal search for that chip number, showing which animal already carries it.</summary>
    Private Sub riButtonEditChipNo_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles riButtonEditChipNo.ButtonClick
        Dim vSearch As New CustomerSearch
        vSearch.StartSearch(CType(sender, DevExpress.XtraEditors.BaseEdit).Text, Nothing)
        vSearch.MdiParent = MdiParent
        vSearch.Show()
    End Sub

    ''' <summary>
    ''' The Tasks menu: merge two customers, move an animal to another owner, merge two animals of the customer shown;
    ''' each wizard opens as a dialog and the customer is read again afterwards.
    ''' </summary>
    Private Sub AddTasks()
        For Each vWizard In {GetType(FormCustomerMerge), GetType(FormAnimalChangeOwner), GetType(FormAnimalMerge)}
            Dim vItem As New DevExpress.XtraBars.BarButtonItem With {.Caption = New System.ComponentModel.ComponentResourceManager(vWizard).GetString("$this.Text"), .Tag = vWizard}
            BarManager1.Items.Add(vItem)
            BarLinkContainerItemTasks.AddItem(vItem)
            AddHandler vItem.ItemClick, AddressOf TaskItem_ItemClick
        Next
    End Sub

    Private Sub TaskItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim vWizard = CType(e.Item.Tag, Type)
        Dim vId = GetID()
        Using vForm = If(vWizard Is GetType(FormAnimalMerge), New FormAnimalMerge(CInt(vId)), CType(Activator.CreateInstance(vWizard), Form))
            vForm.ShowDialog(Me)
        End Using
        GotoRec(vId)
    End Sub

    ''' <summary>
    ''' Merges the customer shown into pCustomer (the one holding the same contact value) and shows pCustomer; a customer
    ''' not saved yet is simply dropped.
    ''' </summary>
    Private Sub MergeThisRecordIntoRecord(pCustomer As tbl_Customer)
        Dim vThisId = GetID()
        If vThisId > 0 AndAlso vThisId <> pCustomer.col_ID Then
            Using vMerge As New FormCustomerMerge
                vMerge.MergeInto(CInt(vThisId), pCustomer.col_ID)
            End Using
        End If
        GotoRec(pCustomer.col_ID)
    End Sub

End Class
