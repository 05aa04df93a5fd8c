Imports Torritix.Common.Bll
Imports Torritix.Data
Imports Torritix.Security

Partial Public Class Main

#Region "iMDIParent: records opened for the other parts"

    ''' <summary>
    ''' Record-opening calls hand MainHandler.GotoRec a screen type and the record id. The same
    ''' two-argument pattern serves animals, bills, visits and appointment searches below. The
    ''' receivables calls add the calling form as a third argument.
    ''' </summary>
    Public Sub OpenCustomerRecord(pCustomerId As Integer) Implements iMDIParent.OpenCustomerRecord
        MainHandler.GotoRec(GetType(Torritix.Customers.CustomerForm), pCustomerId)
    End Sub

    Public Sub OpenAnimalRecord(pAnimalId As Integer) Implements iMDIParent.OpenAnimalRecord
        MainHandler.GotoRec(GetType(AnimalForm), pAnimalId)
    End Sub

    Public Sub OpenBill(pBillId As Integer) Implements iMDIParent.OpenBill
        MainHandler.GotoRec(GetType(Torritix.PointOfSale.UI.BillingForm), pBillId)
    End Sub

    ''' <summary>The billing screen opens on a new bill of the customer.</summary>
    Public Sub OpenNewBill(pCustomerId As Integer) Implements iMDIParent.OpenNewBill
        ' The customer id travels as the single element of an object array. The screen is opened
        ' first and only then given the values, so SetFormValue addresses a billing screen that is
        ' already open. Every call below that passes values keeps this open-then-set order.
        Dim values() As Object = {pCustomerId}
        MainHandler.OpenSingleInstance(GetType(Torritix.PointOfSale.UI.BillingForm))
        MainHandler.SetFormValue(GetType(Torritix.PointOfSale.UI.BillingForm), values)
    End Sub

    ''' <summary>A contact card found in the phone directory becomes a new customer record.</summary>
    Public Sub SaveVcardAsNewCustomer(pVCard As Object) Implements iMDIParent.SaveVcardAsNewCustomer
        ' TryCast keeps the card, typed, in m_SearchResultVCard, or Nothing when the object is not
        ' a VCard. The customer screen receives the untyped object either way.
        m_SearchResultVCard = TryCast(pVCard, Torritix.YellowPages.VCard)
        Dim values() As Object = {pVCard}
        MainHandler.OpenSingleInstance(GetType(Torritix.Customers.CustomerForm), "", False, True)
        MainHandler.SetFormValue(GetType(Torritix.Customers.CustomerForm), values)
    End Sub

    Public Sub LoadProducerVisit(pCustomerId As Integer, pVisitId As Integer) Implements iMDIParent.LoadProducerVisit
        MainHandler.GotoRec(GetType(Lanbetix.Practice.VisitForm), pVisitId)
    End Sub

    Public Sub SendEmail(pCustomerId As Integer) Implements iMDIParent.SendEmail
        Dim values() As Object = {pCustomerId}
        MainHandler.OpenSingleInstance(GetType(SendEmailForm))
        MainHandler.SetFormValue(GetType(SendEmailForm), values)
    End Sub

    Public Sub SendSMS(pCustomerId As Integer) Implements iMDIParent.SendSMS
        Dim values() As Object = {pCustomerId}
        MainHandler.OpenSingleInstance(GetType(SendSmsForm))
        MainHandler.SetFormValue(GetType(SendSmsForm), values)
    End Sub

    Public Sub ShowAccountsReceivablesOwing(pOwner As Form, pCustomerId As Integer) Implements iMDIParent.ShowAccountsReceivablesOwing
        ' The calling form goes to GotoRec as a third argument, here and in the overdue variant
        ' below.
        MainHandler.GotoRec(GetType(Torritix.Economics.AccountsReceivablesForm), pCustomerId, pOwner)
    End Sub

    Public Sub ShowAccountsReceivablesOverdue(pOwner As Form, pCustomerId As Integer) Implements iMDIParent.ShowAccountsReceivablesOverdue
        MainHandler.GotoRec(GetType(Torritix.Economics.AccountsReceivablesOverdue), pCustomerId, pOwner)
    End Sub

    ''' <summary>The newest patient record of the animal.</summary>
    Public Sub ShowMedicalHistoryForAnimal(pAnimalId As Integer) Implements iMDIParent.ShowMedicalHistoryForAnimal
        Using dc As New TorriTixDataContext
            ' The newest record is taken to be the animal's journal with the highest col_ID:
            ' journals 12, 40 and 31 give 40. With no journal, FirstOrDefault yields 0.
            Dim journalId = dc.tbl_Journals.Where(Function(j) j.col_AnimalID = pAnimalId).OrderByDescending(Function(j) j.col_ID).Select(Function(j) j.col_ID).FirstOrDefault()
            ' A 0 opens nothing, so an animal without records shows no screen and no message.
            If journalId <> 0 Then MainHandler.GotoRec(GetType(Torritix.PatientRecord.MedicalRecord), journalId)
        End Using
    End Sub

    Public Sub CreateAppointmentRequest(pCustomerId As Integer, pAnimalId As Integer) Implements iMDIParent.CreateAppointmentRequest
        ' Here the appointments screen gets a two-element array of customer and animal.
        ' GotoAppointmentDate gives it a one-element date array after the same open call. The
        ' array's contents are all that tell the two requests apart.
        Dim values() As Object = {pCustomerId, pAnimalId}
        MainHandler.OpenSingleInstance(GetType(Torritix.Roster.Appointments), "", False, False, True)
        MainHandler.SetFormValue(GetType(Torritix.Roster.Appointments), values)
    End Sub

    Public Sub SearchAppointments(pAnimalId As Integer) Implements iMDIParent.SearchAppointments
        MainHandler.GotoRec(GetType(Torritix.Roster.FormSearch), pAnimalId)
    End Sub

    Public Sub GotoAppointmentDate(pDate As Date) Implements iMDIParent.GotoAppointmentDate
        Dim values() As Object = {pDate}
        MainHandler.OpenSingleInstance(GetType(Torritix.Roster.Appointments), "", False, False, True)
        MainHandler.SetFormValue(GetType(Torritix.Roster.Appointments), values)
    End Sub

    Public Sub OpenApplicationSettingsForm(pSettingName As String) Implements iMDIParent.OpenApplicationSettingsForm
        Dim values() As Object = {pSettingName}
        MainHandler.OpenSingleInstance(GetType(Torritix.ControlPanel.ApplicationSettingsForm))
        MainHandler.SetFormValue(GetType(Torritix.ControlPanel.ApplicationSettingsForm), values)
    End Sub

