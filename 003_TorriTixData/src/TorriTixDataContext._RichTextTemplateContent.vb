' Resolves one merge code of a rich-text template into the text that replaces it. It reads from
' the department, account client, customer, animal and user passed in, and queries Context for
' reservations, clinics, contacts and bank accounts. The function switches on the merge code's
' name. Many branches return plain text, while the address, opening-hours and contact branches
' return RTF fragments made of brace groups joined by \line, so multi-line values keep their
' lines. Several missing inputs give an empty string, and any exception raised inside the Select
' is returned as the escaped exception message instead of propagating.
Imports TorriTix.Common.Bll

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class RichTextTemplateContent
        ''' <summary>
        ''' Matching is by the merge code's Name string against the Name of each known MergeCodes
        ''' entry, so two codes sharing a name would take the first matching Case. pShowRercipient
        ''' only affects the customer name and address branches, letting a caller blank out the
        ''' recipient block while still filling the rest of the template.
        ''' </summary>
        Private Function GetActualMergeFieldValue(ByVal pMergeCode As TorriTix.Common.Bll.MergeCode, ByVal pDocument As String, ByVal pDepartment As tbl_Department, ByVal pAccountClient As tbl_AccountClient, ByVal pCustomer As tbl_Customer, ByVal pAnimal As tbl_Animal, ByVal pUser As tbl_User, ByVal pReportTitle As String, Optional ByVal pShowRercipient As Boolean = True) As String
            Dim value As String

            ' The whole Select sits inside this Try, so a failure in any branch ends up in the
            ' Catch below instead of breaking the merge of the entire document.
            Try
                Select Case pMergeCode.Name
                    Case MergeCodes.AnimalName.Name
                        If pAnimal IsNot Nothing Then
                            value = pAnimal.col_Name
                        Else
                            value = String.Empty
                        End If

                    Case MergeCodes.AnimalSpecies.Name
                        If pAnimal IsNot Nothing Then
                            ' The species text comes through the animal's related species row, not
                            ' from a column on the animal itself.
                            value = pAnimal.tbl_AnimalSpecy.col_LocalizedSpecies
                        Else
                            value = String.Empty
                        End If

                    Case MergeCodes.CurrentDate.Name
                        value = LookupSystem.GetShortDateString(Now())

                    Case MergeCodes.NextTreatment.Name
                        ' This keeps reservations for this animal starting now or later and sorts
                        ' them by start ascending, so First below is the earliest upcoming one.
                        Dim lTimeReservation = Context.tbl_TimeReservations.Where(Function(t) t.tbl_Animal Is pAnimal And t.col_Start >= Now).OrderBy(Function(t) t.col_Start).Select(Function(t) t)

                        ' Count runs as its own query, and First then reads the sequence again.
                        If lTimeReservation.Count > 0 Then
                            value = lTimeReservation.First.col_Start.ToString

                        Else
                            value = "[" & LanguageLib.GetErrorResText(ErrorsResKeys.NoPrebookedTimeToFind) & "]"
                        End If

                    Case MergeCodes.PreviousSummons.Name
                        ' Sorting is ascending here as well, so the most recent past reservation
                        ' is the last element.
                        Dim lTimeReservation = Context.tbl_TimeReservations.Where(Function(t) t.tbl_Animal Is pAnimal And t.col_Start < Now).OrderBy(Function(t) t.col_Start).Select(Function(t) t)

                        If lTimeReservation.Count > 0 Then
                            ' AsEnumerable moves Last into memory, because LINQ to SQL cannot
                            ' translate Last into a database query.
                            value = lTimeReservation.AsEnumerable().Last.col_Start.ToString

                        Else
                            value = "[" & LanguageLib.GetErrorResText(ErrorsResKeys.NoPreviousTreatments) & "]"
                        End If

                    Case MergeCodes.Signature.Name
                        If pUser IsNot Nothing Then
                            value = pUser.col_Name
                        Else
                            value = String.Empty
                        End If

                    ' With the recipient shown, an explicit customer wins over the animal's owner.
                    ' Only when both are Nothing is the name empty.
                    Case MergeCodes.CustomerName.Name
                        If pShowRercipient = True Then
                            If pCustomer IsNot Nothing Then
                                value = pCustomer.col_Customer

                            ElseIf pAnimal IsNot Nothing Then
                                value = pAnimal.tbl_Customer.col_Customer

                            Else
                                value = String.Empty
                            End If
                        Else
                            value = String.Empty
                        End If

                    Case MergeCodes.CustomerAddress.Name
                        If pShowRercipient = True Then
                            If pCustomer IsNot Nothing Then
                                Dim lCustomerAddress As String = String.Empty

                                ' The result has the shape {address}\line{zip city}. For example,
                                ' address "Main St 1", zip "1234" and city "Town" give {Main St
                                ' 1}\line{1234 Town}. Without a zip code row, only the first group
                                ' is produced.
                                lCustomerAddress = "{" & MergeFieldsCleaner.GetRtfString(pCustomer.col_Address) & "}"
                                ' The zip code is inserted as is, while the address and city go
                                ' through GetRtfString.
                                If pCustomer.tbl_ZipCode IsNot Nothing Then lCustomerAddress = lCustomerAddress & "\line{" & pCustomer.tbl_ZipCode.col_ZipCode & " " & MergeFieldsCleaner.GetRtfString(pCustomer.tbl_ZipCode.col_City) & "}"

                                value = lCustomerAddress

                            ElseIf pAnimal IsNot Nothing Then
                                Dim lCustomerAddress As String = String.Empty
                                ' The owner is reached through the animal, so this mirrors the
                                ' branch above using the animal's customer row.
                                Dim lCustomer = pAnimal.tbl_Customer
                                lCustomerAddress = "{" & MergeFieldsCleaner.GetRtfString(lCustomer.col_Address) & "}"
                                If lCustomer.tbl_ZipCode IsNot Nothing Then lCustomerAddress = lCustomerAddress & "\line{" & lCustomer.tbl_ZipCode.col_ZipCode & " " & MergeFieldsCleaner.GetRtfString(lCustomer.tbl_ZipCode.col_City) & "}"

                                value = lCustomerAddress

                            Else
                                value = String.Empty
                            End If

                        Else
                            value = String.Empty

                        End If

                    Case MergeCodes.ClinicAddress.Name
                        Dim lClinicAddress As String = String.Empty

                        ' The clinic is looked up by the department's clinic ID. SingleOrDefault
                        ' gives Nothing when no clinic matches, which leaves the address empty.
                        Dim lClinic = (From c In Context.tbl_Clinics Where c.col_ID = pDepartment.col_ClinicID Select c).SingleOrDefault

                        If lClinic IsNot Nothing Then
                            lClinicAddress = "{" & MergeFieldsCleaner.GetRtfString(lClinic.col_Address) & "}"
                            If lClinic.tbl_ZipCode IsNot Nothing Then lClinicAddress = lClinicAddress & "\line{" & lClinic.tbl_ZipCode.col_ZipCode & " " & MergeFieldsCleaner.GetRtfString(lClinic.tbl_ZipCode.col_City) & "}"
                        End If

                        value = lClinicAddress

                    Case MergeCodes.ClinicOpeningHours.Name
                        Dim lClinicOpeningHours As String = String.Empty
                        Dim lClinic = (From c In Context.tbl_Clinics Where c.col_ID = pDepartment.col_ClinicID Select c).SingleOrDefault
                        If lClinic IsNot Nothing AndAlso lClinic.col_OpeningTime IsNot Nothing Then
                            Dim lTmpOpeningHours = lClinic.col_OpeningTime
                            ' The stored text is split on carriage return only, one piece per
                            ' line. For example, "Mon-Fri 8-16", CR, "Sat 10-14" becomes {Mon-Fri
                            ' 8-16}\line{Sat 10-14}.
                            Dim lOpeningHours As String() = lTmpOpeningHours.Split(ControlChars.Cr)

                            For i As Integer = 0 To lOpeningHours.Count - 1
                                ' Only pieces after the first get a \line, so the fragment never
                                ' starts with a blank line.
                                If i > 0 Then
                                    lClinicOpeningHours = lClinicOpeningHours & "\line{"
                                Else
                                    lClinicOpeningHours = lClinicOpeningHours & "{"
                                End If

                                lClinicOpeningHours = lClinicOpeningHours & MergeFieldsCleaner.GetRtfString(lOpeningHours(i)) & "}"
                            Next
                        End If

                        value = lClinicOpeningHours

                    Case MergeCodes.ClinicContactInfo.Name
                        Dim lContactCounter As Integer = 0

                        ' The filter keeps contacts flagged as visible in receipts that belong to
                        ' the department's clinic.
                        Dim lClinicContacts = (From c In Context.tbl_ContactClinics Where c.col_IsVisibleInReceipt = 1 AndAlso c.col_ClinicID = pDepartment.col_ClinicID Select c)

                        Dim lClinicContactInfo As String = String.Empty
                        ' Entries come from the clinic's contacts visible in receipts, and each one, the
                        ' first included, is preceded by a line break.
                        For Each cc In lClinicContacts
                            lClinicContactInfo = lClinicContactInfo & "\line{"
                            ' Each entry reads "type: value", with the localized contact type name
                            ' before the colon.
                            lClinicContactInfo = lClinicContactInfo & MergeFieldsCleaner.GetRtfString(cc.tbl_ContactType.LocalizedContactTypeName) & ": " & MergeFieldsCleaner.GetRtfString(cc.col_ContactValue) & "}"

                            lContactCounter = lContactCounter + 1
                        Next

                        value = lClinicContactInfo

                    Case MergeCodes.ClinicCustomerPaymentAccount.Name
                        If pAccountClient IsNot Nothing Then
                            ' Only an account marked as default for this account client is used.
                            ' FirstOrDefault takes the first one if several are marked, and gives
                            ' Nothing, and so an empty value, if none is.
                            Dim lAccount = (From b In Context.tbl_AccountClientBankAccounts Where b.tbl_AccountClient Is pAccountClient AndAlso b.col_IsDefaultAccount = 1 Select b).FirstOrDefault
                            If lAccount IsNot Nothing Then
                                value = lAccount.col_GiroNo
                            Else
                                value = String.Empty
                            End If
                        Else
                            value = String.Empty
                        End If

                    Case MergeCodes.DepartmentAddress.Name
                        Dim lDepartmentAddress As String = String.Empty
                        ' The department is reloaded through Context by its ID instead of using
                        ' the passed object's columns directly.
                        Dim lDepartment = (From d In Context.tbl_Departments Where d.col_ID = pDepartment.col_ID Select d).SingleOrDefault

                        If lDepartment IsNot Nothing Then
                            ' A nonzero flag means the department shows its clinic's address.
                            ' Otherwise its own address and zip code are used.
                            If lDepartment.col_IsUsingAddressFromClinic <> 0 Then
                                Dim lClinic = (From c In Context.tbl_Clinics Where c.col_ID = pDepartment.col_ClinicID Select c).SingleOrDefault

                                If lClinic IsNot Nothing Then
                                    ' The braces are closed in steps here, but the output has the
                                    ' same {address}\line{zip city} shape as the customer and
                                    ' clinic branches.
                                    lDepartmentAddress = "{" & MergeFieldsCleaner.GetRtfString(lClinic.col_Address)

                                    If lClinic.tbl_ZipCode IsNot Nothing Then
                                        lDepartmentAddress = lDepartmentAddress & "}\line{" & lClinic.tbl_ZipCode.col_ZipCode & " " & MergeFieldsCleaner.GetRtfString(lClinic.tbl_ZipCode.col_City)
                                    End If

                                    lDepartmentAddress = lDepartmentAddress & "}"
                                End If
                            Else
                                lDepartmentAddress = "{" & MergeFieldsCleaner.GetRtfString(lDepartment.col_Address)

                                If lDepartment.tbl_ZipCode IsNot Nothing Then
                                    lDepartmentAddress = lDepartmentAddress & "}\line{" & lDepartment.tbl_ZipCode.col_ZipCode & " " & MergeFieldsCleaner.GetRtfString(lDepartment.tbl_ZipCode.col_City)
                                End If

                                lDepartmentAddress = lDepartmentAddress & "}"
                            End If
                        End If

                        value = lDepartmentAddress

                    Case MergeCodes.DepartmentOpeningHours.Name
                        Dim lOpeningHour As String = String.Empty

                        ' Unlike the clinic branch, there is no check for Nothing here. A missing
                        ' opening time raises an exception that the Catch turns into message text.
                        Dim lTmpOpeningHours = pDepartment.col_OpeningTime
                        Dim lOpeningHours As String() = lTmpOpeningHours.Split(ControlChars.Cr)

                        For i As Integer = 0 To lOpeningHours.Count - 1
                            If i > 0 Then
                                lOpeningHour = lOpeningHour & "\line{"
                            Else
                                lOpeningHour = lOpeningHour & "{"
                            End If

                            lOpeningHour = lOpeningHour & MergeFieldsCleaner.GetRtfString(lOpeningHours(i)) & "}"
                        Next

                        value = lOpeningHour

                    Case MergeCodes.DepartmentContactInfo.Name

                        Dim lDepartmentContactInfo As String = String.Empty
                        Dim lContactCounter As Integer = 0

                        ' Contacts come straight from the department's related rows, with no
                        ' visibility filter.
                        For Each cc In pDepartment.tbl_ContactDepartments
                            ' The counter decides the separator: the first entry opens with a
                            ' plain brace and later ones with \line. So, unlike the clinic
                            ' contacts, there is no leading line break.
                            If lContactCounter > 0 Then
                                lDepartmentContactInfo = lDepartmentContactInfo & "\line{"
                            Else
                                lDepartmentContactInfo = lDepartmentContactInfo & "{"
                            End If

                            lDepartmentContactInfo = lDepartmentContactInfo & MergeFieldsCleaner.GetRtfString(cc.tbl_ContactType.LocalizedContactTypeName) & ": " & MergeFieldsCleaner.GetRtfString(cc.col_ContactValue) & "}"
                            lContactCounter = lContactCounter + 1
                        Next

                        value = lDepartmentContactInfo

                    Case MergeCodes.CurrentUser.Name
                        ' The name comes from the current security user, not from the pUser
                        ' argument that the Signature branch uses.
                        value = MergeFieldsCleaner.GetRtfString(Torritix.Security.User.UserName)

                    Case MergeCodes.ReportTitle.Name
                        value = MergeFieldsCleaner.GetRtfString(pReportTitle)

                    Case MergeCodes.OrganizationNumber.Name
                        ' The organization number is read from pAccountClient without a Nothing
                        ' check. With no account client, the resulting exception becomes the
                        ' returned text via the Catch.
                        value = MergeFieldsCleaner.GetRtfString(pAccountClient.col_OrgNo)

                    Case Else
                        ' Codes not handled here resolve to an empty string, so unknown merge
                        ' fields disappear from the output.
                        value = String.Empty
                End Select

            Catch ex As Exception
                ' The exception message is escaped and then returned as the field value, so the
                ' error shows up in the document in place of the merge field.
                value = MergeFieldsCleaner.GetRtfString(ex.Message)

            End Try

            Return value

        End Function


    End Class
End Class
