''' <summary>
''' Holds a lightweight, read-only bill row for list views, and loads such rows for one account
''' client either by bill status or by a creation-date window. Both loaders open their own data
''' context with change tracking off, project bill rows straight into this class inside the query,
''' and materialize them with ToList before the context is disposed. Results come highest bill ID
''' first. On request, each row also gets a comma-joined list of animal names reached through the
''' bill's sub-rows; otherwise Animals stays Nothing.
''' </summary>
Public Class BillCompact
    Public Property Id As Integer
    Public Property CustomerId As Integer
    Public Property Customer As String
    ''' <summary>
    ''' Nullable because it is copied as-is from the bill's amount column, which may hold no value.
    ''' </summary>
    Public Property AmountInclTax As Decimal?
    Public Property Note As String
    Public Property CreatedDate As Date
    Public Property BillStatusEnumID As Integer
    ''' <summary>
    ''' Built in the query: with an invoice number it is InvoicePrefix-InvoiceYear-InvoiceNo, e.g.
    ''' "A-24-7", with a missing year giving "A--7"; without one it is the upper-cased bill prefix,
    ''' year and number, e.g. prefix "b", year 24, number 5 gives "B-24-5".
    ''' </summary>
    Public Property BillNumber As String
    ''' <summary>
    ''' Left Nothing unless the loader was asked for animal names; when loaded but no sub-row
    ''' matches, it is an empty string.
    ''' </summary>
    Public Property Animals As String

    ''' <summary>
    ''' Filters on account client and exact status, sorts by ID descending, and returns a new list
    ''' on every call, empty when nothing matches.
    ''' </summary>
    Public Shared Function GetBillListByStatus(pAccountClientID As Integer, pBillStatusEnumID As Torritix.Common.DevTypes.BillStatus, pLoadAnimalNames As Boolean) As List(Of BillCompact)

        Using dat As New TorriTixDataContext
            ' Rows are only projected and never saved, so the context does not need to keep track
            ' of loaded entities.
            dat.ObjectTrackingEnabled = False
            ' The two branches run the same filter and projection; only the first also computes
            ' Animals, so a change to one branch's fields must be repeated in the other.
            If pLoadAnimalNames Then
                ' For Animals, sub-rows with collection type 3 are matched by RefID to medicine
                ' rows, 1 or 190 to journal rows, 45 to treatment rows and 44 to investigation
                ' rows, each giving the linked animal's name; Distinct and Union drop repeated
                ' names, so an animal seen in two sets appears once, and String.Join separates
                ' names with a bare comma.
                Return (From b In dat.tbl_Bills
                        Where b.col_AccountClientID = pAccountClientID And b.col_BillStatusEnumID = pBillStatusEnumID
                        Order By b.col_ID Descending
                        Select New BillCompact With {.Id = b.col_ID,
                                                     .CustomerId = b.col_CustomerID,
                                                     .Customer = b.tbl_Customer.col_Customer,
                                                     .BillNumber = If(b.col_InvoiceNo.HasValue, b.col_InvoicePrefix & "-" & If(b.col_InvoiceYear, "") & "-" & If(b.col_InvoiceNo, ""), b.col_BillPrefix.ToUpper & "-" & b.col_BillYear.ToString & "-" & b.col_BillNo.ToString),
                                                     .AmountInclTax = b.col_AmountInclTax,
                                                     .Note = b.col_Note,
                                                     .CreatedDate = b.col_CreatedDate,
                                                     .BillStatusEnumID = b.col_BillStatusEnumID,
                                                     .Animals = String.Join(",", (From m In dat.tbl_JournalMedicines Where (From s In b.tbl_BillSubs Where s.col_CollectionTypeEnumID.HasValue AndAlso s.col_CollectionTypeEnumID.Value = 3 Select s.col_RefID).Contains(m.col_ID) Select m.tbl_Journal.tbl_Animal.col_Name).Distinct _
                                                                                        .Union((From j In dat.tbl_Journals Where (From s In b.tbl_BillSubs Where s.col_CollectionTypeEnumID.HasValue AndAlso (s.col_CollectionTypeEnumID.Value = 1 Or s.col_CollectionTypeEnumID.Value = 190) Select s.col_RefID).Contains(j.col_ID) Select j.tbl_Animal.col_Name).Distinct _
                                                                                        .Union((From t In dat.tbl_JournalTreatments Where (From s In b.tbl_BillSubs Where s.col_CollectionTypeEnumID.HasValue AndAlso s.col_CollectionTypeEnumID.Value = 45 Select s.col_RefID).Contains(t.col_ID) Select t.tbl_Journal.tbl_Animal.col_Name).Distinct) _
                                                                                        .Union((From i In dat.tbl_JournalInvestigates Where (From s In b.tbl_BillSubs Where s.col_CollectionTypeEnumID.HasValue AndAlso s.col_CollectionTypeEnumID.Value = 44 Select s.col_RefID).Contains(i.col_ID) Select i.tbl_Journal.tbl_Animal.col_Name).Distinct)))}
                       ).ToList
            Else
                ' ToList runs the query while the context is still open; returning a deferred
                ' query would leave it to run after the Using block disposes the context.
                Return (From b In dat.tbl_Bills
                        Where b.col_AccountClientID = pAccountClientID And b.col_BillStatusEnumID = pBillStatusEnumID
                        Order By b.col_ID Descending
                        Select New BillCompact With {.Id = b.col_ID,
                                                 .CustomerId = b.col_CustomerID,
                                                 .Customer = b.tbl_Customer.col_Customer,
                                                 .BillNumber = If(b.col_InvoiceNo.HasValue, b.col_InvoicePrefix & "-" & If(b.col_InvoiceYear, "") & "-" & If(b.col_InvoiceNo, ""), b.col_BillPrefix.ToUpper & "-" & b.col_BillYear.ToString & "-" & b.col_BillNo.ToString),
                                                 .AmountInclTax = b.col_AmountInclTax,
                                                 .Note = b.col_Note,
                                                 .CreatedDate = b.col_CreatedDate,
                                                 .BillStatusEnumID = b.col_BillStatusEnumID}
                       ).ToList

            End If

        End Using

    End Function
    ''' <summary>
    ''' Both date bounds are inclusive and compare full date-time values, so a pDateTo at midnight
    ''' excludes bills created later that same day; status is not filtered here.
    ''' </summary>
    Public Shared Function GetBillListByDate(pAccountClientID As Integer, pDateFrom As Date, pDateTo As Date, pLoadAnimalNames As Boolean) As List(Of BillCompact)

        ' Each call opens and disposes its own context, so the returned objects hold no live
        ' connection to the database.
        Using dat As New TorriTixDataContext
            dat.ObjectTrackingEnabled = False
            ' Passing False skips the nested sub-row lookups entirely, which keeps the generated
            ' query to the bill and customer data.
            If pLoadAnimalNames Then
                ' Same Animals construction as the status loader, with the status filter replaced
                ' by the creation-date window on the same account client.
                Return (From b In dat.tbl_Bills
                        Where b.col_AccountClientID = pAccountClientID And b.col_CreatedDate >= pDateFrom And b.col_CreatedDate <= pDateTo
                        Order By b.col_ID Descending
                        Select New BillCompact With {.Id = b.col_ID,
                                                     .CustomerId = b.col_CustomerID,
                                                     .Customer = b.tbl_Customer.col_Customer,
                                                     .BillNumber = If(b.col_InvoiceNo.HasValue, b.col_InvoicePrefix & "-" & If(b.col_InvoiceYear, "") & "-" & If(b.col_InvoiceNo, ""), b.col_BillPrefix.ToUpper & "-" & b.col_BillYear.ToString & "-" & b.col_BillNo.ToString),
                                                     .AmountInclTax = b.col_AmountInclTax,
                                                     .Note = b.col_Note,
                                                     .CreatedDate = b.col_CreatedDate,
                                                     .BillStatusEnumID = b.col_BillStatusEnumID,
                                                     .Animals = String.Join(",", (From m In dat.tbl_JournalMedicines Where (From s In b.tbl_BillSubs Where s.col_CollectionTypeEnumID.HasValue AndAlso s.col_CollectionTypeEnumID.Value = 3 Select s.col_RefID).Contains(m.col_ID) Select m.tbl_Journal.tbl_Animal.col_Name).Distinct _
                                                                                    .Union((From j In dat.tbl_Journals Where (From s In b.tbl_BillSubs Where s.col_CollectionTypeEnumID.HasValue AndAlso (s.col_CollectionTypeEnumID.Value = 1 Or s.col_CollectionTypeEnumID.Value = 190) Select s.col_RefID).Contains(j.col_ID) Select j.tbl_Animal.col_Name).Distinct _
                                                                                    .Union((From t In dat.tbl_JournalTreatments Where (From s In b.tbl_BillSubs Where s.col_CollectionTypeEnumID.HasValue AndAlso s.col_CollectionTypeEnumID.Value = 45 Select s.col_RefID).Contains(t.col_ID) Select t.tbl_Journal.tbl_Animal.col_Name).Distinct) _
                                                                                    .Union((From i In dat.tbl_JournalInvestigates Where (From s In b.tbl_BillSubs Where s.col_CollectionTypeEnumID.HasValue AndAlso s.col_CollectionTypeEnumID.Value = 44 Select s.col_RefID).Contains(i.col_ID) Select i.tbl_Journal.tbl_Animal.col_Name).Distinct)))}
                       ).ToList.ToList
            Else
                ' The second ToList copies the already materialized list, so the result is still a
                ' new list, newest ID first.
                Return (From b In dat.tbl_Bills
                        Where b.col_AccountClientID = pAccountClientID And b.col_CreatedDate >= pDateFrom And b.col_CreatedDate <= pDateTo
                        Order By b.col_ID Descending
                        Select New BillCompact With {.Id = b.col_ID,
                                                 .CustomerId = b.col_CustomerID,
                                                 .Customer = b.tbl_Customer.col_Customer,
                                                 .BillNumber = If(b.col_InvoiceNo.HasValue, b.col_InvoicePrefix & "-" & If(b.col_InvoiceYear, "") & "-" & If(b.col_InvoiceNo, ""), b.col_BillPrefix.ToUpper & "-" & b.col_BillYear.ToString & "-" & b.col_BillNo.ToString),
                                                 .AmountInclTax = b.col_AmountInclTax,
                                                 .Note = b.col_Note,
                                                 .CreatedDate = b.col_CreatedDate,
                                                 .BillStatusEnumID = b.col_BillStatusEnumID}
                       ).ToList.ToList
            End If
        End Using

    End Function


End Class
