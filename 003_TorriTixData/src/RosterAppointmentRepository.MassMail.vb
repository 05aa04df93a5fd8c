Partial Public Class RosterAppointmentRepository

    ''' <summary>
    ''' Every appointment booked for a customer and not deleted, with the first animal it names,
    ''' sorted by customer name.
    ''' </summary>
    Public Function GetAppointmentsForMassMail() As List(Of AppointmentsForMassMail)
        ' The rows are fully built before this context is disposed; sorting by customer name
        ' happens only after the helper returns.
        Using db As New TorriTixDataContext
            Return GetAppointmentsForMassMail(db).OrderBy(Function(a) a.col_Customer).ToList
        End Using
    End Function

    ''' <summary>
    ''' As GetAppointmentsForMassMail, once per consent of the customer. A value of 1 in
    ''' pSearchActiveCustomer or pSearchActiveAnimal keeps only active customers or animals; a
    ''' non-empty pList keeps only appointments whose customer accepted (response 1) one of those
    ''' consents. Each appointment comes once.
    ''' </summary>
    Public Function GetAppointmentsForMassMailWithConsents(pList As List(Of Integer), pSearchActiveCustomer As Integer, pSearchActiveAnimal As Integer) As List(Of AppointmentsForMassMail)
        ' One context serves both the appointment load and the consent lookup, and both are
        ' materialised before the in-memory joins below.
        Using db As New TorriTixDataContext
            Dim lAppointments = GetAppointmentsForMassMail(db)
            ' Only consents of customers who have appointments are fetched, in one query using an
            ' IN list.
            Dim lCustomerIds = lAppointments.Select(Function(a) a.col_CustomerID).Distinct.ToList
            Dim lConsents = (From cc In db.tbl_CustomerConsents Where lCustomerIds.Contains(cc.col_CustomerID)).ToList

            ' Left join: a customer without consents still gives one row with empty consent
            ' fields, while a customer with three consents gives three rows for the same
            ' appointment, collapsed at the end.
            Dim lRows As IEnumerable(Of AppointmentsForMassMail) =
                From a In lAppointments
                Group Join cc In lConsents On a.col_CustomerID Equals cc.col_CustomerID Into CustomerConsents = Group
                From cc In CustomerConsents.DefaultIfEmpty
                Select WithConsent(a, cc)

            ' These filters stack on the deferred sequence and run only at the final ToList;
            ' col_IsInActive 0 marks an active customer.
            If pSearchActiveCustomer = 1 Then
                lRows = lRows.Where(Function(r) r.col_IsInActive = 0)
            End If
            If pSearchActiveAnimal = 1 Then
                ' A row whose first animal was not found also has no inactive id, so it passes
                ' this filter.
                lRows = lRows.Where(Function(r) r.col_AnimalInactiveID Is Nothing)
            End If
            If pList IsNot Nothing AndAlso pList.Count > 0 Then
                ' Rows without a consent never pass. Example: with pList {2}, a customer whose
                ' consent 2 has response 0 and consent 1 has response 1 yields no row.
                lRows = lRows.Where(Function(r) r.col_ConsentId.HasValue AndAlso pList.Contains(r.col_ConsentId.Value) AndAlso r.col_ResponseType = 1)
            End If

            ' Keeps the first surviving row per appointment id, so a result carries the fields of
            ' one matching consent only, then sorts by customer name.
            Return lRows.GroupBy(Function(r) r.col_ID).Select(Function(g) g.First).OrderBy(Function(r) r.col_Customer).ToList
        End Using
    End Function

    ''' <summary>
    ''' Used by both public methods on the caller's context and returns unsorted rows; the inner
    ''' join drops appointments whose customer row is missing.
    ''' </summary>
    Private Shared Function GetAppointmentsForMassMail(db As TorriTixDataContext) As List(Of AppointmentsForMassMail)
        Dim lAppointments = (From a In db.tbl_RosterAppointments
                             Join c In db.tbl_Customers On a.col_CustomerID Equals c.col_ID
                             Where Not a.col_Deleted
                             Select a.col_ID, a.col_StartDate, a.col_Description, a.col_Status, a.col_AnimalID, CustomerID = c.col_ID, c.col_Customer, c.col_IsInActive).ToList

        ' Keyed by appointment id; the value is the first value XMLDeserializeToList yields for
        ' the Animal/AnimalID elements, or Nothing when it yields none.
        Dim lFirstAnimalIds = lAppointments.ToDictionary(Function(a) a.col_ID, Function(a) XMLDeserializeToList(a.col_AnimalID, "Animal", "AnimalID").Cast(Of Integer?).FirstOrDefault)
        Dim lAnimalIds = lFirstAnimalIds.Values.Where(Function(id) id.HasValue).Select(Function(id) id.Value).Distinct.ToList
        ' Every needed animal is read in a single query instead of one per appointment.
        Dim lAnimals = db.tbl_Animals.Where(Function(an) lAnimalIds.Contains(an.col_ID)).ToDictionary(Function(an) an.col_ID)

        Dim lResult As New List(Of AppointmentsForMassMail)
        For Each a In lAppointments
            Dim lAnimal As tbl_Animal = Nothing
            Dim lAnimalId = lFirstAnimalIds(a.col_ID)
            ' An id with no matching animal row leaves lAnimal Nothing, and the row keeps empty
            ' animal fields.
            If lAnimalId.HasValue Then lAnimals.TryGetValue(lAnimalId.Value, lAnimal)
            Dim lRow As New AppointmentsForMassMail With {.col_ID = a.col_ID, .col_Customer = a.col_Customer, .col_CustomerID = a.CustomerID,
                                                           .col_Date = a.col_StartDate, .col_Description = a.col_Description, .col_Status = a.col_Status,
                                                           .col_IsInActive = a.col_IsInActive}
            If lAnimal IsNot Nothing Then
                lRow.col_AnimalID = lAnimal.col_ID
                lRow.col_Animal = lAnimal.col_Name
                ' Question marks are stripped from the shown birth date.
                lRow.col_AnimalBirthDate = lAnimal.BirthDate.Replace("?", "")
                lRow.col_AnimalBirthYear = lAnimal.col_BirthYear
                lRow.col_AnimalInactiveID = lAnimal.col_AnimalInactiveID
                lRow.col_AnimalSpecie = Translations.Instance.Species.GetValue(lAnimal.col_AnimalSpeciesID)
                lRow.col_AnimalBreed = Translations.Instance.Breeds.GetValue(lAnimal.col_AnimalBreedID)
            End If
            lResult.Add(lRow)
        Next
        Return lResult
    End Function

    Private Shared Function WithConsent(pRow As AppointmentsForMassMail, pConsent As tbl_CustomerConsent) As AppointmentsForMassMail
        ' Builds a new row rather than changing pRow, because one appointment row is joined to
        ' several consents and each copy must keep its own consent fields; a Nothing consent gives
        ' empty consent fields.
        Return New AppointmentsForMassMail With {.col_ID = pRow.col_ID, .col_Customer = pRow.col_Customer, .col_CustomerID = pRow.col_CustomerID,
                                                 .col_Date = pRow.col_Date, .col_Description = pRow.col_Description, .col_Status = pRow.col_Status,
                                                 .col_IsInActive = pRow.col_IsInActive, .col_AnimalID = pRow.col_AnimalID, .col_Animal = pRow.col_Animal,
                                                 .col_AnimalBirthDate = pRow.col_AnimalBirthDate, .col_AnimalBirthYear = pRow.col_AnimalBirthYear,
                                                 .col_AnimalInactiveID = pRow.col_AnimalInactiveID, .col_AnimalSpecie = pRow.col_AnimalSpecie,
                                                 .col_AnimalBreed = pRow.col_AnimalBreed,
                                                 .col_ConsentId = If(pConsent Is Nothing, CType(Nothing, Integer?), pConsent.col_ConsentID),
                                                 .col_ResponseType = If(pConsent Is Nothing, CType(Nothing, Integer?), pConsent.col_ResponseType)}
    End Function

End Class
