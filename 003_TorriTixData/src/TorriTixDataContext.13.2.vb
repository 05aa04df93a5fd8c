' Finds the text that replaces one merge field in a rich-text template for a given journal record.
' A single private function switches on the merge code's name and queries the tables reached
' through Context: animals, species translations, customers, clinics, departments, contacts, users
' and time reservations. The rows found are those linked to the record's animal, user or
' department. It returns plain text for single values and RTF paragraph fragments for multi-line
' values. Missing data yields a bracketed, localized error text, and any exception becomes
' RTF-escaped message text instead of propagating to the caller.
Imports TorriTix.Common
Imports TorriTix.Common.Bll
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports Microsoft.VisualBasic.ApplicationServices


Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class RichTextTemplateContent

#Region " Property Fields "

#End Region

#Region " Private Methods "

        ''' <summary>
        ''' Matches pMergeCode.Name against the MergeCodes names, so two codes sharing a name would
        ''' resolve to whichever Case comes first. Every lookup starts from pRecord's foreign keys
        ''' or navigation properties.
        ''' </summary>
        Private Function GetActualMergeFieldValue(ByVal pMergeCode As MergeCode, ByVal pDocument As String, ByVal pRecord As tbl_Journal) As String

            ' The Try covers every branch, so a failed query or a null reference in any Case ends
            ' up in the Catch below.
            Try

                Select Case pMergeCode.Name

                    Case MergeCodes.AnimalName.Name
                        ' Single throws when no animal, or more than one, matches the record's
                        ' animal ID, and that exception is returned as text by the Catch.
                        Return (From a As tbl_Animal In Context.tbl_Animals Where a.col_ID = pRecord.col_AnimalID Select a).Single.col_Name

                    Case MergeCodes.AnimalSpecies.Name

                        ' The species ID is nullable, so an animal without a species takes the
                        ' bracketed error branch instead of failing the translation query.
                        Dim lAnimalSpeciesID As Integer? = (From a As tbl_Animal In Context.tbl_Animals Where a.col_ID = pRecord.col_AnimalID Select a).Single.col_AnimalSpeciesID

                        If lAnimalSpeciesID.HasValue Then

                            ' Only the translation in the current LookupSystem.LanguageCode is
                            ' accepted. If that language has no row, Single throws and the Catch
                            ' returns its message.
                            Return (From s As tbl_AnimalSpeciesTranslation In Context.tbl_AnimalSpeciesTranslations Where s.col_refID = lAnimalSpeciesID And s.col_LanguageCode = LookupSystem.LanguageCode Select s).Single.col_Species

                        Else
                            Return "[" + GetErrorResText(ErrorsResKeys.AnimalSpeciesIDNotAvailableError) + "]"
                        End If

                    Case Bll.MergeCodes.CurrentDate.Name
                        ' Formats the current local time as a short date through LookupSystem, so
                        ' the output follows that helper's culture settings.
                        Return LookupSystem.GetShortDateString(Now)

                    Case Bll.MergeCodes.NextTreatment.Name
                        'return the soonest summons in the future that is in the future
                        Dim lDate As IEnumerable(Of tbl_TimeReservation) = From t As tbl_TimeReservation In Context.tbl_TimeReservations _
                                            Where t.col_AnimalID = pRecord.col_AnimalID And t.col_Start >= Now Order By t.col_Start Select t

                        ' The reservations are sorted by start ascending, so First is the earliest
                        ' start at or after now. For starts on 1, 12 and 20 March with now on 10
                        ' March, this returns 12 March.
                        If lDate.Count > 0 Then
                            Return lDate.First.col_Start.ToString
                        End If

                        Return "[" + GetErrorResText(ErrorsResKeys.NoFutureTimeReservationExistsError) + "]"

                    Case Bll.MergeCodes.PreviousSummons.Name
                        'return the latest summons in the past
                        Dim lDate As IEnumerable(Of tbl_TimeReservation) = From t As tbl_TimeReservation In Context.tbl_TimeReservations _
                                            Where t.col_AnimalID = pRecord.col_AnimalID And t.col_Start < Now Order By t.col_Start Select t

                        ' The same ascending order is used here, so Last is the latest start
                        ' before now. For the same dates, this returns 1 March.
                        If lDate.Count > 0 Then
                            Return lDate.Last.col_Start.ToString
                        End If

                        Return "[" + GetErrorResText(ErrorsResKeys.PreviousSummonsNotExistsError) + "]"
                    Case Bll.MergeCodes.Signature.Name
                        Dim lUser As tbl_User = (From u In Context.tbl_Users Where u.col_ID = pRecord.col_UserID Select u).Single

                        Return lUser.col_Name

                    Case Bll.MergeCodes.CustomerName.Name
                        ' The customer is reached through the record's animal navigation property,
                        ' so a journal record without an animal fails here and the Catch handles
                        ' it.
                        Dim lCustomer As tbl_Customer = (From c In Context.tbl_Customers Where c.col_ID = pRecord.tbl_Animal.col_CustomerID Select c).Single
                        Return lCustomer.col_Customer

                    Case Bll.MergeCodes.CustomerAddress.Name
                        'return formatted customeraddress eg.: address(rtf) + zipcode(rtf) + city(rtf)
                        Dim lAddress As String = String.Empty

                        Dim lCustomer As tbl_Customer = (From c In Context.tbl_Customers Where c.col_ID = pRecord.tbl_Animal.col_CustomerID Select c).SingleOrDefault

                        If lCustomer IsNot Nothing Then
                            ' Each fragment closes the previous paragraph (\par), resets paragraph
                            ' and character formatting (\pard, \plain), left-aligns (\ql) with 192
                            ' twips of space after (\sa192) in font 1 and colour 0. The address
                            ' line is escaped through MergeFieldsCleaner.
                            lAddress = "\f1\par\pard\plain\ql\sa192{\f1\cf0" + MergeFieldsCleaner.GetRtfString(lCustomer.col_Address) + "}"
                            ' The zip/city paragraph is added only when the customer has a zip
                            ' code row. The city is RTF-escaped but the zip code is inserted as
                            ' stored.
                            If lCustomer.tbl_ZipCode IsNot Nothing Then lAddress += "\f1\par\pard\plain\ql\sa192{\f1\cf0" + lCustomer.tbl_ZipCode.col_ZipCode + " " + MergeFieldsCleaner.GetRtfString(lCustomer.tbl_ZipCode.col_City) + "}"

                        End If
                        Return lAddress

                    Case Bll.MergeCodes.ClinicAddress.Name
                        'return formatted clinicaddress eg.: address(rtf) + zipcode(rtf) + city(rtf)
                        Dim lAddress As String = String.Empty

                        ' The clinic comes from the record's department, and SingleOrDefault makes
                        ' a missing clinic return an empty string instead of an exception.
                        Dim lClinic As tbl_Clinic = (From c In Context.tbl_Clinics Where c.col_ID = pRecord.tbl_Department.col_ClinicID Select c).SingleOrDefault

                        If lClinic IsNot Nothing Then
                            lAddress = "\f1\par\pard\plain\ql\sa192{\f1\cf0" + MergeFieldsCleaner.GetRtfString(lClinic.col_Address) + "}"
                            If lClinic.tbl_ZipCode IsNot Nothing Then lAddress += "\f1\par\pard\plain\ql\sa192{\f1\cf0" + lClinic.tbl_ZipCode.col_ZipCode + " " + MergeFieldsCleaner.GetRtfString(lClinic.tbl_ZipCode.col_City) + "}"

                        End If
                        Return lAddress

                    Case Bll.MergeCodes.ClinicOpeningHours.Name
                        Dim lOpeningHours As String = String.Empty
                        Dim lClinic As tbl_Clinic = (From c In Context.tbl_Clinics Where c.col_ID = pRecord.tbl_Department.col_ClinicID Select c).SingleOrDefault
                        ' An empty string is returned when there is no clinic or no opening-time
                        ' text.
                        If lClinic Is Nothing OrElse lClinic.col_OpeningTime Is Nothing Then Return lOpeningHours
                        ' Each piece of the stored opening-time text becomes its own RTF
                        ' paragraph. For example, two stored lines give two paragraph fragments.
                        Dim lOpeningHoursArray() As String = lClinic.col_OpeningTime.Split(vbCrLf)
                        For Each lRow As String In lOpeningHoursArray
                            lOpeningHours += "\f1\par\pard\plain\ql\sa192{\f1\cf0" + MergeFieldsCleaner.GetRtfString(lRow) + "}"
                        Next
                        Return lOpeningHours

                    Case Bll.MergeCodes.ClinicContactInfo.Name
                        ' Only contacts whose receipt-visibility flag equals 1 are included. Each
                        ' becomes a "type: value" paragraph with both parts RTF-escaped.
                        Dim lContactInfos As IQueryable(Of tbl_ContactClinic) = (From c In Context.tbl_ContactClinics Where c.col_ClinicID = pRecord.tbl_Department.col_ClinicID And c.col_IsVisibleInReceipt = 1 Select c)
                        Dim lResultString As String = String.Empty
                        For Each clinicContact As tbl_ContactClinic In lContactInfos
                            lResultString += "\f1\par\pard\plain\ql\sa192{\f1\cf0" + MergeFieldsCleaner.GetRtfString(clinicContact.tbl_ContactType.LocalizedContactTypeName) + ": " + MergeFieldsCleaner.GetRtfString(clinicContact.col_ContactValue) + "}"
                        Next
                        Return lResultString

                    ' This code is recognised but always produces an empty string.
                    Case Bll.MergeCodes.ClinicCustomerPaymentAccount.Name
                        Return String.Empty

                    Case Bll.MergeCodes.DepartmentAddress.Name
                        'return formatted departmentaddress eg.: address(rtf) + zipcode(rtf) + city(rtf)
                        Dim lAddress As String = String.Empty

                        Dim lDepartment As tbl_Department = (From d In Context.tbl_Departments Where d.col_ID = pRecord.tbl_Department.col_ID Select d).SingleOrDefault

                        If lDepartment IsNot Nothing Then
                            ' The address and zip/city paragraphs are built in one expression. An
                            ' exception raised while reading the zip code row is handled by the
                            ' Catch like any other.
                            lAddress = "\f1\par\pard\plain\ql\sa192{\f1\cf0" + MergeFieldsCleaner.GetRtfString(lDepartment.col_Address) + "}" _
                                        + "\f1\par\pard\plain\ql\sa192{\f1\cf0" + lDepartment.tbl_ZipCode.col_ZipCode + " " + MergeFieldsCleaner.GetRtfString(lDepartment.tbl_ZipCode.col_City) + "}"

                        End If
                        Return lAddress

                    Case Bll.MergeCodes.DepartmentOpeningHours.Name
                        Dim lOpeningHours As String = String.Empty
                        ' The department is looked up by the record's department ID. If none is
                        ' found, reading col_OpeningTime throws and the Catch returns the message.
                        Dim lDepartment As String = (From d In Context.tbl_Departments Where d.col_ID = pRecord.col_DepartmentID Select d).SingleOrDefault.col_OpeningTime
                        Dim lOpeningHoursArray() As String = lDepartment.Split(vbCrLf)
                        For Each lRow As String In lOpeningHoursArray
                            lOpeningHours += "\f1\par\pard\plain\ql\sa192{\f1\cf0" + MergeFieldsCleaner.GetRtfString(lRow) + "}"
                        Next
                        Return lOpeningHours

                    Case Bll.MergeCodes.DepartmentContactInfo.Name
                        ' Same pattern as the clinic contacts, but filtered on the record's
                        ' department ID.
                        Dim lContactInfos As IQueryable(Of tbl_ContactDepartment) = (From c In Context.tbl_ContactDepartments Where c.col_DepartmentID = pRecord.col_DepartmentID And c.col_IsVisibleInReceipt = 1 Select c)
                        Dim lResultString As String = String.Empty
                        For Each clinicContact As tbl_ContactDepartment In lContactInfos
                            lResultString += "\f1\par\pard\plain\ql\sa192{\f1\cf0" + MergeFieldsCleaner.GetRtfString(clinicContact.tbl_ContactType.LocalizedContactTypeName) + ": " + MergeFieldsCleaner.GetRtfString(clinicContact.col_ContactValue) + "}"
                        Next
                        Return lResultString
                    Case Else
                        ' Any merge code not listed above resolves to an empty string, so the
                        ' field simply disappears from the document.
                        Return String.Empty

                End Select
            Catch ex As Exception
                ' The exception message is RTF-escaped and returned as the field's value, so the
                ' caller always gets a string and the failure shows up inside the merged document.
                Return MergeFieldsCleaner.GetRtfString(ex.Message)
            End Try

        End Function

#End Region

#Region " Public Methods "
#End Region

    End Class

End Class
