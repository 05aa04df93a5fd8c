' Turns one merge code from a rich-text template into the text that replaces it. It uses whichever
' context records the caller passes in: department, account client, customer, animal, user and
' journal. A Select Case on the code's Name picks a branch. Simple fields are read straight from
' those records. Appointments, clinics, contacts, bank accounts and journals are queried through
' the data context. Multi-line values are built as RTF groups joined by \line, with free text
' passed through MergeFieldsCleaner.GetRtfString, so the result can be spliced into RTF. A code
' that matches no branch yields an empty string, and any exception becomes the returned text
' instead of propagating.
Imports Torritix.Common.Bll
Imports Torritix.Common.Resources
Imports Torritix.Common.DevTypes
Imports Torritix.Security
Imports Torritix.AppConfig
Imports Torritix.Utility

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class RichTextTemplateContent
        Implements IDisposable

#Region "  MergeField value methods  "

        ''' <summary>
        ''' Every argument except the merge code is optional context, and each branch reads only the
        ''' arguments it needs. pShowRercipient hides the recipient's name, number, address and org
        ''' number, and pHeaderType together with the enterprise country code changes how the
        ''' customer address and org number are laid out.
        ''' </summary>
        Private Function GetActualMergeFieldValue(pMergeCode As MergeCode, pDocument As String, pDepartment As tbl_Department, pAccountClient As tbl_AccountClient, _
                                            pCustomer As tbl_Customer, pAnimal As tbl_Animal, pUser As tbl_User, pReportTitle As String, Optional pShowRercipient As Boolean = True, _
                                            Optional pReportNumber As String = "", Optional pReportAccountingDate As String = "", Optional pHeaderType As RichTextTemplate = RichTextTemplate.Standard, _
                                                Optional pJournal As tbl_Journal = Nothing) As String

            ' Branches that dereference pDepartment, or a customer linked through pAnimal, do so
            ' without a null check, so they depend on this Try to turn any resulting exception
            ' into text rather than failing the whole template.
            Try
                ' Codes are matched by their Name string, so two MergeCode objects with the same
                ' name resolve to the same branch.
                Select Case pMergeCode.Name

                    Case MergeCodes.AnimalName.Name
                        If pAnimal IsNot Nothing Then
                            Return pAnimal.col_Name.Proper
                        Else
                            Return String.Empty
                        End If

                    Case MergeCodes.AnimalSpecies.Name
                        If pAnimal IsNot Nothing Then
                            Return Translations.Instance.Species.GetValue(pAnimal.col_AnimalSpeciesID)
                        Else
                            Return String.Empty
                        End If

                    Case MergeCodes.CurrentDate.Name
                        ' Evaluated at call time and formatted for the enterprise's country code,
                        ' not the caller's culture.
                        Return DateTime.Now.ToShortDateUsingCountryFormat(Settings.Enterprise.CountryCode)

                    Case MergeCodes.NextTreatment.Name
                        If pAnimal Is Nothing Then Return String.Empty
                        ' col_AnimalID holds XML text, so the query casts it and reads the
                        ' AnimalID attribute of the first Animal element only; the {0} placeholder
                        ' is filled by ExecuteQuery as a parameter. It returns the earliest
                        ' non-deleted appointment that starts after the database server's current
                        ' time.
                        Dim objAppointment As tbl_RosterAppointment = Me.Context.ExecuteQuery(Of tbl_RosterAppointment)("SELECT TOP(1) * FROM tbl_RosterAppointments WHERE CAST(col_AnimalID " & _
                                       " AS XML).value('(/Animals/Animal/@AnimalID)[1]', 'int') = {0} AND col_Deleted = 0 AND col_StartDate > getdate() ORDER BY col_StartDate ASC", pAnimal.col_ID).FirstOrDefault()
                        If objAppointment IsNot Nothing Then
                            Return objAppointment.col_StartDate.ToString()
                        Else
                            ' With no matching appointment, a bracketed resource message is
                            ' returned instead of an empty string, so the gap is visible in the
                            ' document.
                            Return "[" & ErrorsRes.NoAppointmentsScheduled & "]"
                        End If

                    Case MergeCodes.PreviousSummons.Name
                        If pAnimal Is Nothing Then Return String.Empty
                        ' Mirror of the next-treatment query with the time test and the sort
                        ' reversed: the latest non-deleted appointment that started before now.
                        Dim objAppointment As tbl_RosterAppointment = Me.Context.ExecuteQuery(Of tbl_RosterAppointment)("SELECT TOP(1) * FROM tbl_RosterAppointments WHERE CAST(col_AnimalID " & _
                                       " AS XML).value('(/Animals/Animal/@AnimalID)[1]', 'int') = {0} AND col_Deleted = 0 AND col_StartDate < getdate() ORDER BY col_StartDate DESC", pAnimal.col_ID).FirstOrDefault()
                        If objAppointment IsNot Nothing Then
                            Return objAppointment.col_StartDate.ToString()
                        Else
                            Return "[" & ErrorsRes.NoAppointmentsScheduled & "]"
                        End If

                    Case MergeCodes.Signature.Name
                        If pUser IsNot Nothing Then
                            Return pUser.col_Name
                        Else
                            Return String.Empty
                        End If

                    Case MergeCodes.CustomerName.Name
                        ' When the recipient is hidden, this branch and the other recipient
                        ' branches return an empty string, whatever records were passed.
                        If pShowRercipient Then
                            If pCustomer IsNot Nothing Then
                                Return pCustomer.col_Customer.Proper()
                            ElseIf pAnimal IsNot Nothing Then
                                ' Without an explicit customer, the animal's owning customer is
                                ' used instead.
                                Return pAnimal.tbl_Customer.col_Customer.Proper()
                            Else
                                Return String.Empty
                            End If
                        Else
                            Return String.Empty
                        End If

                    Case MergeCodes.CustomerNo.Name
                        If pShowRercipient Then
                            If pCustomer IsNot Nothing Then
                                ' Unlike the name and address branches, the customer number has no
                                ' fallback to the animal's owner.
                                Return pCustomer.col_CustomerNumber.Value
                            Else
                                Return String.Empty
                            End If
                        Else
                            Return String.Empty
                        End If


                    ' Both address layouts give one RTF group per line, e.g. address A, zip Z and
                    ' city C give "{A}\line{Z C}". Zip and city stay empty when no zip record is
                    ' linked, so the second group then holds a single space.
                    Case MergeCodes.CustomerAddress.Name
                        If pShowRercipient Then
                            Dim address As String = String.Empty
                            Dim City As String = String.Empty
                            Dim ZipCode As String = String.Empty
                            Dim orgnumber As String = String.Empty
                            If pCustomer IsNot Nothing Then
                                If pCustomer.tbl_ZipCode IsNot Nothing Then
                                    City = pCustomer.tbl_ZipCode.col_City.Proper()
                                    ZipCode = pCustomer.tbl_ZipCode.col_ZipCode
                                End If
                                '------------------------US 8726 to custom document template for a clinic by adding OrgNumber field S---------------------------'
                                If Settings.Enterprise.CountryCode = "no" AndAlso Not Settings.Enterprise.UsePosModuleOption AndAlso pHeaderType = RichTextTemplate.Receipt AndAlso pCustomer.col_OrgNumber IsNot Nothing AndAlso pCustomer.col_OrgNumber IsNot String.Empty Then
                                    orgnumber = pCustomer.col_OrgNumber
                                    address = "{" & MergeFieldsCleaner.GetRtfString(pCustomer.col_Address) & "}\line{" & ZipCode & " " & MergeFieldsCleaner.GetRtfString(City) & "}\line{" & StringsRes.CustomerOrgNumber & orgnumber & "}"
                                ElseIf Settings.Enterprise.CountryCode = "no" AndAlso Not Settings.Enterprise.UsePosModuleOption AndAlso pHeaderType = RichTextTemplate.Receipt Then
                                    address = "{" & MergeFieldsCleaner.GetRtfString(pCustomer.col_Address) & "}\line{" & ZipCode & " " & MergeFieldsCleaner.GetRtfString(City) & "}"
                                Else
                                    address = "{" & MergeFieldsCleaner.GetRtfString(pCustomer.col_Address) & "}\line{" & ZipCode & " " & MergeFieldsCleaner.GetRtfString(City) & "}"
                                End If
                                '------------------------US 8726 to custom document template for a clinic by adding OrgNumber field E---------------------------'
                                Return address

                            ElseIf pAnimal IsNot Nothing Then
                                ' The animal-owner path uses the same two-line layout, but the
                                ' city is not passed through Proper and no org-number line is ever
                                ' added.
                                If pAnimal.tbl_Customer.tbl_ZipCode IsNot Nothing Then
                                    City = pAnimal.tbl_Customer.tbl_ZipCode.col_City
                                    ZipCode = pAnimal.tbl_Customer.tbl_ZipCode.col_ZipCode
                                End If
                                address = "{" & MergeFieldsCleaner.GetRtfString(pAnimal.tbl_Customer.col_Address) & "}\line{" & ZipCode & " " & MergeFieldsCleaner.GetRtfString(City) & "}"
                                Return address

                            Else
                                Return String.Empty
                            End If
                        Else
                            Return String.Empty
                        End If

                    Case MergeCodes.ClinicAddress.Name
                        Dim address As String = String.Empty
                        ' The clinic is found through the department's ClinicID; SingleOrDefault
                        ' gives Nothing when there is no row, and in that case an empty string is
                        ' returned.
                        Dim objClinic As tbl_Clinic = Context.tbl_Clinics.Where(Function(c) c.col_ID = pDepartment.col_ClinicID).Select(Function(c) c).SingleOrDefault()
                        If objClinic IsNot Nothing Then
                            ' The group opened here is closed by the final "}" whether or not the
                            ' zip line was appended. Without a zip record the result is just
                            ' "{address}"; with one it is "{address}\line{zip city}".
                            address = "{" & MergeFieldsCleaner.GetRtfString(objClinic.col_Address)
                            If objClinic.tbl_ZipCode IsNot Nothing Then
                                address &= "}\line{" & objClinic.tbl_ZipCode.col_ZipCode & " " & MergeFieldsCleaner.GetRtfString(objClinic.tbl_ZipCode.col_City)
                            End If
                            address &= "}"
                        End If
                        Return address

                    Case MergeCodes.ClinicOpeningHours.Name
                        Dim strOpeningHours As String = String.Empty
                        Dim objClinic As tbl_Clinic = Context.tbl_Clinics.Where(Function(c) c.col_ID = pDepartment.col_ClinicID).Select(Function(c) c).SingleOrDefault()
                        If objClinic Is Nothing OrElse objClinic.col_OpeningTime Is Nothing Then Return strOpeningHours
                        Dim openingTime As String = objClinic.col_OpeningTime
                        ' Stored opening hours are split on carriage return, and each piece
                        ' becomes its own group, with \line between groups but not before the
                        ' first. For example "Mon 8-16", CR, "Tue 8-16" becomes "{Mon
                        ' 8-16}\line{Tue 8-16}".
                        Dim arrayTime As String() = openingTime.Split(New Char() {ControlChars.Cr})
                        Dim k As Integer
                        For k = 0 To arrayTime.Count - 1
                            If k > 0 Then
                                strOpeningHours &= "\line{"
                            Else
                                strOpeningHours &= "{"
                            End If
                            strOpeningHours &= MergeFieldsCleaner.GetRtfString(arrayTime(k)) & "}"
                        Next
                        Return strOpeningHours

                    Case MergeCodes.ClinicContactInfo.Name
                        Dim strContactInfo As String = String.Empty
                        Dim i As Integer

                        ' Only contacts flagged visible in receipts for the department's clinic
                        ' are included. Each one is written as "\line{Type: value}", so a
                        ' non-empty result starts with a line break, unlike the opening-hours
                        ' layout, and no visible contacts gives an empty string.
                        Dim listContacts As IQueryable(Of tbl_ContactClinic) = From c In Context.tbl_ContactClinics _
                                                                               Where c.col_IsVisibleInReceipt = 1 AndAlso c.col_ClinicID = pDepartment.col_ClinicID _
                                                                               Select c
                        For Each item As tbl_ContactClinic In listContacts
                            strContactInfo &= "\line{"
                            strContactInfo &= MergeFieldsCleaner.GetRtfString(item.tbl_ContactType.col_LocalizedValue) & ": "
                            strContactInfo &= MergeFieldsCleaner.GetRtfString(item.col_ContactValue) & "}"
                            i += 1
                        Next
                        Return strContactInfo

                    Case MergeCodes.ClinicCustomerPaymentAccount.Name
                        If pAccountClient IsNot Nothing Then
                            ' Takes the first default bank account belonging to the passed account
                            ' client and returns its giro number. A missing client or missing
                            ' default account gives an empty string.
                            Dim objBankAccount As tbl_AccountClientBankAccount = (From b In Context.tbl_AccountClientBankAccounts _
                                                                                  Where b.tbl_AccountClient Is pAccountClient AndAlso b.col_IsDefaultAccount = 1 _
                                                                                  Select b).FirstOrDefault()
                            If objBankAccount IsNot Nothing Then Return objBankAccount.col_GiroNo
                        End If
                        Return String.Empty

                    Case MergeCodes.DepartmentAddress.Name
                        Dim address As String = String.Empty
                        ' The department is reloaded by ID from the context.
                        ' col_IsUsingAddressFromClinic then chooses between the clinic's address
                        ' and the department's own, both in the same "{address}\line{zip city}"
                        ' layout.
                        Dim objDepartment As tbl_Department = Context.tbl_Departments.Where(Function(d) d.col_ID = pDepartment.col_ID).Select(Function(d) d).SingleOrDefault()
                        If objDepartment IsNot Nothing Then
                            If objDepartment.col_IsUsingAddressFromClinic Then
                                Dim objClinic As tbl_Clinic = Context.tbl_Clinics.Where(Function(c) c.col_ID = pDepartment.col_ClinicID).Select(Function(c) c).SingleOrDefault()
                                If objClinic IsNot Nothing Then
                                    address = "{" & MergeFieldsCleaner.GetRtfString(objClinic.col_Address)
                                    If objClinic.tbl_ZipCode IsNot Nothing Then
                                        address &= "}\line{" & objClinic.tbl_ZipCode.col_ZipCode & " " & MergeFieldsCleaner.GetRtfString(objClinic.tbl_ZipCode.col_City)
                                    End If
                                    address &= "}"
                                End If
                            Else
                                address = "{" & MergeFieldsCleaner.GetRtfString(objDepartment.col_Address)
                                If objDepartment.tbl_ZipCode IsNot Nothing Then
                                    address &= "}\line{" & objDepartment.tbl_ZipCode.col_ZipCode & " " & MergeFieldsCleaner.GetRtfString(objDepartment.tbl_ZipCode.col_City)
                                End If
                                address &= "}"
                            End If
                        End If
                        Return address

                    Case MergeCodes.DepartmentOpeningHours.Name
                        Dim strOpeningHours As String = String.Empty
                        ' Unlike the clinic branch, this reads the opening time directly from the
                        ' passed department without requerying it. The same split-on-CR grouping
                        ' then turns each line into its own \line-separated group.
                        Dim openingTime As String = pDepartment.col_OpeningTime
                        Dim arrayTime As String() = openingTime.Split(New Char() {ControlChars.Cr})
                        Dim k As Integer
                        For k = 0 To arrayTime.Count - 1
                            If k > 0 Then
                                strOpeningHours &= "\line{"
                            Else
                                strOpeningHours &= "{"
                            End If
                            strOpeningHours &= MergeFieldsCleaner.GetRtfString(arrayTime(k)) & "}"
                        Next
                        Return strOpeningHours

                    Case MergeCodes.DepartmentContactInfo.Name
                        Dim strContactInfo As String = String.Empty
                        Dim i As Integer

                        ' Walks the department's own contact association with no
                        ' receipt-visibility filter, using the same "\line{Type: value}" format as
                        ' clinic contacts.
                        For Each item As tbl_ContactDepartment In pDepartment.tbl_ContactDepartments
                            strContactInfo &= "\line{"
                            strContactInfo &= MergeFieldsCleaner.GetRtfString(item.tbl_ContactType.col_LocalizedValue) & ": "
                            strContactInfo &= MergeFieldsCleaner.GetRtfString(item.col_ContactValue) & "}"
                            i += 1
                        Next
                        Return strContactInfo

                    Case MergeCodes.CurrentUser.Name
                        Return MergeFieldsCleaner.GetRtfString(User.UserName)

                    Case MergeCodes.ReportTitle.Name
                        Return MergeFieldsCleaner.GetRtfString(pReportTitle)

                    Case MergeCodes.ReportNumber.Name
                        Return MergeFieldsCleaner.GetRtfString(pReportNumber)

                    Case MergeCodes.ReportAccountingDate.Name
                        Return MergeFieldsCleaner.GetRtfString(pReportAccountingDate)

                    Case MergeCodes.OrganizationNumber.Name
                        ' With no account client this branch returns nothing itself, so control
                        ' falls out of the Select Case and the empty string at the end is
                        ' returned.
                        If pAccountClient IsNot Nothing Then Return MergeFieldsCleaner.GetRtfString(pAccountClient.col_OrgNo)

                    Case MergeCodes.ClinicName.Name
                        Return User.ClinicName

                    Case MergeCodes.CustomerOrgNo.Name
                        If pShowRercipient Then
                            '------------------------US 8726 to custom document template for a clinic by adding OrgNumber field S---------------------------'
                            If Settings.Enterprise.CountryCode = "no" AndAlso Not Settings.Enterprise.UsePosModuleOption AndAlso pHeaderType = RichTextTemplate.Receipt Then
                                Return String.Empty
                            ElseIf pCustomer IsNot Nothing Then
                                Return pCustomer.col_OrgNumber.Proper()
                            ElseIf pAnimal IsNot Nothing Then
                                Return pAnimal.tbl_Customer.col_OrgNumber.Proper()
                            Else
                                Return String.Empty
                            End If
                            '------------------------US 8726 to custom document template for a clinic by adding OrgNumber field E---------------------------'
                        Else
                            Return String.Empty
                        End If

                    Case MergeCodes.PersonalNo.Name
                        If pCustomer IsNot Nothing Then
                            Return pCustomer.col_PersonalNumber.Proper()
                        ElseIf pAnimal IsNot Nothing Then
                            Return pAnimal.tbl_Customer.col_PersonalNumber.Proper()
                        Else
                            Return String.Empty
                        End If

                    Case MergeCodes.JournalNo.Name
                        If pJournal Is Nothing Then Return String.Empty
                        Dim journalNo As String = String.Empty
                        ' The journal is reloaded by ID from the context; only the ID of the
                        ' passed journal is used.
                        Dim _journal As tbl_Journal = Context.tbl_Journals.Where(Function(j) j.col_ID = pJournal.col_ID).Select(Function(j) j).SingleOrDefault()

                        If _journal IsNot Nothing Then
                            ' Sweden gives "PatientId/PatientVisit", e.g. 123/4. Denmark gives
                            ' "Jnr-year-number", and every other country gives
                            ' "prefix-year-number", e.g. prefix J, year Y and number 57 give
                            ' "J-Y-57".
                            If Settings.Enterprise.CountryCode = "se" Then journalNo = _journal.col_PatientId & "/" & _journal.col_PatientVisit Else journalNo = If(Settings.Enterprise.CountryCode = "dk", "Jnr", _journal.col_JournalPrefix) & "-" & _journal.col_JournalYear & "-" & _journal.col_JournalNo
                        End If

                        Return journalNo

                End Select
                ' Reached when no branch matched, or when a matched branch did not return, as with
                ' the organisation number without an account client.
                Return String.Empty
            Catch ex As Exception
                ' The exception message is passed through GetRtfString and returned as the field
                ' value, so the failure shows in the generated document rather than reaching the
                ' caller.
                Return MergeFieldsCleaner.GetRtfString(ex.Message)
            End Try
        End Function

#End Region

    End Class


End Class
