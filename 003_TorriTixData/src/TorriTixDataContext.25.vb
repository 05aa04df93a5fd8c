' Builds the text for one merge field of a rich-text template. GetActualMergeFieldValue matches
' the merge code's Name against the MergeCodes entries and takes the value from one of four
' sources: the animal, customer, journal or appointment passed in; rows read through Context; the
' logged-in User's department and clinic; or the translation tables. When an argument is Nothing,
' each branch that needs it falls back to an empty string or a fixed resource string. Multi-line
' values such as addresses and contact lists put CRLF before every line, so they begin on a new
' line after the field. Any exception raised while building a value is returned as RTF text of its
' message instead of being thrown on.
Imports System.Data.Linq.SqlClient
Imports DevExpress.XtraRichEdit.Fields
Imports DevExpress.XtraRichEdit.API.Native

Imports Torritix.Common.Bll
Imports Torritix.Common.Resources

Imports Torritix.Journal.Bll
Imports Torritix.Security
Imports Torritix.Utility


Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class RichTextTemplateContent
        Implements IDisposable

        ''' <summary>
        ''' Each Case compares pMergeCode.Name with the Name of a MergeCodes entry, so only the name
        ''' decides the branch. Department and clinic values always come from
        ''' Security.User.DepartmentId, never from the passed records.
        ''' </summary>
        Private Function GetActualMergeFieldValue(pMergeCode As MergeCode, pDocument As String, pAnimal As tbl_Animal, pCustomer As tbl_Customer, pJournal As tbl_Journal, pAppointemnt As tbl_RosterAppointment) As String
            Try
                Select Case pMergeCode.Name
                    Case MergeCodes.AnimalName.Name
                        If pAnimal IsNot Nothing Then
                            Return pAnimal.col_Name
                        Else
                            Return String.Empty
                        End If

                    Case MergeCodes.AnimalSpecies.Name
                        If pAnimal IsNot Nothing Then
                            Dim vSpeciesId = pAnimal.col_AnimalSpeciesID
                            If vSpeciesId IsNot Nothing Then
                                ' Looks the species ID up in the translation table, so the name
                                ' comes out in the translated form.
                                Return Translations.Instance.Species.GetValue(vSpeciesId)
                            Else
                                ' A missing species ID returns the same resource text as a missing
                                ' animal.
                                Return ErrorsRes.NoAnimalNameExists
                            End If
                        Else
                            Return ErrorsRes.NoAnimalNameExists
                        End If

                    Case MergeCodes.CurrentDate.Name
                        ' Formats the date by the enterprise country code instead of the current
                        ' culture.
                        Return Date.Now.ToShortDateUsingCountryFormat(AppConfig.Settings.Enterprise.CountryCode)

                    Case MergeCodes.NextTreatment.Name
                        If pAnimal IsNot Nothing Then
                            ' col_AnimalID holds XML, and only the AnimalID attribute of the
                            ' first Animal element is compared, so an appointment where this
                            ' animal is listed second is not found. ExecuteQuery sends {0} and
                            ' {1} as SQL parameters. Only rows after midnight today are read,
                            ' earliest start date first, and FirstOrDefault keeps only that one.
                            Dim obj = Context.ExecuteQuery(Of tbl_RosterAppointment)("SELECT  * FROM  tbl_RosterAppointments WHERE CAST(col_AnimalID  AS XML).value('(/Animals/Animal/@AnimalID)[1]', 'int') = {0} AND col_Deleted = 0 AND col_StartDate > {1} ORDER BY col_StartDate ASC", pAnimal.col_ID, Today).FirstOrDefault()
                            ' Only the single next appointment is checked. If none is after
                            ' midnight today, the text says none is scheduled.
                            If obj IsNot Nothing AndAlso obj.col_StartDate > Today Then
                                ' Returns the full start value through DateTime.ToString, in the
                                ' current culture's date and time form.
                                Return obj.col_StartDate.ToString()
                            Else
                                Return ErrorsRes.NoAppointmentsScheduled
                            End If
                        Else
                            Return ErrorsRes.NoAppointmentsScheduled
                        End If

                    Case MergeCodes.PreviousSummons.Name
                        If pAnimal IsNot Nothing Then
                        ' Only visits of this animal whose appointment started before now count,
                        ' newest first. The first element is therefore the most recent past
                        ' appointment.
                        Dim q As IEnumerable(Of tbl_AppointmentVisit) = (From t In Context.tbl_AppointmentVisits
                                                                         Where t.col_AnimalID = pAnimal.col_ID And t.tbl_RosterAppointment.col_StartDate < Now
                                                                         Order By t.tbl_RosterAppointment.col_StartDate Descending)
                        If q.Count > 0 Then
                            Return q.First.tbl_RosterAppointment.col_StartDate.ToString
                        Else
                            Return ErrorsRes.NoPreviousAppointments
                        End If
                        Else
                            Return ErrorsRes.NoPreviousAppointments
                        End If

                    Case MergeCodes.Signature.Name
                        ' Signature takes the user's full name, whereas CurrentUser below takes
                        ' the user name.
                        Return User.UserFullName

                    Case MergeCodes.CustomerName.Name
                        If pCustomer IsNot Nothing Then
                            ' The customer name is passed through Proper before it is returned.
                            Return pCustomer.col_Customer.Proper()
                        Else
                            Return String.Empty
                        End If

                    Case MergeCodes.CustomerAddress.Name
                        Dim resultAddress = String.Empty
                        If pCustomer IsNot Nothing Then
                            ' Example: address "Main 1", zip "1000", city "X" gives CRLF "Main 1"
                            ' CRLF "1000" CRLF Proper("X"), with zip and city on separate lines.
                            ' Without a zip row only the address line is returned.
                            resultAddress = vbCrLf + pCustomer.col_Address
                            If pCustomer.tbl_ZipCode IsNot Nothing Then
                                resultAddress += vbCrLf + pCustomer.tbl_ZipCode.col_ZipCode + vbCrLf + pCustomer.tbl_ZipCode.col_City.Proper()
                            End If
                        End If
                        Return resultAddress

                    Case MergeCodes.ClinicAddress.Name
                        Dim resultClinicAddress = String.Empty
                        ' SingleOrDefault gives Nothing when no department matches the user's
                        ' DepartmentId, and then the result stays empty.
                        Dim department = Context.tbl_Departments.SingleOrDefault(Function(d) d.col_ID = Security.User.DepartmentId)
                        If department IsNot Nothing Then
                            ' Finds the clinic through the department's col_ClinicID. Unlike the
                            ' customer address, the clinic's city is not passed through Proper.
                            Dim clinic = Context.tbl_Clinics.SingleOrDefault(Function(c) c.col_ID = department.col_ClinicID)
                            If clinic IsNot Nothing Then
                                resultClinicAddress = vbCrLf + clinic.col_Address
                                If clinic.tbl_ZipCode IsNot Nothing Then
                                    resultClinicAddress += vbCrLf + clinic.tbl_ZipCode.col_ZipCode + vbCrLf + clinic.tbl_ZipCode.col_City
                                End If
                            End If
                        End If
                        Return resultClinicAddress

                    Case MergeCodes.ClinicOpeningHours.Name
                        Dim resultClinic = String.Empty
                        Dim department = Context.tbl_Departments.SingleOrDefault(Function(d) d.col_ID = Security.User.DepartmentId)
                        If department IsNot Nothing Then
                            Dim clinic = Context.tbl_Clinics.SingleOrDefault(Function(c) c.col_ID = department.col_ClinicID)
                            ' Returns the clinic's opening-time text on a new line. A missing
                            ' department or clinic leaves it empty.
                            If clinic IsNot Nothing Then resultClinic = vbCrLf + clinic.col_OpeningTime
                        End If
                        Return resultClinic

                    Case MergeCodes.ClinicContactInfo.Name
                        ' Every contact row of the user's clinic flagged as visible in
                        ' receipts is listed.
                        Dim contactResult As IQueryable(Of tbl_ContactClinic) = (From c In Context.tbl_ContactClinics
                                                                                Where c.col_IsVisibleInReceipt = 1 And Context.tbl_Departments.Any(Function(d) d.col_ID = Security.User.DepartmentId AndAlso d.col_ClinicID = c.col_ClinicID)
                                                                                Select c)
                        Dim resultContact = String.Empty
                        For Each c In contactResult
                            ' Each entry reads "Type:Value" with no space after the colon, e.g.
                            ' CRLF "Phone:123".
                            resultContact += vbCrLf + c.tbl_ContactType.col_LocalizedValue + ":" + c.col_ContactValue
                        Next
                        Return resultContact

                    Case MergeCodes.DepartmentAddress.Name
                        Dim departmentResult = String.Empty
                        Dim department = Context.tbl_Departments.SingleOrDefault(Function(d) d.col_ID = Security.User.DepartmentId)
                        If department IsNot Nothing Then
                            ' A nonzero flag makes the department use its clinic's address. Zip
                            ' and city then share one line with a space, e.g. CRLF "Main 1" CRLF
                            ' "1000 X", unlike ClinicAddress, which puts them on separate lines.
                            If department.col_IsUsingAddressFromClinic <> 0 Then
                                Dim clinic = Context.tbl_Clinics.SingleOrDefault(Function(c) c.col_ID = department.col_ClinicID)
                                If clinic IsNot Nothing Then
                                    departmentResult = vbCrLf + clinic.col_Address
                                    If clinic.tbl_ZipCode IsNot Nothing Then
                                        departmentResult += vbCrLf + clinic.tbl_ZipCode.col_ZipCode + " " + clinic.tbl_ZipCode.col_City
                                    End If
                                End If
                            Else
                                ' Otherwise the department's own address and zip row are used, in
                                ' the same two-line layout.
                                departmentResult = vbCrLf + department.col_Address
                                If department.tbl_ZipCode IsNot Nothing Then
                                    departmentResult += vbCrLf + department.tbl_ZipCode.col_ZipCode + " " + department.tbl_ZipCode.col_City
                                End If
                            End If
                        End If
                        Return departmentResult

                    Case MergeCodes.DepartmentOpeningHours.Name
                        ' Reads the opening time straight from the user's single department row.
                        Dim department = Context.tbl_Departments.Where(Function(d) d.col_ID = Security.User.DepartmentId).SingleOrDefault.col_OpeningTime
                        Return department

                    Case MergeCodes.DepartmentContactInfo.Name
                        ' Only contact rows of the user's own department that are flagged visible
                        ' in receipts are listed. They use the same "Type:Value" form as the
                        ' clinic contacts.
                        Dim contactResult = (From c In Context.tbl_ContactDepartments
                                             Where c.col_IsVisibleInReceipt = 1 And c.col_DepartmentID = Security.User.DepartmentId
                                             Select c)
                        Dim resultContact = String.Empty
                        For Each c In contactResult
                            resultContact += vbCrLf + c.tbl_ContactType.col_LocalizedValue + ":" + c.col_ContactValue
                        Next
                        Return resultContact

                    Case MergeCodes.JournalNo.Name
                        If pJournal IsNot Nothing Then
                            ' For country "se" the number is patient ID and visit joined by "/",
                            ' e.g. 123 and 4 give "123/4".
                            If AppConfig.Settings.Enterprise.CountryCode = "se" Then
                                Return pJournal.col_PatientId & "/" & pJournal.col_PatientVisit
                            End If
                            ' Other countries give prefix-year-number. For "dk" the prefix is the
                            ' fixed text "Jnr", so year 5 and number 17 give "Jnr-5-17". Any other
                            ' country uses the journal's own col_JournalPrefix.
                            Return String.Concat(If(AppConfig.Settings.Enterprise.CountryCode = "dk", "Jnr", pJournal.col_JournalPrefix), "-", pJournal.col_JournalYear.ToString(), "-", pJournal.col_JournalNo.ToString())
                        Else
                            Return String.Empty
                        End If

                    Case MergeCodes.ClinicName.Name
                        Return User.ClinicName

                    Case MergeCodes.OtherPayer.Name
                        If pAnimal IsNot Nothing AndAlso pAnimal.col_PaymentByCustomerID IsNot Nothing Then
                            ' Reads the animal row again from Context by ID and takes col_Customer
                            ' from its tbl_Customer1 association. Single requires exactly one
                            ' matching row; otherwise the exception goes to the Catch.
                            Dim otherPayer = Context.tbl_Animals.Single(Function(a) a.col_ID = pAnimal.col_ID).tbl_Customer1.col_Customer
                            If otherPayer IsNot Nothing Then
                                Return otherPayer
                            End If
                            Return String.Empty
                        Else
                            Return String.Empty
                        End If

                    Case MergeCodes.OtherRegisterNumber.Name
                        If pAnimal IsNot Nothing Then
                            ' The registration number is passed through Proper before it is
                            ' returned.
                            Return pAnimal.col_RegNo.Proper()
                        Else
                            Return String.Empty
                        End If

                    Case MergeCodes.AnimalIDNumber.Name
                        If pAnimal IsNot Nothing Then
                            Return pAnimal.col_IDChipNo
                        Else
                            Return String.Empty
                        End If

                    Case MergeCodes.DepartmentName.Name
                        Dim department = Context.tbl_Departments.SingleOrDefault(Function(d) d.col_ID = Security.User.DepartmentId)
                        If department IsNot Nothing Then
                            ' The department name comes from the user's department, passed through
                            ' Proper.
                            Return department.col_Department.Proper()
                        Else
                            Return String.Empty
                        End If

                    Case MergeCodes.ResponsibleVet.Name
                        If pJournal IsNot Nothing Then
                            ' Searches the cached user list in memory for the journal's
                            ' responsible user. An unknown ID gives an empty string.
                            Dim responsibleVet = DataCache.GetUsers.Where(Function(u) u.col_ID = pJournal.col_ResponsibleUserID).FirstOrDefault
                            If responsibleVet IsNot Nothing Then
                                Return responsibleVet.col_Name
                            Else
                                Return String.Empty
                            End If
                        Else
                            Return String.Empty
                        End If

                    Case MergeCodes.CustomerType.Name
                        Dim result = String.Empty
                        If pCustomer IsNot Nothing AndAlso pCustomer.col_CustomerTypeID IsNot Nothing Then
                            ' Returns the translated customer type, passed through Proper. With no
                            ' type ID, the empty result below is returned.
                            Return Translations.Instance.CustomerTypes.GetValue(pCustomer.col_CustomerTypeID).Proper
                        End If
                        Return result

                    Case MergeCodes.Diagnosis.Name
                        If pJournal IsNot Nothing Then
                            Dim diagnosis = From d In Context.tbl_JournalDiagnosis Where d.col_JournalID = pJournal.col_ID Select d
                            Dim result = String.Empty
                            For Each de In diagnosis
                                ' Entries are joined with no separator between them, e.g. two rows
                                ' give "A1, Otitis;B2, Fever;".
                                result += de.col_Code + ", " + de.col_SkilledDiagnosis + ";"
                            Next
                            Return result
                        Else
                            Return String.Empty
                        End If

                    Case MergeCodes.OtherContacts.Name
                        If pCustomer IsNot Nothing Then
                            Dim contact = From c In Context.tbl_ContactCustomers Where c.col_CustomerID = pCustomer.col_ID Select c
                            Dim result = String.Empty
                            For Each c In contact
                                ' Unlike the clinic contacts, each line here uses ": " with a
                                ' space, e.g. CRLF "Email: a@b".
                                result += vbCrLf + c.tbl_ContactType.col_LocalizedValue + ": " + c.col_ContactValue
                            Next
                            Return result
                        Else
                            Return String.Empty
                        End If

                    Case MergeCodes.JournalTextLastVisit.Name
                        If pJournal IsNot Nothing Then
                            Dim medicalRecordContent As String = String.Empty
                            Dim medicalRecordResult As String = String.Empty
                            ' Looks for an open form named "Main" that implements iMDIParent. If
                            ' there is none, the content stays empty and no record text is
                            ' fetched.
                            Dim jourMain = If(System.Windows.Forms.Application.OpenForms.Count > 0 AndAlso TypeOf System.Windows.Forms.Application.OpenForms.Item("Main") Is iMDIParent, DirectCast(System.Windows.Forms.Application.OpenForms.Item("Main"), iMDIParent), Nothing)
                            If Not jourMain Is Nothing Then
                                ' The main form supplies the journal's medical record as RTF.
                                medicalRecordContent = jourMain.GetMedicalRecordContentForMergeCodes(pJournal.col_ID)
                            End If
                            ' The RichTextBox turns the RTF into plain lines, and each line is
                            ' given a leading CRLF. Using disposes the control once the lines are
                            ' read.
                            Using rtb = New System.Windows.Forms.RichTextBox
                                rtb.Rtf = medicalRecordContent
                                For Each line In rtb.Lines
                                    medicalRecordResult += vbCrLf + line
                                Next
                            End Using
                            Return medicalRecordResult
                        Else
                            Return String.Empty
                        End If

                    Case MergeCodes.AccountUnitName.Name
                        Return User.AccountClientName

                    Case MergeCodes.PersonalPronoun.Name
                        Dim pronounId As Integer = 0
                        Dim pronounResult As String = String.Empty
                        If pAnimal IsNot Nothing Then
                            If pAnimal.col_AnimalSexID IsNot Nothing Then
                                pronounId = pAnimal.col_AnimalSexID
                                Using asds = New Journal.Bll.AnimalSexDataSet()
                                    ' Loads the sex lookup data once. The checks below test that
                                    ' data for the animal's sex ID.
                                    asds.FillNotTranslatedOnlyOnceForSexChecks()

                                    ' Neutered animals: female gives She, male gives He, and any
                                    ' other sex gives It. Not neutered: female gives She, and
                                    ' anything else gives He.
                                    If asds.IsNeutered(pronounId) Then
                                        If asds.IsFemale(pronounId) Then
                                            Return StringsRes.PersonalPronounShe
                                        ElseIf asds.IsMale(pronounId) Then
                                            Return StringsRes.PersonalPronounHe
                                        Else
                                            Return StringsRes.PersonalPronounIt
                                        End If
                                    Else
                                        If asds.IsFemale(pronounId) Then
                                            Return StringsRes.PersonalPronounShe
                                        Else
                                            Return StringsRes.PersonalPronounHe
                                        End If
                                    End If
                                End Using
                            Else
                                ' An animal with no sex ID gives an empty string, while no animal
                                ' at all gives It.
                                Return String.Empty
                            End If
                        Else
                            Return StringsRes.PersonalPronounIt
                        End If

                    Case MergeCodes.CurrentUser.Name
                        Return User.UserName

                    Case MergeCodes.AnimalBorn.Name
                        Dim result = String.Empty
                        If pAnimal IsNot Nothing Then
                            ' BirthDate is stored as a string, and every "?" is removed from it
                            ' before it is returned.
                            result = pAnimal.BirthDate
                        End If
                        Return result.Replace("?", "")

                    Case MergeCodes.AnimalBreed.Name
                        If pAnimal IsNot Nothing AndAlso pAnimal.col_AnimalBreedID IsNot Nothing Then
                            ' Returns the translated breed name for the breed ID, or an empty
                            ' string when the animal or breed is missing.
                            Return Translations.Instance.Breeds.GetValue(pAnimal.col_AnimalBreedID)
                        Else
                            Return String.Empty
                        End If

                    Case MergeCodes.AnimalColor.Name
                        If pAnimal IsNot Nothing AndAlso pAnimal.col_AnimalColorID IsNot Nothing Then
                            ' Colors follow the same pattern as breeds, through their own
                            ' translation table.
                            Return Translations.Instance.Colors.GetValue(pAnimal.col_AnimalColorID)
                        Else
                            Return String.Empty
                        End If

                    Case MergeCodes.CustomerNo.Name
                        If pCustomer IsNot Nothing Then
                            ' Reads the nullable customer number through Value, and CStr turns it
                            ' into its digits.
                            Dim customerNo = pCustomer.col_CustomerNumber.Value
                            Return CStr(customerNo)
                        Else
                            Return String.Empty
                        End If

                    Case Else
                        ' Merge code names not listed above resolve to an empty string.
                        Return String.Empty
                End Select
            Catch ex As Exception
                ' Any exception from any branch, including failed queries, becomes the message as
                ' RTF, so the document shows the message where the field value would be.
                Return MergeFieldsCleaner.GetRtfString(ex.Message)
            End Try
        End Function

    End Class

End Class
