' Tidies up after an animal is made inactive, and can reactivate its reminders later. Appointments
' come from the animal's customer; each one stores its animals as an XML list in col_AnimalID. An
' appointment for this animal alone is deleted, while a shared one has the animal removed from its
' list. Reminders are reached through each one's journal animal and change status as a batch.
' Every method works on the shared m_DbContext and saves with SubmitChanges.
Imports Torritix.Utility

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class Animal


        ''' <summary>
        ''' Flat holder for animal, breed, species and owner values, with no logic of its own.
        ''' </summary>
        Public Class ShortAnimal
            Public Property col_Copy As Boolean
            Public Property col_ID As Integer
            Public Property col_Name As String
            Public Property col_AnimalBreedID As Integer?
            Public Property col_CustomerID As Integer
            Public Property col_CustomerName As String
            Public Property Breed As String
            Public Property col_SpeciesID As Integer?
            Public Property Species As String
        End Class

        ''' <summary>
        ''' Storno budoucích termínů zvířete
        ''' </summary>
        Public Sub CancelFutureAnimalAppointments(pAnimalID As Integer, pInactiveDate As Date)

            Dim changed = False
            Dim ani = m_DbContext.tbl_Animals.FirstOrDefault(Function(f) f.col_ID = pAnimalID)
            ' If no animal matches pAnimalID, customer stays Nothing.
            Dim customer As Integer? = Nothing
            If Not ani Is Nothing Then
                customer = ani.tbl_Customer.col_ID
            End If

            Dim appoints = From f In m_DbContext.tbl_RosterAppointments
            Where f.col_CustomerID = customer And f.col_StartDate > pInactiveDate

            For Each appoint In appoints
                ' One appointment can cover several animals, so the XML ID list is parsed before
                ' deciding anything.
                Dim animals = XmlHelper.Instance.XMLDeserializeToList(appoint.col_AnimalID, "Animal", "AnimalID")
                ' For example, list {5} with pAnimalID 5 deletes the whole appointment, and
                ' Continue For skips the shared-appointment branch.
                If animals.Count = 1 And animals.Contains(pAnimalID) Then
                    m_DbContext.tbl_RosterAppointments.DeleteOnSubmit(appoint)
                    changed = True
                    Continue For
                End If

                ' For example, list {5, 7} loses 5 and {7} is written back as XML.
                If animals.Count > 1 And animals.Contains(pAnimalID) Then
                    animals.Remove(pAnimalID)
                    appoint.col_AnimalID = XmlHelper.Instance.AnimalXMLSerialize(animals)
                    changed = True
                End If

            Next

            ' Only saves when an appointment was deleted or rewritten.
            If changed Then
                m_DbContext.SubmitChanges()
            End If

        End Sub

        Public Sub CancelAnimalReminders(pAnimal As Integer, pInactiveDate As Date)

            ' The date bound is inclusive, so a reminder due on the inactive date is cancelled
            ' too.
            Dim reminders = m_DbContext.tbl_Reminders.Where(Function(r) r.tbl_Journal.col_AnimalID = pAnimal And r.col_NextTreatmentDate >= pInactiveDate)
            For Each reminder In reminders
                reminder.col_StatusEnumID = EnumsBLL.ReminderStateShortEnum.nevalidní
                reminder.col_UserID = Security.User.UserId

            Next
            m_DbContext.SubmitChanges()

        End Sub

        Public Sub ReactivateAnimalReminders(pAnimal As Integer)
            Dim reminders = m_DbContext.tbl_Reminders.Where(Function(r) r.tbl_Journal.col_AnimalID = pAnimal And r.col_NextTreatmentDate >= Now.Date)
            For Each reminder In reminders
                ' Only nevalidní reminders are changed, so reminders in other states keep their
                ' status.
                If reminder.col_StatusEnumID = EnumsBLL.ReminderStateShortEnum.nevalidní Then
                    reminder.col_StatusEnumID = EnumsBLL.ReminderStateShortEnum.vyřízeno
                    reminder.col_UserID = Security.User.UserId
                End If

            Next
            m_DbContext.SubmitChanges()
        End Sub


    End Class

    Partial Public NotInheritable Class MedicalRecord

        Sub New(DbContext As TorriTixDataContext)
            ' Keeps the supplied context.
            Context = DbContext
        End Sub


    End Class

End Class
