' Turns one merge code plus a journal record into the text that replaces that code in a rich-text
' template. The text is often a ready-made RTF fragment. GetActualMergeFieldValue chooses a branch
' by the merge code's Name. Each branch reads animals, customers, clinics, departments,
' appointments, contacts or diagnoses through Context, reads users through DataCache, or reads the
' current security user. Multi-line values are built as a run of RTF paragraph groups, and each
' stored text passes through MergeFieldsCleaner.GetRtfString before it is embedded. Any exception
' is caught and its message is returned as the field value, so a failed lookup appears in the
' merged document instead of stopping the merge.
Imports System.Data.Linq
Imports Torritix.Common.Bll

Imports System.Linq
Imports System.Data.Linq.SqlClient
Imports Torritix.Interop
Imports Torritix.Utility
Imports Torritix.AppConfig
Imports Torritix.Common.Resources




Partial Public Class TorriTixDataContext
  Inherits DataContext


  Partial Public NotInheritable Class RichTextTemplateContent
    Implements IDisposable

#Region "File functions"
   
    ''' <summary>
    ''' Returns the replacement for one merge code, and String.Empty for names it does not handle;
    ''' pDocument is not read in the shown code.
    ''' </summary>
    Private Function GetActualMergeFieldValue(ByVal pMergeCode As MergeCode, ByVal pDocument As String, ByVal pRecord As tbl_Journal) As String
        Try
            Select Case pMergeCode.Name
                Case MergeCodes.AnimalName.Name
                    ' Single throws when the animal id matches no row or more than one, and the
                    ' Catch then returns the exception message as the field text.
                    Return (From a In Context.tbl_Animals Where a.col_ID = pRecord.col_AnimalID Select a).Single.col_Name

                Case MergeCodes.AnimalSpecies.Name
                    Dim lAnimalSpecId As Int32? = (From a In Context.tbl_Animals Where a.col_ID = pRecord.col_AnimalID Select a).Single.col_AnimalSpeciesID
                    ' The species id is nullable and is passed to the translation lookup as it is,
                    ' even when it holds no value.
                    Return Translations.Instance.Species.GetValue(lAnimalSpecId)

                Case MergeCodes.CurrentDate.Name
                    ' Only CurrentDate is formatted by the enterprise country code; the
                    ' appointment dates below use plain ToString and so follow the current
                    ' culture.
                    Return Date.Now.ToShortDateUsingCountryFormat(Settings.Enterprise.CountryCode)
                Case MergeCodes.NextTreatment.Name
                    'Using standrardappointments instead of treatments
                    Dim lNextAppointment = Context.ExecuteQuery(Of tbl_RosterAppointment)("SELECT  * FROM  tbl_RosterAppointments WHERE CAST(col_AnimalID  AS XML).value('(/Animals/Animal/@AnimalID)[1]', 'int') = {0} AND col_Deleted = 0 AND col_StartDate > {1} ORDER BY col_StartDate ASC", pRecord.col_AnimalID, Today).FirstOrDefault

                    ' The query returns the earliest non-deleted appointment after today whose first AnimalID
                    ' in the XML column matches. It is shown only when it starts after today.
                    If (Not lNextAppointment Is Nothing AndAlso lNextAppointment.col_StartDate > Today) Then
                        ' The query already filters on col_StartDate > Today, so this check
                        ' repeats that filter; FirstOrDefault gives Nothing when no future
                        ' appointment exists.
                        Return lNextAppointment.col_StartDate.ToString
                    Else
                        Return "[" & ErrorsRes.NoAppointmentsScheduled & "]"
                    End If

                Case MergeCodes.PreviousSummons.Name
                    ' Visits of this animal whose appointment began before Now, newest first;
                    ' Count and First each run the query separately.
                    Dim lLastAppointment = From t In Context.tbl_AppointmentVisits Where t.col_AnimalID = pRecord.col_AnimalID AndAlso t.tbl_RosterAppointment.col_StartDate < Now Order By t.tbl_RosterAppointment.col_StartDate Descending

                    If (lLastAppointment.Count > 0) Then
                        Return lLastAppointment.First.tbl_RosterAppointment.col_StartDate.ToString
                    Else
                        Return "[" & ErrorsRes.NoPreviousAppointments & "]"
                    End If

                Case MergeCodes.Signature.Name
                    ' Single over the cached user list throws when the record's user id is not
                    ' cached, which leads to the exception-message result.
                    Dim lUser = DataCache.GetUsers.Where(Function(u) u.col_ID = pRecord.col_UserId).Select(Function(u) u).Single
                    Return lUser.col_Name.Proper

                Case MergeCodes.CustomerName.Name
                    ' The customer is found through the record's animal, so pRecord.tbl_Animal
                    ' must resolve.
                    Dim lCustomer = (From c In Context.tbl_Customers Where c.col_ID = pRecord.tbl_Animal.col_CustomerID Select c).Single
                    Return lCustomer.col_Customer.Proper

                Case MergeCodes.CustomerAddress.Name
                    Dim lContent = String.Empty
                    Dim l = (From c In Context.tbl_Customers Where c.col_ID = pRecord.tbl_Animal.col_CustomerID Select c).SingleOrDefault
                    If (Not l Is Nothing) Then
                        ' The address and the zip/city are in one paragraph split by \line, and
                        ' the city is passed through Proper; ClinicAddress below starts a new
                        ' paragraph for zip/city and leaves the city as stored.
                        lContent = "\f1\par\pard\plain\ql\sa192{\f1\cf0" & MergeFieldsCleaner.GetRtfString(l.col_Address) & "}"
                        If Not l.tbl_ZipCode Is Nothing Then lContent &= "\line{" & l.tbl_ZipCode.col_ZipCode & " " & MergeFieldsCleaner.GetRtfString(l.tbl_ZipCode.col_City.Proper) & "}"
                    End If
                    Return lContent

                Case MergeCodes.ClinicAddress.Name
                    Dim lContent = String.Empty
                    ' SingleOrDefault returns Nothing for an unknown clinic, and the field is then
                    ' an empty string.
                    Dim l = (From c In Context.tbl_Clinics Where c.col_ID = pRecord.tbl_Department.col_ClinicID Select c).SingleOrDefault
                    If (Not l Is Nothing) Then
                        lContent = "\f1\par\pard\plain\ql\sa192{\f1\cf0" & MergeFieldsCleaner.GetRtfString(l.col_Address) & "}"
                        If Not l.tbl_ZipCode Is Nothing Then lContent &= "\f1\par\pard\plain\ql\sa192{\f1\cf0" & l.tbl_ZipCode.col_ZipCode & " " & MergeFieldsCleaner.GetRtfString(l.tbl_ZipCode.col_City) & "}"
                    End If

                    Return lContent

                Case MergeCodes.ClinicOpeningHours.Name
                    Dim lContent = String.Empty
                    Dim lOpeningHours = (From c In Context.tbl_Clinics Where c.col_ID = pRecord.tbl_Department.col_ClinicID Select c.col_OpeningTime).SingleOrDefault
                    If lOpeningHours Is Nothing Then Return lContent
                    ' The text is split on carriage return only, so "Mon 8-16" & Cr & "Tue 8-16"
                    ' becomes two paragraphs; a line feed after a Cr stays at the start of the
                    ' next piece.
                    Dim lOpeningHoursList = lOpeningHours.Split(ControlChars.Cr)
                    For Each lLine In lOpeningHoursList
                        lContent &= "\f1\par\pard\plain\ql\sa192{\f1\cf0" & MergeFieldsCleaner.GetRtfString(lLine) & "}"
                    Next
                    Return lContent

                Case MergeCodes.ClinicContactInfo.Name
                    ' This takes the record's clinic contact rows flagged visible in receipt. Each row
                    ' becomes a "type: value" paragraph.
                    Dim lContacts = From c In Context.tbl_ContactClinics Where c.col_ClinicID = pRecord.tbl_Department.col_ClinicID AndAlso c.col_IsVisibleInReceipt = 1 Select c
                    ' Each row is emitted as a "type: value" paragraph, so for example phone and
                    ' e-mail rows give two paragraphs, and no matching rows give an empty string.
                    Dim lContent = String.Empty
                    For Each lContact In lContacts
                        lContent &= "\f1\par\pard\plain\ql\sa192{\f1\cf0" & MergeFieldsCleaner.GetRtfString(lContact.tbl_ContactType.col_LocalizedValue) & ": " & MergeFieldsCleaner.GetRtfString(lContact.col_ContactValue) & "}"
                    Next
                    Return lContent

                Case MergeCodes.ClinicCustomerPaymentAccount.Name
                    ' This code is recognised but always merges as empty text.
                    Return String.Empty

                Case MergeCodes.DepartmentAddress.Name
                    Dim lContent = String.Empty
                    Dim l = (From d In Context.tbl_Departments Where d.col_ID = pRecord.tbl_Department.col_ID Select d).SingleOrDefault
                    If (Not l Is Nothing) Then
                        ' Address and zip/city are written as two separate paragraphs; zip code
                        ' and city are read with no check for a missing zip row.
                        lContent = "\f1\par\pard\plain\ql\sa192{\f1\cf0" & MergeFieldsCleaner.GetRtfString(l.col_Address) & "}" & "\f1\par\pard\plain\ql\sa192{\f1\cf0" & l.tbl_ZipCode.col_ZipCode & " " & MergeFieldsCleaner.GetRtfString(l.tbl_ZipCode.col_City) & "}"
                    End If
                    Return lContent

                Case MergeCodes.DepartmentOpeningHours.Name
                    Dim lContent = String.Empty
                    ' The department is looked up by the record's col_DepartmentID, whereas
                    ' DepartmentAddress goes through the tbl_Department association.
                    Dim lOpeningHours = (From d In Context.tbl_Departments Where d.col_ID = pRecord.col_DepartmentID Select d).SingleOrDefault.col_OpeningTime
                    Dim lOpeningHoursList = lOpeningHours.Split(ControlChars.Cr)
                    For Each lLine In lOpeningHoursList
                        lContent &= "\f1\par\pard\plain\ql\sa192{\f1\cf0" & MergeFieldsCleaner.GetRtfString(lLine) & "}"
                    Next
                    Return lContent

                Case MergeCodes.DepartmentContactInfo.Name
                    ' Only contact rows flagged visible in receipt are used, as in the clinic
                    ' branch.
                    Dim lContacts = From c In Context.tbl_ContactDepartments Where c.col_DepartmentID = pRecord.col_DepartmentID AndAlso c.col_IsVisibleInReceipt = 1 Select c
                    Dim lContent = String.Empty
                    For Each lContact In lContacts
                        lContent &= "\f1\par\pard\plain\ql\sa192{\f1\cf0" & MergeFieldsCleaner.GetRtfString(lContact.tbl_ContactType.col_LocalizedValue) & ": " & MergeFieldsCleaner.GetRtfString(lContact.col_ContactValue) & "}"
                    Next
                    Return lContent

                Case MergeCodes.JournalNo.Name
                    ' Sweden gives "PatientId/PatientVisit". Denmark gives "Jnr-year-number".
                    ' Every other country uses the record's prefix, so prefix "K", year 24 and
                    ' number 105 give "K-24-105".
                    If Settings.Enterprise.CountryCode = "se" Then
                        Return pRecord.col_PatientId & "/" & pRecord.col_PatientVisit
                    Else
                        Return (IIf(Settings.Enterprise.CountryCode = "dk", "Jnr", pRecord.col_JournalPrefix) & "-" & pRecord.col_JournalYear & "-" & pRecord.col_JournalNo)
                    End If

                Case MergeCodes.ClinicName.Name
                    ' Taken from the logged-in user, not from the record.
                    Return Security.User.ClinicName

                Case MergeCodes.OtherPayer.Name
                    ' The name comes from the tbl_Customer1 association, and If() turns a Nothing
                    ' name into an empty string.
                    If pRecord.tbl_Animal.col_PaymentByCustomerID.HasValue Then
                        Return If((From a In Context.tbl_Animals Where a.col_ID = pRecord.col_AnimalID Select a).Single.tbl_Customer1.col_Customer, String.Empty)
                    Else
                        Return ""
                    End If

                Case MergeCodes.OtherRegisterNumber.Name
                    Return (From a In Context.tbl_Animals Where a.col_ID = pRecord.col_AnimalID Select a).Single.col_RegNo.Proper

                Case MergeCodes.AnimalIDNumber.Name
                    Dim lResult = (From a In Context.tbl_Animals Where a.col_ID = pRecord.col_AnimalID Select a).Single.col_IDChipNo
                    ' In VB, a Nothing string compares equal to String.Empty, so both a missing
                    ' and an empty chip number give "N/A".
                    If lResult <> String.Empty Then
                        Return lResult
                    Else
                        Return "N/A"
                    End If


                Case MergeCodes.DepartmentName.Name
                    Dim l = (From d In Context.tbl_Departments Where d.col_ID = pRecord.tbl_Department.col_ID Select d).SingleOrDefault
                    If (Not l Is Nothing) Then
                        Return l.col_Department.Proper
                    Else
                        Return String.Empty
                    End If

                Case MergeCodes.ResponsibleVet.Name
                    ' FirstOrDefault lets a record without a responsible user merge as empty;
                    ' unlike Signature, the name is not passed through Proper.
                    Dim lUser = DataCache.GetUsers.Where(Function(u) u.col_ID = pRecord.col_ResponsibleUserId).FirstOrDefault
                    If Not lUser Is Nothing Then
                        Return lUser.col_Name
                    Else
                        Return String.Empty
                    End If

                Case MergeCodes.CustomerType.Name
                    Dim lContent = String.Empty
                    Dim lCustomer = (From c In Context.tbl_Customers Where c.col_ID = pRecord.tbl_Animal.col_CustomerID Select c).SingleOrDefault
                    ' The customer type id is translated to display text before Proper is applied.
                    Return Translations.Instance.CustomerTypes.GetValue(lCustomer.col_CustomerTypeID).Proper

                Case MergeCodes.Diagnosis.Name
                    Dim lDiagnosis = (From d In Context.tbl_JournalDiagnosis Where d.col_JournalID = pRecord.col_ID Select d)
                    Dim lContent = String.Empty
                    ' Diagnoses are written as plain text with no paragraph markup, so two rows
                    ' give "A1, Otitis;B2, Fracture;" on one line.
                    For Each lLine In lDiagnosis
                        lContent &= MergeFieldsCleaner.GetRtfString(lLine.col_Code) & ", " & MergeFieldsCleaner.GetRtfString(lLine.col_SkilledDiagnosis) & ";"
                    Next
                    Return lContent

                Case MergeCodes.OtherContacts.Name
                    ' All contacts of the animal's customer are included, with no
                    ' visible-in-receipt filter.
                    Dim lContacts = From c In Context.tbl_ContactCustomers Where c.col_CustomerID = pRecord.tbl_Animal.col_CustomerID Select c
                    Dim lContent = String.Empty
                    For Each lContact In lContacts
                        lContent &= "\f1\par\pard\plain\ql\sa192{\f1\cf0" & MergeFieldsCleaner.GetRtfString(lContact.tbl_ContactType.col_LocalizedValue) & ": " & MergeFieldsCleaner.GetRtfString(lContact.col_ContactValue) & "}"
                    Next
                    Return lContent

                Case MergeCodes.JournalTextLastVisit.Name
                    Dim lContent As String = String.Empty
                    Dim lReturn As String = string.Empty
                    Dim lMainWindow As iMDIParent = Nothing
                    ' The RTF of the record comes from an open form named "Main" that implements
                    ' iMDIParent; when no such form exists, lContent stays empty and the loop
                    ' below produces nothing.
                    If Windows.Forms.Application.OpenForms.Count > 0 Then
                        If TypeOf Windows.Forms.Application.OpenForms.Item("Main") Is iMDIParent Then
                            lMainWindow = CType(Windows.Forms.Application.OpenForms.Item("Main"), iMDIParent)
                        End If
                    End If

                    If Not lMainWindow Is Nothing Then
                        lContent = lMainWindow.GetMedicalRecordContentForMergeCodes(pRecord.col_ID)
                    End If

                    ' The RichTextBox converts the RTF into plain lines, and each line is then
                    ' rebuilt as its own paragraph; the Using block disposes the control
                    ' afterwards.
                    Using lRichtTextBox As New Windows.Forms.RichTextBox()
                        lRichtTextBox.Rtf = lContent
                        For Each lLine In lRichtTextBox.Lines
                            lReturn &= "\f1\par\pard\plain\ql\sa192{\f1\cf0 " & MergeFieldsCleaner.GetRtfString(lLine) & "}"
                        Next
                    End Using

                    Return lReturn

                Case MergeCodes.AccountUnitName.Name
                    Return Security.User.AccountClientName

                Case MergeCodes.PersonalPronoun.Name
                    Dim e As Integer = 0
                    Dim value As String = String.Empty

                    ' An animal with no sex id always gets the neutral pronoun.
                    If pRecord.tbl_Animal.col_AnimalSexID.HasValue Then
                        e = pRecord.tbl_Animal.col_AnimalSexID.Value
                    Else
                        Return StringsRes.PersonalPronounIt
                    End If

                    Using ds As New Journal.Bll.AnimalSexDataSet
                        ' The data set is filled with the untranslated sex values that the
                        ' IsNeutered, IsFemale and IsMale checks use.
                        ds.FillNotTranslatedOnlyOnceForSexChecks()

                        ' A neutered animal that is neither female nor male gets "it". A
                        ' non-neutered animal that is not female gets "he", even when it is not
                        ' marked male.
                        If ds.IsNeutered(e) Then
                            If ds.IsFemale(e) Then
                                Return StringsRes.PersonalPronounShe
                            ElseIf ds.IsMale(e) Then
                                Return StringsRes.PersonalPronounHe
                            Else
                                Return StringsRes.PersonalPronounIt
                            End If
                        Else
                            If ds.IsFemale(e) Then
                                Return StringsRes.PersonalPronounShe
                            Else
                                Return StringsRes.PersonalPronounHe
                            End If
                        End If
                    End Using

                Case MergeCodes.CustomerOrgNo.Name
                    ' Single throws when the customer is missing, and the Catch then supplies the
                    ' exception message.
                    Return (From c In Context.tbl_Customers Where c.col_ID = pRecord.tbl_Animal.col_CustomerID Select c).Single.col_OrgNumber.Proper

                Case MergeCodes.PersonalNo.Name
                    Return (From c In Context.tbl_Customers Where c.col_ID = pRecord.tbl_Animal.col_CustomerID Select c).Single.col_PersonalNumber.Proper
                Case Else
                    Return String.Empty
            End Select
        Catch ex As Exception
            ' The exception message is escaped for RTF so it can be embedded in the template in
            ' place of the field.
            Return MergeFieldsCleaner.GetRtfString(ex.Message)
        End Try
    End Function

#End Region


    End Class


  End Class