#End Region

#Region "iMDIParent: calls of the data layer"

    ''' <summary>
    ''' The customer has open bills: Yes puts the items on the newest of them (pBillId),
    ''' No makes a new bill, Cancel bills nothing now.
    ''' </summary>
    Public Sub AskUserForBill(pCustomerId As Integer, ByRef pAnswer As DialogResult, ByRef pBillId As Integer, pDate As Date) Implements iMDIParent.AskUserForBill
        ' Open bills are looked up for the customer within the signed-in user's account client and
        ' the given date.
        Dim openBills = Torritix.Journal.Bll.BillDataSet.GetCustomersOpenBillIDs(pCustomerId, User.AccountClientId, pDate)
        ' Nothing or an empty list answers No with bill 0 without asking. A caller therefore
        ' handles it exactly like a user who chose a new bill.
        If openBills Is Nothing OrElse Not openBills.Any() Then
            pAnswer = DialogResult.No
            pBillId = 0
            Return
        End If
        pAnswer = DevExpress.XtraEditors.XtraMessageBox.Show("The customer has an open bill. Add to it (Yes), make a new bill (No)?", My.Application.Info.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        ' Only Yes yields an id, the largest open one: open bills 17, 23 and 20 give 23. No and
        ' Cancel both leave 0, so callers must read pAnswer to tell a new bill from no bill.
        pBillId = If(pAnswer = DialogResult.Yes, openBills.Max(), 0)
    End Sub

    ''' <summary>Unbilled offers (pending treatments) of the record are shown before it is billed.</summary>
    Public Sub CheckForOpenOffers(pOwner As Object, pJournalId As Integer) Implements iMDIParent.CheckForOpenOffers
        Using dc As New TorriTixDataContext
            ' The count covers only this record's treatments flagged pending. A count of 0 shows
            ' nothing, while 3 shows the glossary's offer term followed by ": 3".
            Dim pending = dc.GetTable(Of tbl_JournalTreatment)().Count(Function(t) t.col_JournalID = pJournalId AndAlso t.col_IsPending = True)
            If pending > 0 Then
                DevExpress.XtraEditors.XtraMessageBox.Show(Torritix.Common.Resources.GlossaryRes.Offer & ": " & pending, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Using
    End Sub

    Public Function CreateNewTreatment(pMedicalRecordId As Integer, pText As String, pResponsibleUserId As Integer, pCollectionName As String, pCollectionJournalId As Integer) As Integer Implements iMDIParent.CreateNewTreatment
        Using dc As New TorriTixDataContext
            ' The responsible user comes from the caller, while the creating user and department
            ' come from the signed-in User. Both date columns are set to the current time, and the
            ' collection name fills the treatment type.
            Dim row As New tbl_JournalTreatment With {.col_JournalID = pMedicalRecordId, .col_Comment = pText, .col_ResponsibleUserID = pResponsibleUserId,
                                                     .col_UserID = User.UserId, .col_DepartmentID = User.DepartmentId, .col_Date = Date.Now, .col_RDate = Date.Now,
                                                     .col_TreatmentType = pCollectionName}
            dc.GetTable(Of tbl_JournalTreatment)().InsertOnSubmit(row)
            ' col_ID is read only after SubmitChanges has written the row, and the event is raised
            ' only after a successful write. An exception from SubmitChanges leaves the Using,
            ' which disposes the context, and raises no event.
            dc.SubmitChanges()
            RaiseEvent PatientRecordWasUpdated(Me, EventArgs.Empty)
            Return row.col_ID
        End Using
    End Function

    Public Function DeleteTreatment(pMedicalRecordId As Integer, pTreatmentId As Integer) As Boolean Implements iMDIParent.DeleteTreatment
        Using dc As New TorriTixDataContext
            ' Matching on both the treatment id and the record id means a treatment of another
            ' record is not deleted. That case and an unknown id both return False and raise no
            ' event.
            Dim row = dc.GetTable(Of tbl_JournalTreatment)().FirstOrDefault(Function(t) t.col_ID = pTreatmentId AndAlso t.col_JournalID = pMedicalRecordId)
            If row Is Nothing Then Return False
            dc.GetTable(Of tbl_JournalTreatment)().DeleteOnSubmit(row)
            dc.SubmitChanges()
            RaiseEvent PatientRecordWasUpdated(Me, EventArgs.Empty)
            Return True
        End Using
    End Function

    Public Function CreateNewExamination(pMedicalRecordId As Integer, pText As String, pUserId As Integer, pCollectionName As String, pCollectionJournalId As Integer) As Integer Implements iMDIParent.CreateNewExamination
        Using dc As New TorriTixDataContext
            ' This works like CreateNewTreatment, except that col_CreatedByID is also set to the
            ' signed-in user and pUserId fills the responsible user.
            Dim row As New tbl_JournalInvestigate With {.col_JournalID = pMedicalRecordId, .col_Comment = pText, .col_ResponsibleUserID = pUserId,
                                                       .col_UserID = User.UserId, .col_CreatedByID = User.UserId, .col_DepartmentID = User.DepartmentId,
                                                       .col_Date = Date.Now, .col_RDate = Date.Now, .col_InvestigateType = pCollectionName}
            dc.GetTable(Of tbl_JournalInvestigate)().InsertOnSubmit(row)
            dc.SubmitChanges()
            RaiseEvent PatientRecordWasUpdated(Me, EventArgs.Empty)
            Return row.col_ID
        End Using
    End Function

    Public Function DeleteExamination(pMedicalRecordId As Integer, pExaminationId As Integer) As Boolean Implements iMDIParent.DeleteExamination
        Using dc As New TorriTixDataContext
            ' As in DeleteTreatment, the examination must belong to the given record to be
            ' deleted.
            Dim row = dc.GetTable(Of tbl_JournalInvestigate)().FirstOrDefault(Function(t) t.col_ID = pExaminationId AndAlso t.col_JournalID = pMedicalRecordId)
            If row Is Nothing Then Return False
            dc.GetTable(Of tbl_JournalInvestigate)().DeleteOnSubmit(row)
            dc.SubmitChanges()
            RaiseEvent PatientRecordWasUpdated(Me, EventArgs.Empty)
            Return True
        End Using
    End Function

    Public Sub NotifyPatientRecordSchemaUpdated() Implements iMDIParent.NotifyPatientRecordSchemaUpdated
        ' Schema changes have their own event, apart from PatientRecordWasUpdated, which the row
        ' changes above raise after each successful write.
        RaiseEvent PatientRecordSchemaWasUpdated(Me, EventArgs.Empty)
    End Sub

    Public Sub RegisterBillItemsInInventory(pBillId As Integer, pBillStatusEnumId As Integer, pBill As Object) Implements iMDIParent.RegisterBillItemsInInventory
        ' The bill object, not Main, is the sender of UpdateInventoryData, so handlers find the
        ' bill in sender.
        RaiseEvent UpdateInventoryData(pBill, EventArgs.Empty)
    End Sub

    ''' <summary>The record as plain text (free text, treatments, diagnoses, medicines) for the merge codes.</summary>
    Public Function GetMedicalRecordContentForMergeCodes(pMedicalRecordId As Integer) As String Implements iMDIParent.GetMedicalRecordContentForMergeCodes
        Return New Torritix.Interop.PatientRecords().GetMedicalRecordSummaryPlaintext(pMedicalRecordId)
    End Function

    Public Function ShowFailedServerCommunicationDialog(pException As Exception) As DialogResult Implements iMDIParent.ShowFailedServerCommunicationDialog
        ' The exception's message follows a blank line under the fixed text. The box returns Retry
        ' or Cancel, which leaves the caller to decide whether to try again.
        Return DevExpress.XtraEditors.XtraMessageBox.Show("The database server did not answer." & vbCrLf & vbCrLf & pException.Message,
                                                          My.Application.Info.ProductName, MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
    End Function

#End Region

End Class
