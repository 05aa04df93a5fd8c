' Builds header and footer text for printed documents by taking an RTF template from
' DataCache.GetRTFTemplates and filling its merge codes through ChangeMergeCodesIntoActualValues
' with department, accounting client, customer, animal and user data. The ID-based overloads load
' those rows through Context first, while the entity-based overloads take rows the caller already
' holds. When a bill is passed to an ID-based overload, SetCustomerDetails first overwrites the
' loaded customer's name, address, number, zip code and city with values kept on that bill or on
' the bill it references. Each builder returns an empty string when no matching template entry
' exists in the cache; all but GetDocumentHeaderContentWithAddress also do so when the entry's
' text is empty. GetMatchedTemplateForContent separately swaps plain "key: value" text for a
' stored report template whose content contains nearly all of its keys.
Imports System.Data.Linq
Imports Torritix.Interop
Imports Torritix.Utility
Imports Torritix.Common
Imports Torritix.SQLChangeNotification
Imports System.Data.Linq.SqlClient


Partial Public Class TorriTixDataContext
    Inherits DataContext

#Region " Partial Classes "


    Partial Public NotInheritable Class RichTextTemplateContent
        Implements IDisposable

        ''' <summary>
        ''' ID-based header builder. For the accounting client, animal and user, -1 means "not
        ''' given", so no query runs for them. The customer is loaded only for IDs above zero. The
        ''' department is always queried, and a missing row passes Nothing on to the merge step.
        ''' Only this overload forwards its template type into ChangeMergeCodesIntoActualValues; the
        ''' others pass Nothing there.
        ''' </summary>
        Public Function GetDocumentHeaderContent(ByVal pDepartmentID As Integer, ByVal pHeaderType As Common.DevTypes.RichTextTemplate,
                                                 Optional ByVal pAccountingClientID As Integer = -1, Optional ByVal pCustomerID As Integer = -1,
                                                 Optional ByVal pAnimalID As Integer = -1, Optional ByVal pUserID As Integer = -1,
                                                 Optional ByVal pReportTitle As String = "", Optional ByVal pReportNumber As String = "",
                                                 Optional ByVal pReportAccountingDate As String = "", Optional ByVal pBill As tbl_Bill = Nothing) As String
            Dim mErsetzterInhalt As String = String.Empty
            Dim mRTFBereich As String = String.Empty
            Dim tmpAccountClient As tbl_AccountClient = Nothing
            Dim tmpCustomer As tbl_Customer = Nothing
            Dim tmpAnimal As tbl_Animal = Nothing
            Dim tmpUser As tbl_User = Nothing
            Dim tmpDepartment As tbl_Department

            If pAccountingClientID <> -1 Then
                ' SingleOrDefault returns Nothing when no row matches, but it throws if more than
                ' one row has this ID.
                tmpAccountClient = (From c In Context.tbl_AccountClients
                                    Where c.col_ID = pAccountingClientID).SingleOrDefault
            End If

            ' This test differs from the -1 checks around it. For example, pCustomerID = 0 skips
            ' the customer entirely, while pAnimalID = 0 still runs a query that simply finds no
            ' row.
            If pCustomerID > 0 Then
                tmpCustomer = Context.tbl_Customers.FirstOrDefault(Function(c) c.col_ID = pCustomerID)
                ' The bill values are written onto the entity object that Context returned. Any
                ' other code holding that same object from this Context therefore sees the changed
                ' name and address too.
                SetCustomerDetails(tmpCustomer, pBill)
            End If

            If pAnimalID <> -1 Then
                tmpAnimal = (From a In Context.tbl_Animals
                             Where a.col_ID = pAnimalID).SingleOrDefault
            End If

            If pUserID <> -1 Then
                tmpUser = (From u In Context.tbl_Users
                           Where u.col_ID = pUserID).SingleOrDefault
            End If

            tmpDepartment = (From d In Context.tbl_Departments
                             Where d.col_ID = pDepartmentID).FirstOrDefault

            ' A missing cached template for pHeaderType yields Nothing.
            ' Only the empty or Nothing case is handled below.
            mRTFBereich = DataCache.GetRTFTemplates.Where(Function(o) o.TemplateID = pHeaderType).Select(Function(o) o.TemplateRtf).FirstOrDefault

            If Not String.IsNullOrEmpty(mRTFBereich) Then
                ' ShowRecipient is fixed to True here, and the report number and accounting date
                ' travel only through this overload and the ID-based footer.
                mErsetzterInhalt = ChangeMergeCodesIntoActualValues(mRTFBereich, tmpDepartment, tmpAccountClient, tmpCustomer, tmpAnimal, tmpUser, pReportTitle, True, pReportNumber, pReportAccountingDate, pHeaderType, Nothing)
            Else
                mErsetzterInhalt = String.Empty
            End If

            Return mErsetzterInhalt
        End Function

        ''' <summary>
        ''' Entity-based header builder: nothing is loaded or overridden from a bill. Report number
        ''' and accounting date are passed as empty strings, and the caller decides ShowRecipient
        ''' and may supply a journal.
        ''' </summary>
        Public Function GetDocumentHeaderContent(ByVal pDepartment As tbl_Department, ByVal pHeaderType As Common.DevTypes.RichTextTemplate,
                                                 Optional ByVal pAccountingClient As tbl_AccountClient = Nothing, Optional ByVal pCustomer As tbl_Customer = Nothing,
                                                 Optional ByVal pAnimal As tbl_Animal = Nothing, Optional ByVal pUser As tbl_User = Nothing,
                                                 Optional ByVal pReportTitle As String = "", Optional ShowRecipient As Boolean = True, Optional pJournal As tbl_Journal = Nothing) As String
            Dim mErsetzterInhalt As String = String.Empty
            Dim mRTFBereich As String = String.Empty
            mRTFBereich = DataCache.GetRTFTemplates.Where(Function(o) o.TemplateID = pHeaderType).Select(Function(o) o.TemplateRtf).FirstOrDefault
            If String.IsNullOrEmpty(mRTFBereich) Then Return String.Empty

            mErsetzterInhalt = ChangeMergeCodesIntoActualValues(mRTFBereich, pDepartment, pAccountingClient, pCustomer, pAnimal, pUser, pReportTitle, ShowRecipient, "", "", Nothing, pJournal)
            Return mErsetzterInhalt
        End Function

        ''' <summary>
        ''' Same as the entity-based header, except the customer slot is filled by pAddress and no
        ''' journal is forwarded.
        ''' </summary>
        Public Function GetDocumentHeaderContentWithAddress(ByVal pDepartment As tbl_Department, ByVal pHeaderType As Common.DevTypes.RichTextTemplate,
                                                            Optional ByVal pAccountingClient As tbl_AccountClient = Nothing, Optional ByVal pAddress As tbl_Customer = Nothing,
                                                            Optional ByVal pAnimal As tbl_Animal = Nothing, Optional ByVal pUser As tbl_User = Nothing,
                                                            Optional ByVal pReportTitle As String = "", Optional ShowRecipient As Boolean = True) As String
            Dim mErsetzterInhalt As String = String.Empty
            Dim mRTFBereich As String = String.Empty
            mRTFBereich = DataCache.GetRTFTemplates.Where(Function(o) o.TemplateID = pHeaderType).Select(Function(o) o.TemplateRtf).FirstOrDefault
            ' Only a missing entry returns early here. An empty template string still goes through
            ' the merge step, unlike the other overloads.
            If mRTFBereich Is Nothing Then Return String.Empty

            mErsetzterInhalt = ChangeMergeCodesIntoActualValues(mRTFBereich, pDepartment, pAccountingClient, pAddress, pAnimal, pUser, pReportTitle, ShowRecipient, "", "", Nothing, Nothing)

            Return mErsetzterInhalt
        End Function

        ''' <summary>
        ''' Mirrors the ID-based header, including the bill override, but passes Nothing as the
        ''' template type to the merge step.
        ''' </summary>
        Public Function GetDocumentFooterContent(ByVal pDepartmentID As Integer, ByVal pFooterType As Common.DevTypes.RichTextTemplate,
                                                 Optional ByVal pAccountingClientID As Integer = -1, Optional ByVal pCustomerID As Integer = -1,
                                                 Optional ByVal pAnimalID As Integer = -1, Optional ByVal pUserID As Integer = -1,
                                                 Optional ByVal pReportTitle As String = "", Optional ByVal pReportNumber As String = "",
                                                 Optional ByVal pReportAccountingDate As String = "", Optional ByVal pBill As tbl_Bill = Nothing) As String
            Dim mErsetzterInhalt As String = String.Empty
            Dim mRTFBereich As String = String.Empty
            Dim tmpAccountClient As tbl_AccountClient = Nothing
            Dim tmpCustomer As tbl_Customer = Nothing
            Dim tmpAnimal As tbl_Animal = Nothing
            Dim tmpUser As tbl_User = Nothing
            Dim tmpDepartment As tbl_Department

            If pAccountingClientID <> -1 Then
                tmpAccountClient = (From c In Context.tbl_AccountClients
                                    Where c.col_ID = pAccountingClientID).SingleOrDefault
            End If

            If pCustomerID > 0 Then
                tmpCustomer = Context.tbl_Customers.FirstOrDefault(Function(c) c.col_ID = pCustomerID)
                SetCustomerDetails(tmpCustomer, pBill)
            End If

            If pAnimalID <> -1 Then
                tmpAnimal = (From a In Context.tbl_Animals
                             Where a.col_ID = pAnimalID).SingleOrDefault
            End If

            If pUserID <> -1 Then
                tmpUser = (From u In Context.tbl_Users
                           Where u.col_ID = pUserID).SingleOrDefault
            End If

            ' The template is looked up before the department, yet the department query below
            ' still runs even when the template turns out to be missing or empty.
            mRTFBereich = DataCache.GetRTFTemplates.Where(Function(o) o.TemplateID = pFooterType).Select(Function(o) o.TemplateRtf).FirstOrDefault

            tmpDepartment = (From d In Context.tbl_Departments
                             Where d.col_ID = pDepartmentID).FirstOrDefault

            If String.IsNullOrEmpty(mRTFBereich) Then
                Return String.Empty
            End If

            mErsetzterInhalt = ChangeMergeCodesIntoActualValues(mRTFBereich, tmpDepartment, tmpAccountClient, tmpCustomer, tmpAnimal, tmpUser, pReportTitle, True, pReportNumber, pReportAccountingDate, Nothing, Nothing)

            Return mErsetzterInhalt
        End Function

        ''' <summary>
        ''' Entity-based footer. It fetches the whole cached template object first, so a missing
        ''' entry and an empty template text both end in an empty string.
        ''' </summary>
        Public Function GetDocumentFooterContent(ByVal pDepartment As tbl_Department, ByVal pFooterType As Common.DevTypes.RichTextTemplate,
                                                 Optional ByVal pAccountingClient As tbl_AccountClient = Nothing, Optional ByVal pCustomer As tbl_Customer = Nothing,
                                                 Optional ByVal pAnimal As tbl_Animal = Nothing, Optional ByVal pUser As tbl_User = Nothing,
                                                 Optional ByVal pReportTitle As String = "") As String
            Dim mErsetzterInhalt As String = String.Empty
            Dim mRTFBereich As String = String.Empty
            Dim TmpRTFTemplates As RTFTemplate = Nothing
            ' A missing cached template returns an empty string.
            TmpRTFTemplates = DataCache.GetRTFTemplates.FirstOrDefault(Function(o) o.TemplateID = pFooterType)
            If TmpRTFTemplates Is Nothing Then
                Return String.Empty
            Else
                mRTFBereich = TmpRTFTemplates.TemplateRtf
            End If

            If String.IsNullOrEmpty(mRTFBereich) Then
                Return String.Empty
            End If

            mErsetzterInhalt = ChangeMergeCodesIntoActualValues(mRTFBereich, pDepartment, pAccountingClient, pCustomer, pAnimal, pUser, pReportTitle, True, "", "", Nothing, Nothing)

            Return mErsetzterInhalt
        End Function

        ''' <summary>
        ''' Replaces customer details with the ones frozen on a bill. Precedence: if the bill
        ''' references another bill, that bill is loaded. If it cannot be found, nothing changes; if
        ''' it belongs to the same customer ID, its values are used; otherwise the bill's own values
        ''' are used. A bill without a reference always uses its own values. Each field is copied
        ''' only when its source is not Nothing.
        ''' </summary>
        Private Sub SetCustomerDetails(ByRef pCustomer As tbl_Customer, pBill As tbl_Bill)
            If pCustomer Is Nothing OrElse pBill Is Nothing Then Return
            If pBill.col_RefBillID.HasValue Then
                Dim tmpRefBill = Context.tbl_Bills.FirstOrDefault(Function(f) f.col_ID = pBill.col_RefBillID.Value)
                If tmpRefBill Is Nothing Then Return
                If tmpRefBill.col_CustomerID = pBill.col_CustomerID Then
                    If tmpRefBill.col_CustomerAddress IsNot Nothing Then
                        pCustomer.col_Address = tmpRefBill.col_CustomerAddress
                    End If
                    If tmpRefBill.col_CustomerName IsNot Nothing Then
                        pCustomer.col_Customer = tmpRefBill.col_CustomerName
                    End If
                    ' The number is taken only if IsNumeric accepts it. "1042" becomes 1042, and
                    ' "A-12" is skipped. CInt rounds fractions to even, so "12.5" becomes 12. A
                    ' numeric text beyond the Integer range passes IsNumeric but makes CInt throw.
                    If tmpRefBill.col_CustomerNumber IsNot Nothing AndAlso tmpRefBill.col_CustomerNumber <> String.Empty AndAlso IsNumeric(tmpRefBill.col_CustomerNumber) Then
                        pCustomer.col_CustomerNumber = CInt(tmpRefBill.col_CustomerNumber)
                    End If
                    ' Zip code and city live on the linked tbl_ZipCode object, so they are written
                    ' only when that relation is present. That zip code object itself is modified,
                    ' not a column on the customer.
                    If pCustomer.tbl_ZipCode IsNot Nothing AndAlso tmpRefBill.col_CustomerZipCode IsNot Nothing Then
                        pCustomer.tbl_ZipCode.col_ZipCode = tmpRefBill.col_CustomerZipCode
                    End If
                    If pCustomer.tbl_ZipCode IsNot Nothing AndAlso tmpRefBill.col_CustomerCity IsNot Nothing Then
                        pCustomer.tbl_ZipCode.col_City = tmpRefBill.col_CustomerCity
                    End If
                Else
                    If pBill.col_CustomerAddress IsNot Nothing Then
                        pCustomer.col_Address = pBill.col_CustomerAddress
                    End If
                    If pBill.col_CustomerName IsNot Nothing Then
                        pCustomer.col_Customer = pBill.col_CustomerName
                    End If
                    If pBill.col_CustomerNumber IsNot Nothing AndAlso pBill.col_CustomerNumber <> String.Empty AndAlso IsNumeric(pBill.col_CustomerNumber) Then
                        pCustomer.col_CustomerNumber = CInt(pBill.col_CustomerNumber)
                    End If
                    If pCustomer.tbl_ZipCode IsNot Nothing AndAlso pBill.col_CustomerZipCode IsNot Nothing Then
                        pCustomer.tbl_ZipCode.col_ZipCode = pBill.col_CustomerZipCode
                    End If
                    If pCustomer.tbl_ZipCode IsNot Nothing AndAlso pBill.col_CustomerCity IsNot Nothing Then
                        pCustomer.tbl_ZipCode.col_City = pBill.col_CustomerCity
                    End If
                End If
            Else
                If pBill.col_CustomerAddress IsNot Nothing Then
                    pCustomer.col_Address = pBill.col_CustomerAddress
                End If
                If pBill.col_CustomerName IsNot Nothing Then
                    pCustomer.col_Customer = pBill.col_CustomerName
                End If
                If pBill.col_CustomerNumber IsNot Nothing AndAlso pBill.col_CustomerNumber <> String.Empty AndAlso IsNumeric(pBill.col_CustomerNumber) Then
                    pCustomer.col_CustomerNumber = CInt(pBill.col_CustomerNumber)
                End If
                If pCustomer.tbl_ZipCode IsNot Nothing AndAlso pBill.col_CustomerZipCode IsNot Nothing Then
                    pCustomer.tbl_ZipCode.col_ZipCode = pBill.col_CustomerZipCode
                End If
                If pCustomer.tbl_ZipCode IsNot Nothing AndAlso pBill.col_CustomerCity IsNot Nothing Then
                    pCustomer.tbl_ZipCode.col_City = pBill.col_CustomerCity
                End If
            End If

        End Sub

        ''' <summary>
        ''' Counts, for each report template, how many "key:" prefixes of the given text its content
        ''' contains. The first template with the most hits is returned if it clears the threshold;
        ''' otherwise vContent comes back unchanged.
        ''' </summary>
        Public Function GetMatchedTemplateForContent(ByVal vContent As String) As String
            Dim modContent As String
            Dim modTemplateContents As List(Of Template) = Nothing
            Dim mMatches As List(Of String) = New List(Of String)
            ' Lines are split on LF only. With CRLF text a trailing CR stays on each line, which
            ' does not matter because only the part before the first colon is used.
            Dim tmpContents() As String = vContent.Split(vbLf)

            modTemplateContents = GetTemplateContents(Common.DevTypes.RichTextTemplate.BerichtDefault)
            Dim modTemplateContent As Template = Nothing

            ' Text with a single line never scores, so it is always returned as given.
            If tmpContents.Count > 1 Then
                Using Ctx As New TorriTixDataContext
                    For Each Zeile As String In tmpContents
                        ' Only the text before the first colon becomes a key. Lines without a
                        ' colon add nothing, and repeated keys are counted again.
                        Dim tmpZeil() As String = Zeile.Split(":")
                        If tmpZeil.Count > 1 Then
                            mMatches.Add(tmpZeil(0))
                        End If
                    Next
                    ' At least two keys are needed. With one key no template gains a hit, MaxHits
                    ' stays 0, and the original text is returned.
                    If mMatches.Count > 1 Then
                        For idx = 0 To mMatches.Count - 1
                            For Each tmpTemp In modTemplateContents.Where(Function(Scan) Scan.Content.Contains(mMatches(idx)))
                                tmpTemp.Hits += 1
                            Next
                        Next
                    End If
                End Using
            End If

            ' If several templates tie on the highest count, FirstOrDefault below picks the
            ' earliest one in the list from GetTemplateContents.
            Dim MaxHits = modTemplateContents.Max(Function(t) t.Hits)
            If MaxHits > 0 Then
                Dim ModTeml = modTemplateContents.FirstOrDefault(Function(o) o.Hits = MaxHits)
                If ModTeml IsNot Nothing Then
                    ' The template must beat CInt(0.8 * keys). With 5 keys the bound is CInt(4.0)
                    ' = 4, so all 5 must hit. With 10 keys the bound is 8, so 9 hits are needed.
                    ' With 7 keys CInt(5.6) = 6, so again all 7 must hit.
                    If ModTeml.Hits > CInt(0.8 * mMatches.Count) Then
                        modContent = ModTeml.Content
                        Return modContent
                    End If
                End If
            End If

            modContent = vContent
            Return modContent
        End Function


    End Class

#End Region
End Class
