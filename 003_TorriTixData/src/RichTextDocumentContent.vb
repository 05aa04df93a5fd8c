' Resolves a merge code for an RTF document into the text that replaces it, by matching the code's
' Name against the known merge codes and querying the context's tables. Lookups are keyed by the
' document's animal, customer, user and department ids, and the clinic is reached through the
' document's department. Simple codes return plain strings. Address, opening-hours and contact
' codes instead build a run of RTF paragraphs, and most of their text goes through GetRtfString.
' An unknown code yields an empty string, and an exception from any lookup is caught and its
' message becomes the field text.
Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class RichTextDocumentContent
        Private Function GetActualMergeFieldValue(ByVal pMergeCode As Common.Bll.MergeCode, ByVal pDocument As tbl_RTFDocumentMetaData) As String
            Try
                ' Matching is on the Name string, so the first Case whose merge code has the same
                ' Name wins.
                Select Case pMergeCode.Name
                    Case Common.Bll.MergeCodes.AnimalName.Name
                        ' Single throws when no animal, or more than one, has the document's
                        ' animal id. The Catch below then turns that into the field text.
                        Return (From a In Context.tbl_Animals Where a.col_ID = pDocument.col_AnimalID).Single.col_Name
                    Case Common.Bll.MergeCodes.AnimalSpecies.Name
                        Dim a = (From ani In Context.tbl_Animals Where ani.col_ID = pDocument.col_AnimalID).Single
                        ' Species, breed, colour and sex are optional related rows, and each falls
                        ' back to the literal "N/A" when it is absent.
                        If Not a.tbl_AnimalSpecy Is Nothing Then
                            Return a.tbl_AnimalSpecy.col_LocalizedSpecies
                        Else
                            Return "N/A"
                        End If
                    Case Common.Bll.MergeCodes.AnimalBreed.Name
                        Dim a = (From ani In Context.tbl_Animals Where ani.col_ID = pDocument.col_AnimalID).Single
                        If Not a.tbl_AnimalBreed Is Nothing Then
                            Return a.tbl_AnimalBreed.col_LocalizedBreed
                        Else
                            Return "N/A"
                        End If
                    Case Common.Bll.MergeCodes.AnimalColor.Name
                        Dim a = (From ani In Context.tbl_Animals Where ani.col_ID = pDocument.col_AnimalID).Single
                        If Not a.tbl_AnimalColor Is Nothing Then
                            Return a.tbl_AnimalColor.col_LocalizedColor
                        Else
                            Return "N/A"
                        End If
                    Case Common.Bll.MergeCodes.AnimalBorn.Name
                        Return (From a In Context.tbl_Animals Where a.col_ID = pDocument.col_AnimalID).Single.BirthDate
                    Case Common.Bll.MergeCodes.AnimalGender.Name
                        Dim a = (From ani In Context.tbl_Animals Where ani.col_ID = pDocument.col_AnimalID).Single
                        If Not a.tbl_AnimalSex Is Nothing Then
                            Return a.tbl_AnimalSex.col_LocalizedSex
                        Else
                            Return "N/A"
                        End If
                    Case Common.Bll.MergeCodes.AnimalIDNumber.Name
                        Dim a = (From ani In Context.tbl_Animals Where ani.col_ID = pDocument.col_AnimalID).Single.col_IDChipNo
                        ' VB string comparison treats Nothing as equal to String.Empty, so a null
                        ' chip number also gives "N/A".
                        If Not a = String.Empty Then
                            Return a
                        Else
                            Return "N/A"
                        End If
                    Case Common.Bll.MergeCodes.AnimalWeight.Name
                        Dim a = (From ani In Context.tbl_Animals Where ani.col_ID = pDocument.col_AnimalID).Single
                        ' The Count guard means LastOrDefault always finds a row. Which weight is
                        ' "last" follows the order of the related collection, not a date sort.
                        If a.tbl_AnimalWeights.Count > 0 Then
                            Dim weight As Decimal = a.tbl_AnimalWeights.LastOrDefault.col_Weight
                            Return weight.ToString
                        Else
                            Return "N/A"
                        End If
                    Case Common.Bll.MergeCodes.CurrentDate.Name
                        Return Common.Bll.LookupSystem.GetShortDateString(Now)
                    Case Common.Bll.MergeCodes.NextTreatment.Name
                        ' Upcoming reservations are sorted by start ascending, so First is the
                        ' nearest one. A start exactly equal to Now counts as upcoming here, while
                        ' the previous-summons query uses a strict less-than, so the two never
                        ' overlap.
                        Dim b As IEnumerable(Of tbl_TimeReservation) = (From t In Context.tbl_TimeReservations Where t.col_AnimalID = pDocument.col_AnimalID And t.col_Start >= Now Order By t.col_Start Select t)
                        If b.Count > 0 Then
                            Dim l As DateTime = b.First.col_Start
                            Return l.ToString
                        Else
                            ' With no upcoming reservation, the field shows the localized error
                            ' text in square brackets.
                            Return "[" & Common.Bll.LanguageLib.GetErrorResText(Common.Bll.ErrorsResKeys.NoCommAvailable) & "]"
                        End If
                    Case Common.Bll.MergeCodes.PreviousSummons.Name
                        Dim e As IEnumerable(Of tbl_TimeReservation) = (From t In Context.tbl_TimeReservations Where t.col_AnimalID = pDocument.col_AnimalID And t.col_Start < Now Order By t.col_Start Select t)
                        If e.Count > 0 Then
                            ' Past reservations are also sorted ascending, so Last is the most
                            ' recent one before Now.
                            Dim l As DateTime = e.Last.col_Start
                            Return l.ToString
                        Else
                            Return "[" & Common.Bll.LanguageLib.GetErrorResText(Common.Bll.ErrorsResKeys.NoLastComm) & "]"
                        End If
                    Case Common.Bll.MergeCodes.Signature.Name
                        ' Signature resolves to the name of the user recorded on the document.
                        Dim u = (From us In Context.tbl_Users Where us.col_ID = pDocument.col_UserID).Single
                        Return u.col_Name
                    Case Common.Bll.MergeCodes.CustomerName.Name
                        Return (From c In Context.tbl_Customers Where c.col_ID = pDocument.col_CustomerID).Single.col_Customer
                    Case Common.Bll.MergeCodes.CustomerAddress.Name
                        Dim temp As String = String.Empty
                        ' SingleOrDefault makes a missing customer produce an empty field rather
                        ' than an error. A customer without a zip code row gets only the address
                        ' line.
                        Dim c = (From cus In Context.tbl_Customers Where cus.col_ID = pDocument.col_CustomerID).SingleOrDefault
                        If Not c Is Nothing Then
                            ' Each fragment opens a new RTF paragraph. \par ends the previous
                            ' paragraph, \pard\plain resets paragraph and character formatting,
                            ' \ql left-aligns, and \sa192 adds 192 twips of space after it. The
                            ' text sits in a group using font 1 and colour 0.
                            temp += "\f1" & "\par\pard\plain\ql\sa192{\f1\cf0" & Common.Bll.MergeFieldsCleaner.GetRtfString(c.col_Address) & "}"
                            ' The zip code is concatenated without GetRtfString, while the city
                            ' and the address line are passed through it.
                            If Not c.tbl_ZipCode Is Nothing Then temp += "\f1" & "\par\pard\plain\ql\sa192{\f1\cf0" & c.tbl_ZipCode.col_ZipCode & " " & Common.Bll.MergeFieldsCleaner.GetRtfString(c.tbl_ZipCode.col_City) & "}"
                        End If
                        Return temp
                    Case Common.Bll.MergeCodes.ClinicAddress.Name
                        Dim temp As String = String.Empty
                        ' The clinic comes from the document's department, so the document needs a
                        ' loaded tbl_Department. A missing clinic row yields an empty string.
                        Dim c = (From cl In Context.tbl_Clinics Where cl.col_ID = pDocument.tbl_Department.col_ClinicID).SingleOrDefault
                        If Not c Is Nothing Then
                            temp += "\f1" & "\par\pard\plain\ql\sa192{\f1\cf0" & Common.Bll.MergeFieldsCleaner.GetRtfString(c.col_Address) & "}"
                            If Not c.tbl_ZipCode Is Nothing Then temp += "\f1" & "\par\pard\plain\ql\sa192{\f1\cf0" & c.tbl_ZipCode.col_ZipCode & " " & Common.Bll.MergeFieldsCleaner.GetRtfString(c.tbl_ZipCode.col_City) & "}"
                        End If
                        Return temp
                    Case Common.Bll.MergeCodes.ClinicOpeningHours.Name
                        Dim t As String = String.Empty
                        ' A missing clinic or opening time gives an empty field.
                        Dim c = (From cl In Context.tbl_Clinics Where cl.col_ID = pDocument.tbl_Department.col_ClinicID Select cl.col_OpeningTime).SingleOrDefault
                        If c Is Nothing Then Return t
                        ' Each piece of the opening-time text, split on vbCrLf, becomes its own
                        ' RTF paragraph in the same layout as the address lines.
                        For Each s In c.Split(vbCrLf)
                            t += "\f1" & "\par\pard\plain\ql\sa192{\f1\cf0" & Common.Bll.MergeFieldsCleaner.GetRtfString(s) & "}"
                        Next
                        Return t
                    Case Common.Bll.MergeCodes.ClinicContactInfo.Name
                        ' Only contacts whose col_IsVisibleInReceipt equals 1 are included. With
                        ' none, the field is an empty string.
                        Dim contacts As IQueryable(Of tbl_ContactClinic) = (From c In Context.tbl_ContactClinics Where c.col_IsVisibleInReceipt = 1 And c.col_ClinicID = pDocument.tbl_Department.col_ClinicID Select c)
                        Dim value As String = String.Empty
                        For Each c In contacts
                            ' Each contact renders as "type: value", with both parts escaped, for
                            ' example a phone contact becomes one paragraph reading its localized
                            ' type name, a colon and the number.
                            value += "\f1" & "\par\pard\plain\ql\sa192{\f1\cf0" & Common.Bll.MergeFieldsCleaner.GetRtfString(c.tbl_ContactType.LocalizedContactTypeName) & ": " & Common.Bll.MergeFieldsCleaner.GetRtfString(c.col_ContactValue) & "}"
                        Next
                        Return value

                    Case Common.Bll.MergeCodes.ClinicCustomerPaymentAccount.Name
                        ' This merge code always resolves to an empty string.
                        Return String.Empty
                    Case Common.Bll.MergeCodes.DepartmentAddress.Name
                        Dim temp As String = String.Empty
                        ' The department is looked up again by the id of the document's loaded
                        ' department. When no row matches, the field stays empty.
                        Dim c = (From cl In Context.tbl_Departments Where cl.col_ID = pDocument.tbl_Department.col_ID).SingleOrDefault
                        If Not c Is Nothing Then
                            temp += "\f1" & "\par\pard\plain\ql\sa192{\f1\cf0" & Common.Bll.MergeFieldsCleaner.GetRtfString(c.col_Address) & "}"
                            ' Unlike the customer and clinic branches, the zip and city line is
                            ' appended whenever the department is found.
                            temp += "\f1" & "\par\pard\plain\ql\sa192{\f1\cf0" & c.tbl_ZipCode.col_ZipCode & " " & Common.Bll.MergeFieldsCleaner.GetRtfString(c.tbl_ZipCode.col_City) & "}"
                        End If
                        Return temp
                    Case Common.Bll.MergeCodes.DepartmentOpeningHours.Name
                        Dim t As String = String.Empty
                        ' This lookup uses the document's col_DepartmentId directly rather than
                        ' the loaded tbl_Department.
                        Dim c = (From cl In Context.tbl_Departments Where cl.col_ID = pDocument.col_DepartmentId).SingleOrDefault.col_OpeningTime
                        For Each s In c.Split(vbCrLf)
                            t += "\f1" & "\par\pard\plain\ql\sa192{\f1\cf0" & Common.Bll.MergeFieldsCleaner.GetRtfString(s) & "}"
                        Next
                        Return t
                    Case Common.Bll.MergeCodes.DepartmentContactInfo.Name
                        ' Mirrors the clinic contact branch, filtered by the document's department
                        ' id instead of the clinic.
                        Dim contacts As IQueryable(Of tbl_ContactDepartment) = (From c In Context.tbl_ContactDepartments Where c.col_IsVisibleInReceipt = 1 And c.col_DepartmentID = pDocument.col_DepartmentId Select c)
                        Dim value As String = String.Empty
                        For Each c In contacts
                            value += "\f1" & "\par\pard\plain\ql\sa192{\f1\cf0" & Common.Bll.MergeFieldsCleaner.GetRtfString(c.tbl_ContactType.LocalizedContactTypeName) & ": " & Common.Bll.MergeFieldsCleaner.GetRtfString(c.col_ContactValue) & "}"
                        Next
                        Return value

                    Case Else
                        ' Any merge code not listed above is replaced with an empty string.
                        Return String.Empty
                End Select
            Catch ex As Exception
                ' Any exception from the lookups above becomes the field content, passed through
                ' the same GetRtfString used for other text.
                Return Common.Bll.MergeFieldsCleaner.GetRtfString(ex.Message)
            End Try
        End Function

    End Class

End Class
