Imports Torritix.Data

Partial Class CustomerSearchRepository

    ''' <summary>
    ''' Reads, once, every customer (neither anonymised nor an address) with its contacts and animals, the ids turned into texts.
    ''' </summary>
    Private Sub LoadDataIfNeeded()
        ' The lock makes search threads that arrive during the first load wait for it. The Nothing
        ' check inside the lock keeps the load to once for as long as m_Customers stays set.
        SyncLock m_SyncLock
            If m_Customers IsNot Nothing Then Return
            Using db As New TorriTixDataContext
                ' Tracking is off because the rows are only read, so the context keeps no identity
                ' cache of them.
                db.ObjectTrackingEnabled = False
                Dim vZipCodes = db.tbl_ZipCodes.ToList
                ' The postcode and city lookups are both keyed by zip id and built from a single
                ' read of the zip table.
                Dim vPostCodes = vZipCodes.ToDictionary(Function(z) z.col_ID, Function(z) z.col_ZipCode)
                Dim vCities = vZipCodes.ToDictionary(Function(z) z.col_ID, Function(z) z.col_City)
                ' The whole contact and animal tables are read once and grouped in memory by
                ' customer id, rather than queried per customer. A customer with no rows gets an
                ' empty sequence from the lookup.
                Dim vContacts = db.tbl_ContactCustomers.ToList.ToLookup(Function(c) c.col_CustomerID)
                Dim vAnimals = db.tbl_Animals.ToList.ToLookup(Function(a) a.col_CustomerID)
                Dim vCustomers As New List(Of CustomerViewModel)
                ' Anonymised customers and customers whose col_CustomerType is 1 are left out.
                ' Their contacts and animals are still read above but never used.
                For Each c In db.tbl_Customers.Where(Function(x) x.col_Anonymized = False AndAlso x.col_CustomerType <> 1).ToList
                    Dim vCustomer As New CustomerViewModel With {
                        .ID = c.col_ID, .CustomerNumber = c.col_CustomerNumber, .Registered = c.col_RDate, .Updated = c.col_UDate,
                        .FirstName = c.col_FirstName, .LastName = c.col_LastName, .FullName = c.col_Customer,
                        .VisitAddress = c.col_VisitAddress, .Address = c.col_Address,
                        .PostCode = GetValue(vPostCodes, c.col_ZipCodeID), .ZipCity = GetValue(vCities, c.col_ZipCodeID),
                        .DateOfBirth = c.col_BirthDate, .PersonalNumber = c.col_PersonalNumber, .OrgNumber = c.col_OrgNumber,
                        .CustomerType = Translation.CustomerTypes.GetValue(c.col_CustomerTypeID), .ProducerNumber = c.col_ProducerNumber,
                        .Comment = c.col_Comment, .MainSpecies = Translation.Species.GetValue(c.col_MainSpeciesID), .IsInActive = c.col_IsInActive <> 0}
                    ' Each contact keeps only its translated type and its value.
                    vCustomer.Contacts = vContacts(c.col_ID).Select(Function(k) New ContactViewModel With {
                        .Type = Translation.ContactTypes.GetValue(k.col_ContactTypeID), .Value = k.col_ContactValue}).ToList
                    ' An animal counts as inactive whenever an inactivity reason id is set. For a
                    ' customer, any non-zero col_IsInActive counts as inactive.
                    vCustomer.Animals = vAnimals(c.col_ID).Select(Function(a) New AnimalViewModel With {
                        .ID = a.col_ID, .Name = a.col_Name, .Species = Translation.Species.GetValue(a.col_AnimalSpeciesID),
                        .Gender = Translation.Genders.GetValue(a.col_AnimalSexID), .BirthDay = a.col_BirthDay, .BirthMonth = a.col_BirthMonth,
                        .BirthYear = a.col_BirthYear, .BirthDate = a.col_BirthDate, .ChipNo = a.col_IDChipNo,
                        .InsuranceCompany = Translation.Companies.GetValue(a.col_InsuranceCompanyID), .Breed = Translation.Breeds.GetValue(a.col_AnimalBreedID),
                        .Color = Translation.Colors.GetValue(a.col_AnimalColorID), .SentDate = a.col_SentDB, .ConfirmDb = a.col_IsVerifiedDB,
                        .RegNumber = a.col_RegNo, .InsuranceNumber = a.col_InsuranceNo, .Passport = a.col_Passport, .CustomerID = a.col_CustomerID,
                        .Comment = a.col_Comment, .InactivatedDueTo = Translation.AnimalInactiveDueTo.GetValue(a.col_AnimalInactiveID),
                        .IsInActive = a.col_AnimalInactiveID.HasValue}).ToList
                    vCustomers.Add(vCustomer)
                Next
                ' The list is assigned only when it is complete, inside the lock, so the check
                ' above never finds it half built. An exception during the load leaves m_Customers
                ' as Nothing, and the next call tries again.
                m_Customers = vCustomers
            End Using
        End SyncLock
    End Sub

End Class
