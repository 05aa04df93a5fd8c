' Turns one merge code into the text placed in an RTF document. It reads IDs from the document's
' metadata row (animal, customer, department, journal record, user) and looks them up through
' Context, the cached user list, the translation tables and the application's main form.
' GetActualMergeFieldValue picks its branch by the merge code's name. Simple fields return plain
' values. Address, opening-hours, contact and journal-text fields return RTF fragments where each
' line becomes its own left-aligned paragraph and user-entered text passes through
' MergeFieldsCleaner.GetRtfString. Unknown codes yield an empty string, and any exception is
' returned as its escaped message, so a failed lookup appears in the merged document instead of
' stopping the merge.
Imports Torritix.Security
Imports Torritix.AppConfig
Imports Torritix.Utility
Imports System.Linq.Expressions
Imports System.Transactions

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class RichTextDocumentContent : Implements IDisposable

        ''' <summary>
        ''' Returns the value for one merge code, based on the document's metadata row; the result
        ''' is either plain text or a ready-to-insert RTF fragment, depending on the branch.
        ''' </summary>
        Private Function GetActualMergeFieldValue(pMergeCode As Common.Bll.MergeCode, pDocument As tbl_RTFDocumentMetaData) As String
            Try
                ' Branches are matched by comparing the code's Name with each predefined
                ' MergeCodes entry's Name, so two codes with the same name resolve to the same
                ' value.
                Select Case pMergeCode.Name
                    Case Common.Bll.MergeCodes.AnimalName.Name
                        ' Single throws when the animal row is absent; the exception is caught
                        ' below and its message becomes the field text.
                        Return Context.tbl_Animals.Single(Function(a) a.col_ID = pDocument.col_AnimalID).col_Name

                    Case Common.Bll.MergeCodes.AnimalSpecies.Name
                        ' The species ID is nullable; only a present ID is translated, otherwise
                        ' the fixed text "N/A" is used. The breed and color branches follow the
                        ' same pattern.
                        Dim animalSpeciesId As Integer? = Context.tbl_Animals.Single(Function(a) a.col_ID = pDocument.col_AnimalID).col_AnimalSpeciesID
                        If animalSpeciesId.HasValue Then
                            Return Translations.Instance.Species.GetValue(animalSpeciesId)
                        Else
                            Return "N/A"
                        End If

                    Case Common.Bll.MergeCodes.AnimalBreed.Name
                        Dim breedId As Integer? = Context.tbl_Animals.Single(Function(a) a.col_ID = pDocument.col_AnimalID).col_AnimalBreedID
                        If breedId.HasValue Then
                            Return Translations.Instance.Breeds.GetValue(breedId)
                        Else
                            Return "N/A"
                        End If

                    Case Common.Bll.MergeCodes.AnimalColor.Name
                        Dim colorId As Integer? = Context.tbl_Animals.Single(Function(a) a.col_ID = pDocument.col_AnimalID).col_AnimalColorID
                        If colorId.HasValue Then
                            Return Translations.Instance.Colors.GetValue(colorId)

                        Else
                            Return "N/A"
                        End If

                    Case Common.Bll.MergeCodes.AnimalBorn.Name
                        ' BirthDate is returned through an implicit conversion to String, so its
                        ' text form follows that conversion rather than the country date format
                        ' used for CurrentDate.
                        Return Context.tbl_Animals.Single(Function(a) a.col_ID = pDocument.col_AnimalID).BirthDate


                    Case Common.Bll.MergeCodes.AnimalGender.Name
                        Dim animal As tbl_Animal = Context.tbl_Animals.Single(Function(a) a.col_ID = pDocument.col_AnimalID)
                        ' Sex text is read through the tbl_AnimalSex association, indexed by the
                        ' species ID when a species is linked and by 0 when none is.
                        If (animal.tbl_AnimalSex IsNot Nothing) Then
                            If (animal.tbl_AnimalSpecy IsNot Nothing) Then
                                Return animal.tbl_AnimalSex.Item(animal.tbl_AnimalSpecy.col_ID)
                            Else
                                Return animal.tbl_AnimalSex.Item(0)
                            End If
                        Else
                            Return "N/A"
                        End If

                    Case Common.Bll.MergeCodes.AnimalIDNumber.Name
                        Dim txt As String = Context.tbl_Animals.Single(Function(a) a.col_ID = pDocument.col_AnimalID).col_IDChipNo
                        ' In VB string comparison Nothing equals String.Empty, so a null chip
                        ' number also falls through to "N/A".
                        If txt <> String.Empty Then
                            Return txt
                        Else
                            Return "N/A"
                        End If

                    Case Common.Bll.MergeCodes.AnimalWeight.Name
                        Dim animal As tbl_Animal = Context.tbl_Animals.Single(Function(a) a.col_ID = pDocument.col_AnimalID)
                        ' Checking Count first means LastOrDefault always finds a row here; the
                        ' weight taken is the last one in the association's order.
                        If animal.tbl_AnimalWeights.Count > 0 Then
                            Return animal.tbl_AnimalWeights.LastOrDefault().col_Weight.ToString()
                        Else
                            Return "N/A"
                        End If

                    Case Common.Bll.MergeCodes.CurrentDate.Name
                        ' Today's date is formatted according to the enterprise country code, not
                        ' the machine's culture.
                        Return Date.Now.ToShortDateUsingCountryFormat(Settings.Enterprise.CountryCode)

                    Case Common.Bll.MergeCodes.NextTreatment.Name
                        Dim dtApp As tbl_RosterAppointment
                        ' col_AnimalID holds XML, so the query casts it and compares only the
                        ' AnimalID attribute of the first Animal element. Of the non-deleted
                        ' appointments after the current server time, the earliest by start date
                        ' is taken. The {0} placeholder is passed to ExecuteQuery as a query
                        ' parameter, not spliced into the SQL text.
                        dtApp = Context.ExecuteQuery(Of tbl_RosterAppointment)("SELECT TOP(1) * FROM tbl_RosterAppointments WHERE CAST(col_AnimalID  AS XML).value('(/Animals/Animal/@AnimalID)[1]', 'int') = {0} AND col_Deleted = 0 AND col_StartDate > getdate() ORDER BY col_StartDate ASC", pDocument.col_AnimalID).FirstOrDefault()

                        If dtApp IsNot Nothing Then
                            Return dtApp.col_StartDate.ToString()
                        Else
                            ' A missing appointment is shown as the localized message in square
                            ' brackets rather than an empty field.
                            Return "[" + Common.Resources.ErrorsRes.NoAppointmentsScheduled + "]"
                        End If
                    Case Common.Bll.MergeCodes.PreviousSummons.Name
                        Dim prevApp As tbl_RosterAppointment
                        ' Mirrors the next-treatment query with the comparison and sort reversed,
                        ' so the latest appointment before now is chosen.
                        prevApp = Context.ExecuteQuery(Of tbl_RosterAppointment)("SELECT TOP(1) * FROM tbl_RosterAppointments WHERE CAST(col_AnimalID  AS XML).value('(/Animals/Animal/@AnimalID)[1]', 'int') = {0} AND col_Deleted = 0 AND col_StartDate < getdate() ORDER BY col_StartDate DESC", pDocument.col_AnimalID).FirstOrDefault()

                        If prevApp IsNot Nothing Then
                            Return prevApp.col_StartDate.ToString()
                        Else
                            Return "[" + Common.Resources.ErrorsRes.NoPreviousAppointments + "]"
                        End If

                    Case Common.Bll.MergeCodes.Signature.Name
                        ' Looks up the signing user in the cached user list; Single throws when
                        ' the ID is absent or duplicated, which the Catch turns into the field
                        ' text.
                        Return DataCache.GetUsers().Where(Function(u) u.col_ID = pDocument.col_UserID).Select(Function(u) u).Single.col_Name

                    Case Common.Bll.MergeCodes.CustomerName.Name
                        Return Context.tbl_Customers.Single(Function(c) c.col_ID = pDocument.col_CustomerID).col_Customer

                    Case Common.Bll.MergeCodes.CustomerAddress.Name
                        Dim str As String = String.Empty
                        ' SingleOrDefault lets a missing customer yield an empty address instead
                        ' of an error.
                        Dim cust As tbl_Customer = Context.tbl_Customers.SingleOrDefault(Function(c) c.col_ID = pDocument.col_CustomerID)
                        If cust IsNot Nothing Then
                            ' Each fragment opens a new paragraph (\par), resets paragraph and
                            ' character formatting (\pard\plain), aligns left (\ql) with 192 twips
                            ' of space after (\sa192), and selects font 1 and color 0 inside the
                            ' group. The address text is escaped through GetRtfString.
                            str = "\f1\par\pard\plain\ql\sa192{\f1\cf0" + Common.Bll.MergeFieldsCleaner.GetRtfString(cust.col_Address) + "}"
                            If cust.tbl_ZipCode IsNot Nothing Then
                                ' The zip code line is joined with \line, so it stays in the
                                ' address paragraph; the city passes through Proper() before
                                ' escaping, while the zip code is inserted unescaped.
                                str += "\line{" + cust.tbl_ZipCode.col_ZipCode + " " + Common.Bll.MergeFieldsCleaner.GetRtfString(cust.tbl_ZipCode.col_City.Proper()) + "}"
                            End If
                        End If
                        Return str

                    Case Common.Bll.MergeCodes.ClinicAddress.Name
                        Dim str As String = String.Empty
                        ' The clinic is found through the document's department, so the department
                        ' association must be loaded for this branch.
                        Dim cli As tbl_Clinic = Context.tbl_Clinics.SingleOrDefault(Function(c) c.col_ID = pDocument.tbl_Department.col_ClinicID)
                        If cli IsNot Nothing Then
                            str = String.Concat("\f1\par\pard\plain\ql\sa192{\f1\cf0", Common.Bll.MergeFieldsCleaner.GetRtfString(cli.col_Address), "}")
                            If cli.tbl_ZipCode IsNot Nothing Then
                                ' Unlike the customer address, the clinic's zip and city start a
                                ' second paragraph with the same formatting prefix, and the city
                                ' is escaped without Proper().
                                str = String.Concat(str, "\f1\par\pard\plain\ql\sa192{\f1\cf0", cli.tbl_ZipCode.col_ZipCode, " ", Common.Bll.MergeFieldsCleaner.GetRtfString(cli.tbl_ZipCode.col_City), "}")
                            End If
                        End If
                        Return str

                    Case Common.Bll.MergeCodes.ClinicOpeningHours.Name
                        Dim str As String = String.Empty
                        Dim cli As tbl_Clinic = Context.tbl_Clinics.SingleOrDefault(Function(c) c.col_ID = pDocument.tbl_Department.col_ClinicID)
                        ' No clinic or no opening-time text gives an empty field.
                        If cli Is Nothing OrElse cli.col_OpeningTime Is Nothing Then Return str
                        ' Each piece of the stored opening-time text becomes its own paragraph in
                        ' the loop below.
                        Dim temp As String() = cli.col_OpeningTime.Split(vbCrLf)

                        For Each ln As String In temp
                            str = String.Concat(str, "\f1\par\pard\plain\ql\sa192{\f1\cf0", Common.Bll.MergeFieldsCleaner.GetRtfString(ln), "}")
                        Next

                        Return str

                    Case Common.Bll.MergeCodes.ClinicContactInfo.Name
                        ' Every contact row of the document's clinic with
                        ' col_IsVisibleInReceipt = 1 is listed.
                        Dim lst As IQueryable(Of tbl_ContactClinic) =
                            Context.tbl_ContactClinics.
                            Where(Function(c) c.col_IsVisibleInReceipt = 1 AndAlso c.col_ClinicID = pDocument.tbl_Department.col_ClinicID).
                            Select(Function(c) c)
                        ' Rows are appended in query order, each as one paragraph of the form
                        ' "localized contact type: value".
                        Dim str As String = String.Empty

                        For Each cic As tbl_ContactClinic In lst
                            str += "\f1\par\pard\plain\ql\sa192{\f1\cf0" + Common.Bll.MergeFieldsCleaner.GetRtfString(cic.tbl_ContactType.col_LocalizedValue) + ": " + Common.Bll.MergeFieldsCleaner.GetRtfString(cic.col_ContactValue) + "}"
                        Next

                        Return str

                    Case Common.Bll.MergeCodes.ClinicCustomerPaymentAccount.Name
                        ' This code is recognised but always merges as an empty string.
                        Return String.Empty

                    Case Common.Bll.MergeCodes.DepartmentAddress.Name
                        Dim str As String = String.Empty
                        ' The department is looked up by the ID on the document's department
                        ' association, while the opening-hours branch uses col_DepartmentId
                        ' directly.
                        Dim department As tbl_Department = Context.tbl_Departments.SingleOrDefault(Function(d) d.col_ID = pDocument.tbl_Department.col_ID)
                        If department IsNot Nothing Then
                            ' Address and "zip city" are written as two paragraphs; unlike the
                            ' clinic branch, the zip code association is read without a null
                            ' check.
                            str = String.Concat("\f1\par\pard\plain\ql\sa192{\f1\cf0", Common.Bll.MergeFieldsCleaner.GetRtfString(department.col_Address), "}", "\f1\par\pard\plain\ql\sa192{\f1\cf0", department.tbl_ZipCode.col_ZipCode, " ", Common.Bll.MergeFieldsCleaner.GetRtfString(department.tbl_ZipCode.col_City), "}")
                        End If

                        Return str

                    Case Common.Bll.MergeCodes.DepartmentOpeningHours.Name
                        Dim str As String = String.Empty
                        ' When no department matches, SingleOrDefault returns Nothing and reading
                        ' col_OpeningTime throws, which the Catch turns into the field text.
                        Dim txt As String = Context.tbl_Departments.SingleOrDefault(
                                                       Function(d) d.col_ID = pDocument.col_DepartmentId).col_OpeningTime

                        ' A null opening-time column compares equal to String.Empty in VB, so it
                        ' skips the loop and returns an empty string.
                        If txt <> String.Empty Then
                            Dim temp As String() = txt.Split(vbCrLf)

                            For Each ln As String In temp
                                ' This prefix ends in a space after \cf0, which separates the
                                ' control word from the text; the other branches rely on the
                                ' escaped text itself.
                                str = String.Concat(str, "\f1\par\pard\plain\ql\sa192{\f1\cf0 ", Common.Bll.MergeFieldsCleaner.GetRtfString(ln), "}")
                            Next
                        End If

                        Return str

                    Case Common.Bll.MergeCodes.DepartmentContactInfo.Name
                        ' As with clinic contacts, only the document's department is listed.
                        Dim lst As IQueryable(Of tbl_ContactDepartment) =
                            Context.tbl_ContactDepartments.
                            Where(Function(c) c.col_IsVisibleInReceipt = 1 AndAlso c.col_DepartmentID = pDocument.col_DepartmentId).
                            Select(Function(c) c)
                        ' Visible department contacts are emitted in the same "type: value"
                        ' paragraph format as clinic contacts.
                        Dim str As String = String.Empty

                        For Each cic As tbl_ContactDepartment In lst
                            str += "\f1\par\pard\plain\ql\sa192{\f1\cf0" + Common.Bll.MergeFieldsCleaner.GetRtfString(cic.tbl_ContactType.col_LocalizedValue) + ": " + Common.Bll.MergeFieldsCleaner.GetRtfString(cic.col_ContactValue) + "}"
                        Next

                        Return str

                    Case Common.Bll.MergeCodes.JournalNo.Name
                        Dim str As String = String.Empty
                        ' The journal row is the document's col_RecID, so this and the
                        ' responsible-vet and diagnosis branches treat the record ID as a journal
                        ' ID.
                        Dim journal As tbl_Journal = Context.tbl_Journals.SingleOrDefault(Function(j) j.col_ID = pDocument.col_RecID)

                        If journal IsNot Nothing Then
                            ' The number format depends on the enterprise country. With "se",
                            ' patient ID 12 and visit 3 give "12/3". With "dk", year 24 and number
                            ' 7 give "Jnr-24-7". Elsewhere, prefix "J" with the same numbers gives
                            ' "J-24-7".
                            If Settings.Enterprise.CountryCode = "se" Then
                                str = journal.col_PatientId & "/" & journal.col_PatientVisit
                            Else
                                str = If(Settings.Enterprise.CountryCode = "dk", "Jnr", journal.col_JournalPrefix) & "-" & journal.col_JournalYear & "-" & journal.col_JournalNo
                            End If
                        End If
                        Return str

                    Case Common.Bll.MergeCodes.ClinicName.Name
                        ' The clinic name comes from the signed-in user's session, not from the
                        ' document's department.
                        Return Torritix.Security.User.ClinicName

                    Case Common.Bll.MergeCodes.OtherPayer.Name 'guarantor, payer
                        Dim a As tbl_Animal = Context.tbl_Animals.Single(Function(a2) a2.col_ID = pDocument.col_AnimalID)
                        ' The payer name is looked up only when the animal has a
                        ' col_PaymentByCustomerID.
                        Dim customerId As Integer? = a.col_PaymentByCustomerID
                        If customerId.HasValue Then
                            ' The animal is queried a second time, and the name is read through
                            ' its tbl_Customer1 association.
                            Dim name As String = Context.tbl_Animals.Single(Function(a2) a2.col_ID = pDocument.col_AnimalID).tbl_Customer1.col_Customer
                            If name IsNot Nothing Then
                                Return name
                            Else
                                Return String.Empty
                            End If
                        Else
                            Return String.Empty
                        End If

                    Case Common.Bll.MergeCodes.OtherRegisterNumber.Name 'registration number
                        Dim txt As String = Context.tbl_Animals.Single(Function(e) e.col_ID = pDocument.col_AnimalID).col_RegNo
                        ' Both branches give an empty result for a null or empty registration
                        ' number, because VB treats Nothing as equal to String.Empty here.
                        If txt <> String.Empty Then
                            Return txt
                        Else
                            Return ""
                        End If

                    Case Common.Bll.MergeCodes.DepartmentName.Name
                        Dim department As tbl_Department = Context.tbl_Departments.SingleOrDefault(Function(d) d.col_ID = pDocument.tbl_Department.col_ID)
                        If department IsNot Nothing Then
                            Return department.col_Department
                        Else
                            Return String.Empty
                        End If

                    Case Common.Bll.MergeCodes.ResponsibleVet.Name
                        ' The responsible user comes from the journal's col_ResponsibleUserID. A
                        ' missing journal or a user absent from the cache both yield an empty
                        ' string.
                        Dim journal As tbl_Journal = Context.tbl_Journals.SingleOrDefault(Function(j) j.col_ID = pDocument.col_RecID)
                        If journal IsNot Nothing Then
                            Dim user As tbl_User = DataCache.GetUsers().
                                Where(Function(u) u.col_ID = journal.col_ResponsibleUserID).
                                FirstOrDefault()
                            If user IsNot Nothing Then
                                Return user.col_Name
                            Else
                                Return String.Empty
                            End If
                        Else
                            Return String.Empty
                        End If

                    Case Common.Bll.MergeCodes.CustomerType.Name
                        Dim customerType As String = String.Empty
                        Dim customer As tbl_Customer = Context.tbl_Customers.SingleOrDefault(Function(c) c.col_ID = pDocument.col_CustomerID)
                        If customer IsNot Nothing Then
                            ' The customer's type ID is translated through the shared Translations
                            ' instance; a missing customer leaves the field empty.
                            customerType = Translations.Instance.CustomerTypes.GetValue(customer.col_CustomerTypeID)
                        End If
                        Return customerType

                    Case Common.Bll.MergeCodes.Diagnosis.Name
                        Dim lst As IQueryable(Of tbl_JournalDiagnosi) =
                            Context.tbl_JournalDiagnosis.
                            Where(Function(j) j.col_JournalID = pDocument.col_RecID).
                            Select(Function(d) d)
                        Dim str As String = String.Empty

                        ' Diagnoses are written inline, with no paragraph markup, as "code, text;"
                        ' one after another. Codes A1 "Cough" and B2 "Fever" give "A1, Cough;B2,
                        ' Fever;" when escaping leaves them unchanged.
                        For Each d As tbl_JournalDiagnosi In lst
                            str += Common.Bll.MergeFieldsCleaner.GetRtfString(d.col_Code) & ", " & Common.Bll.MergeFieldsCleaner.GetRtfString(d.col_SkilledDiagnosis) & ";"
                        Next

                        Return str

                    Case Common.Bll.MergeCodes.OtherContacts.Name
                        ' All contacts of the document's customer are listed, with no visibility
                        ' filter, unlike the clinic and department contact branches.
                        Dim lst As IQueryable(Of tbl_ContactCustomer) =
                            Context.tbl_ContactCustomers.
                            Where(Function(c) c.col_CustomerID = pDocument.col_CustomerID).
                            Select(Function(c) c)
                        Dim str As String = String.Empty

                        For Each cc As tbl_ContactCustomer In lst
                            str += "\f1\par\pard\plain\ql\sa192{\f1\cf0" + Common.Bll.MergeFieldsCleaner.GetRtfString(cc.tbl_ContactType.col_LocalizedValue) + ": " + Common.Bll.MergeFieldsCleaner.GetRtfString(cc.col_ContactValue) + "}"
                        Next

                        Return str

                    Case Common.Bll.MergeCodes.JournalTextLastVisit.Name   'Journal_text_last_visit
                        Dim str As String = String.Empty
                        Dim outstr As String = String.Empty
                        Dim m As Common.Bll.iMDIParent = Nothing

                        ' The record text comes from the open form named "Main" when it implements
                        ' iMDIParent. Without such a form the text stays empty, and this branch
                        ' depends on running inside the Windows Forms application.
                        If System.Windows.Forms.Application.OpenForms.Count > 0 AndAlso TypeOf System.Windows.Forms.Application.OpenForms("Main") Is Common.Bll.iMDIParent Then
                            m = DirectCast(System.Windows.Forms.Application.OpenForms("Main"), Common.Bll.iMDIParent)
                        End If

                        If m IsNot Nothing Then
                            str = m.GetMedicalRecordContentForMergeCodes(pDocument.col_RecID)
                        End If

                        ' A temporary RichTextBox parses the record's RTF into plain lines, so its
                        ' formatting is dropped. Each line is then re-escaped and wrapped as a
                        ' separate paragraph. Using disposes the control afterwards.
                        Using rt As New System.Windows.Forms.RichTextBox()
                            rt.Rtf = str

                            For Each line As String In rt.Lines
                                outstr = outstr & "\f1\par\pard\plain\ql\sa192{\f1\cf0 " & Common.Bll.MergeFieldsCleaner.GetRtfString(line) & "}"
                            Next
                        End Using

                        Return outstr

                    Case Common.Bll.MergeCodes.AccountUnitName.Name
                        Return Torritix.Security.User.AccountClientName

                    Case Common.Bll.MergeCodes.PersonalPronoun.Name
                        ' The Where followed by Single throws when the animal is missing; an
                        ' animal without a sex ID takes the neutral pronoun.
                        Dim sexId As Integer = 0
                        Dim gender As String = String.Empty
                        Dim animal As tbl_Animal = Context.tbl_Animals.
                        Where(Function(a) a.col_ID = pDocument.col_AnimalID).
                        Single()

                        If ((animal IsNot Nothing) AndAlso (animal.col_AnimalSexID.HasValue)) Then
                            sexId = animal.col_AnimalSexID.Value
                        Else
                            Return Common.Resources.StringsRes.PersonalPronounIt
                        End If

                        Using afds As New Journal.Bll.AnimalSexDataSet
                            ' The dataset is filled before its sex checks are used, and it is
                            ' disposed when the branch returns.
                            afds.FillNotTranslatedOnlyOnceForSexChecks()

                            ' Neutered animals give "she" when female, "he" when male and "it"
                            ' otherwise. Non-neutered animals give "she" when female and otherwise
                            ' always "he", so they never receive "it".
                            If afds.IsNeutered(sexId) Then
                                If afds.IsFemale(sexId) Then ' female
                                    Return Common.Resources.StringsRes.PersonalPronounShe
                                ElseIf afds.IsMale(sexId) Then
                                    Return Common.Resources.StringsRes.PersonalPronounHe
                                Else
                                    Return Common.Resources.StringsRes.PersonalPronounIt
                                End If

                            Else
                                If afds.IsFemale(sexId) Then
                                    Return Common.Resources.StringsRes.PersonalPronounShe
                                Else
                                    Return Common.Resources.StringsRes.PersonalPronounHe
                                End If
                            End If
                        End Using

                    Case Common.Bll.MergeCodes.CustomerNo.Name
                        Dim jd As tbl_Customer = Context.tbl_Customers.Single(Function(j) j.col_ID = pDocument.col_CustomerID)
                        ' The customer number is converted to its default string form; Single
                        ' throws when the customer is missing.
                        Return jd.col_CustomerNumber.ToString

                    Case Common.Bll.MergeCodes.PersonalNo.Name  ' "personal_number",
                        Dim jd As tbl_Customer = Context.tbl_Customers.Single(Function(c) c.col_ID = pDocument.col_CustomerID)
                        Return jd.col_PersonalNumber

                    Case Else
                        ' Codes not handled above merge as an empty string rather than an error.
                        Return String.Empty
                End Select
            Catch ex As Exception
                ' Any failure in any branch, such as Single finding no row, a null association or
                ' a database error, is reported as the exception message escaped for RTF, and that
                ' message is inserted in place of the field.
                Return Common.Bll.MergeFieldsCleaner.GetRtfString(ex.Message)
            End Try
        End Function

    End Class

End Class
