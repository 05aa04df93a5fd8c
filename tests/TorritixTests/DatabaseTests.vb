Imports TorriTix.Data
Imports Xunit

''' <summary>
''' The clinic database (003_TorriTixData/src/Database) reached through the data layer: the SQL Server stand-in
''' must run with the seeded database (stubs/start-services.sh).
''' </summary>
Public Class DatabaseTests

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so the constructor points every
    ''' test at the same connection before any TorriTixDataContext is created.
    ''' </summary>
    Public Sub New()
        JournalTests.UseStandIn()
    End Sub

    <Fact>
    Public Sub CustomerTableReadsSeededCustomer()
        Using db As New TorriTixDataContext
            ' Single throws when the row is missing or appears twice, so an unexpected seed fails
            ' here rather than asserting against a wrong row.
            Dim customer = db.tbl_Customers.Single(Function(c) c.col_ID = 1)
            Assert.Equal("Andersson, Karin", customer.col_Customer)
            ' The association gives no set order and Assert.Equal compares arrays position by
            ' position, so the animals are sorted by col_ID before their names are taken.
            Assert.Equal({"Fido", "Misse"}, customer.tbl_Animals.OrderBy(Function(a) a.col_ID).Select(Function(a) a.col_Name).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ContactWrittenThroughContextIsReadBack()
        Dim id As Integer
        Using db As New TorriTixDataContext
            Dim contact As New tbl_ContactCustomer With {.col_CustomerID = 2, .col_ContactTypeID = 3, .col_ContactValue = "+46311234567", .col_RDate = Date.Now}
            db.tbl_ContactCustomers.InsertOnSubmit(contact)
            db.SubmitChanges()
            ' SubmitChanges writes the generated key back into the entity, so col_ID can be read
            ' only after the submit.
            id = contact.col_ID
        End Using
        Try
            ' A new context reads the row, so the value comes from the database and not from the
            ' first context's identity cache.
            Using db As New TorriTixDataContext
                Assert.Equal("+46311234567", db.tbl_ContactCustomers.Single(Function(c) c.col_ID = id).col_ContactValue)
            End Using
        Finally
            ' This runs in Finally, so the contact is removed even when the read-back fails. The
            ' row is loaded again because the first context is already disposed.
            Using db As New TorriTixDataContext
                db.tbl_ContactCustomers.DeleteOnSubmit(db.tbl_ContactCustomers.Single(Function(c) c.col_ID = id))
                db.SubmitChanges()
            End Using
        End Try
    End Sub

    <Fact>
    Public Sub NewCustomersAreNumberedInTurn()
        Using db As New TorriTixDataContext
            ' Max over the nullable column gives a nullable, and .Value throws if no customer has
            ' a number. The test therefore needs numbered seed customers. Example: if the highest
            ' number is 41, the two inserts must get 42 and 43.
            Dim highest = db.tbl_Customers.Max(Function(c) c.col_CustomerNumber).Value
            Dim first As New tbl_Customer With {.col_Customer = "Zq28 A"}, second As New tbl_Customer With {.col_Customer = "Zq28 B"}
            Try
                db.tbl_Customers.InsertOnSubmit(first)
                ' Each insert is saved separately, so the numbering is checked across two saves
                ' and in insert order.
                db.SubmitChanges()
                db.tbl_Customers.InsertOnSubmit(second)
                db.SubmitChanges()
                ' The numbers are read from the entities, so whatever assigns them must also
                ' refresh them on submit.
                Assert.Equal({highest + 1, highest + 2}, {first.col_CustomerNumber.Value, second.col_CustomerNumber.Value})
                Dim merge As New TorriTixDataContext.RichTextTemplateContent(db)
                ' The customer-number merge code renders the number as plain text. With a highest
                ' of 41 it returns "42" for the first customer.
                Assert.Equal(CStr(highest + 1), merge.ChangeMergeCodesIntoActualValuesMail(Torritix.Common.Bll.MergeCodes.CustomerNo.Id, Nothing, first, Nothing, Nothing))
            Finally
                ' Raw SQL removes both rows by their IDs in Finally, so later runs start from the
                ' same highest number.
                db.ExecuteCommand("DELETE FROM tbl_Customer WHERE col_ID IN ({0}, {1})", first.col_ID, second.col_ID)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ActiveAnimalAndOwnerByNameFindsAnimalByNameStart()
        Using db As New TorriTixDataContext
            ' The procedure matches the start of an animal name. "Fi" finds one seeded row and
            ' "Zz" finds none, so the test covers both a hit and an empty result.
            Dim rows = db.usp_ActiveAnimalAndOwnerByName("Fi").ToList()
            Assert.Single(rows)
            Assert.Equal(1, rows(0).col_ID)
            ' The owner's name is joined to the animal's name with " - ", and the city comes back
            ' in its own column.
            Assert.Equal("Fido - Andersson, Karin", rows(0).AnimalAndOwner)
            Assert.Equal("Stockholm", rows(0).City)
            Assert.Empty(db.usp_ActiveAnimalAndOwnerByName("Zz").ToList())
        End Using
    End Sub

    <Fact>
    Public Sub AnimalAppointmentsComeFromRoster()
        Using db As New TorriTixDataContext
            Dim fido = db.tbl_Animals.Single(Function(a) a.col_ID = 1)
            ' LatestAppointment is nullable, and .Value throws if animal 1 has no past appointment
            ' in the roster.
            Assert.Equal(New Date(2024, 3, 1, 10, 0, 0), fido.LatestAppointment.Value)
            Assert.Equal("Vaccination", fido.LatestAppointmentWithSubject.AppointmentSubject)
            ' FutureAppointments holds only appointments still to come. Assert.Empty also requires
            ' that animal 3 gets an empty collection rather than Nothing.
            Dim future = fido.FutureAppointments
            Assert.Single(future)
            Assert.Equal("Kontroll", future(0).col_Subject)
            Assert.Empty(db.tbl_Animals.Single(Function(a) a.col_ID = 3).FutureAppointments)
        End Using
    End Sub

    <Fact>
    Public Sub GoldCustomerIsTopRevenue()
        Using db As New TorriTixDataContext
            ' The procedure returns a 1/0 flag. Both calls pass the same two trailing arguments,
            ' so only the customer changes the result.
            Assert.Equal(1, db.usp_GetIsGoldCustomer(1, 20, 60))
            Assert.Equal(0, db.usp_GetIsGoldCustomer(2, 20, 60))
        End Using
    End Sub

    <Fact>
    Public Sub AnimalDiagnosesAndMedicationsAsText()
        Using db As New TorriTixDataContext
            Assert.Equal("Otitis externa", db.ufn_GetAnimalDiagnosesAsString(1))
            Assert.Equal("Canaural", db.ufn_GetAnimalMedicationsAsString(1))
            ' An animal with no diagnoses makes the function return Nothing, not an empty string.
            Assert.Null(db.ufn_GetAnimalDiagnosesAsString(3))
        End Using
    End Sub

    <Fact>
    Public Sub BillPaymentMethodIsTranslated()
        Using db As New TorriTixDataContext
            ' GetPaymentMethod takes a language code and returns the bill's payment method named
            ' in that language.
            Assert.Equal("Kontant", db.tbl_Bills.Single(Function(b) b.col_ID = 1).GetPaymentMethod("sv"))
        End Using
    End Sub

    <Fact>
    Public Sub BillItemFindsJournalOfItsMedicine()
        ' The two items differ only in the thirteenth argument. With 12 the item resolves to
        ' journal 1. With 14, JournalOrVisitID comes back as 0.
        Dim item As New BillItem(1, New Date(2024, 3, 1), "Canaural", 1D, 350D, 280D, 0D, 1D, "", "", 1, 1, 12, 280D)
        Assert.Equal(1, item.JournalOrVisitID)
        Dim other As New BillItem(1, New Date(2024, 3, 1), "Canaural", 1D, 350D, 280D, 0D, 1D, "", "", 1, 1, 14, 280D)
        Assert.Equal(0, other.JournalOrVisitID)
    End Sub

    <Fact>
    Public Sub JournalFindsItsBills()
        Using db As New TorriTixDataContext
            Dim journal = db.tbl_Journals.Single(Function(j) j.col_ID = 1)
            ' GetAssociatedBills takes the context as an argument, so its query runs in the
            ' caller's context.
            Assert.Equal({1}, journal.GetAssociatedBills(db).Select(Function(b) b.col_ID).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub RosterImportListsUsersWithDepartment()
        Using db As New TorriTixDataContext
            ' ToList materialises the users while the context is still open. Each user carries its
            ' department ID.
            Dim users = New RosterFunctionRepository(db).GetUsersForImporting().ToList()
            Dim anna = users.Single(Function(u) u.col_ID = 2)
            Assert.Equal("Anna", anna.col_FirstName)
            Assert.Equal("Andersson", anna.col_LastName)
            Assert.Equal(1, anna.col_DepartmentID)
        End Using
    End Sub

    <Fact>
    Public Sub MedicineSubstancesComeFromView()
        Using db As New TorriTixDataContext
            Dim substance = db.vie_MedicineSubstances.Single(Function(s) s.MedicineId = 1)
            Assert.Equal("Prednisolon", substance.SubstanceName)
            ' SubstanceStrength is text, so the expected value is the string form of the number.
            Assert.Equal("2.5", substance.SubstanceStrength)
            Assert.Equal("mg", substance.SubstanceUnit)
        End Using
    End Sub

    <Fact>
    Public Sub NextAppointmentMergesTheSoonestOfSeveral()
        ' Seeded Fido (animal 1) has one appointment to come, on 2078-05-04; a sooner one is added.
        Dim sooner As New Date(2077, 1, 10, 9, 0, 0)
        Using db As New TorriTixDataContext
            ' col_AnimalID holds an XML list of animal IDs, not a single number, so this row
            ' reaches animal 1 through that XML. Placeholder {4} fills both col_LastUpdateDate and
            ' col_Date with the same Date.Now.
            db.ExecuteCommand("INSERT INTO tbl_RosterAppointments (col_Type, col_StartDate, col_EndDate, col_Subject, col_CustomerID, col_AnimalID, col_UserID, col_CreatedByID, col_LastUpdateDate, col_Date, col_Deleted, col_AllDay, col_Status, col_Label, col_AppointmentTypeID, col_SmsIsSent) VALUES (0, {0}, {1}, {2}, 1, {3}, 1, 1, {4}, {4}, 0, 0, 0, 0, 0, 0)",
                              sooner, sooner.AddMinutes(30), "Zq Sooner", "<Animals><Animal AnimalID=""1""/></Animals>", Date.Now)
            Try
                Dim merge As New TorriTixDataContext.RichTextTemplateContent(db)
                Dim fido = db.tbl_Animals.Single(Function(a) a.col_ID = 1)
                ' The next-treatment merge code must choose the earliest appointment still to
                ' come, so the added one wins over the seeded one. It is rendered with
                ' DateTime.ToString in the current culture.
                Assert.Equal(sooner.ToString(), merge.ChangeMergeCodesIntoActualValuesMail(Torritix.Common.Bll.MergeCodes.NextTreatment.Id, fido, Nothing, Nothing, Nothing))
            Finally
                ' The added appointment is found by its unique subject and deleted in Finally,
                ' even when the assertion fails.
                db.ExecuteCommand("DELETE FROM tbl_RosterAppointments WHERE col_Subject = {0}", "Zq Sooner")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub FailedSaveInATransactionThrows()
        Using db As New TorriTixDataContext With {.UseTransaction = True}
            ' SkipValidation lets an entity with an unseeded customer ID reach the database.
            ' UseTransaction wraps the submit in a transaction, and the test requires the
            ' SqlException to reach the caller.
            db.tbl_ContactCustomers.InsertOnSubmit(New tbl_ContactCustomer With {.SkipValidation = True, .col_CustomerID = 999999, .col_ContactTypeID = 3, .col_ContactValue = "+46310000023", .col_RDate = Date.Now})
            Assert.Throws(Of System.Data.SqlClient.SqlException)(Sub() db.SubmitChanges())
        End Using
    End Sub

    <Fact>
    Public Sub DeletedAddressIsLoggedUnderItsTable()
        Dim address As New tbl_Address With {.col_Address = "Zqgatan 8", .col_CustomerID = 1}
        Using db As New TorriTixDataContext
            db.tbl_Addresses.InsertOnSubmit(address)
            db.SubmitChanges()
            Try
                db.tbl_Addresses.DeleteOnSubmit(address)
                db.SubmitChanges()
                ' Deleting a row must leave a change-log entry keyed by the row's ID and its table
                ' name.
                Assert.True(db.tbl_ChangeLogHelps.Any(Function(h) h.col_RowID = address.col_ID AndAlso h.col_TableName = "tbl_Address"))
            Finally
                ' Cleanup clears log rows for this row ID under both listed table names. It then
                ' deletes the address by its text in case the delete above never ran.
                db.ExecuteCommand("DELETE FROM tbl_ChangeLogHelp WHERE col_RowID = {0} AND col_TableName IN ({1}, {2})", address.col_ID, "", "tbl_Address")
                db.ExecuteCommand("DELETE FROM tbl_Address WHERE col_Address = {0}", "Zqgatan 8")
            End Try
        End Using
    End Sub

End Class
