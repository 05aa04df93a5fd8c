' Reads and writes customer consent records through LINQ to SQL data contexts, with each public
' method opening its own context and disposing it before returning. GetConsents lists consents
' with a flag showing whether any customer response points at them, while InsertCustomerConsent
' and UpdateCustomerConsent save responses stamped with the current time. SearchCustomerConsents
' builds a left-joined query, narrows it with optional filters, then joins customers and fills
' each row's email and response text from two lazily built dictionaries. Those dictionaries live
' on a repository instance created per search, so they are rebuilt on every call.
Imports Torritix.Common

Partial Public Class CustomerConsentRepository

  Public Shared Function GetConsents() As List(Of Consent)
    Using db As New TorriTixDataContext
      ' The group join keeps consents that have no responses, but flattening with DefaultIfEmpty
      ' gives one row per response, so Distinct is there to collapse these back to one entry per
      ' consent. IsUsed is true when at least one customer consent references the consent.
      Return (From c In db.tbl_Consents
              Group Join cc In db.tbl_CustomerConsents On c.col_ID Equals cc.col_ConsentID Into Consents = Group
              From cc In Consents.DefaultIfEmpty
              Select New Consent() With {
        .Id = c.col_ID,
        .Title = c.col_Title,
        .Content = c.col_Content,
        .AcceptancePrompt = c.col_AcceptancePrompt,
        .Active = c.col_Active,
        .IsUsed = Consents.Any()
      }).Distinct().ToList()
    End Using
  End Function

  Public Shared Sub UpdateCustomerConsent(ByVal pCustomerConsentId As Integer, ByVal pResponse As DevTypes.ConsentResponse)
    Using db As New TorriTixDataContext
      Dim cc = (From f In db.tbl_CustomerConsents Where f.col_ID = pCustomerConsentId).FirstOrDefault
      cc.col_ResponseType = pResponse
      cc.col_ModifiedDate = Date.Now
      ' Type is set to 1 here, as it is on insert.
      cc.col_Type = 1
      db.SubmitChanges()
    End Using
  End Sub

  Public Shared Sub InsertCustomerConsent(ByVal pCustomerConsent As CustomerConsent)
    Using db As New TorriTixDataContext
      ' CustomerId and Response are nullable and read with Value, so the caller must supply both
      ' or the conversion throws.
      Dim custCons = New tbl_CustomerConsent() With {
        .col_CustomerID = pCustomerConsent.CustomerId.Value,
        .col_ConsentID = pCustomerConsent.ConsentId,
        .col_ResponseType = pCustomerConsent.Response.Value,
        .col_ModifiedDate = Date.Now,
        .col_CreatedDate = Date.Now,
        .col_UserID = Security.User.UserId,
        .col_Type = 1
      }
      db.tbl_CustomerConsents.InsertOnSubmit(custCons)
      db.SubmitChanges()
    End Using
  End Sub

  Public Shared Function SearchCustomerConsents(ByVal pCustomerId As Integer?, ByVal pConsentId As Integer?, ByVal pResponse As Integer?, ByVal pDateFrom As Date?, ByVal pDateTo As Date?) As List(Of CustomerConsentSearchView)
    ' The helper methods are instance members that cache lookups, so one instance is shared by
    ' every row of this search; they run on the client while the final projection is materialized.
    Dim report As New CustomerConsentRepository
    Using db As New TorriTixDataContext
      Dim qry = From c In db.tbl_Consents
                Group Join cc In db.tbl_CustomerConsents On c.col_ID Equals cc.col_ConsentID Into Consents = Group
                From cc In Consents.DefaultIfEmpty

      'Filters
      If pCustomerId.HasValue Then
        ' A filter on cc after the left join drops consents that have no response row, and the
        ' later inner join on customers drops them anyway.
        qry = qry.Where(Function(f) f.cc.col_CustomerID = pCustomerId.Value)
      End If
      ' A consent id of zero or less means no consent filter.
      If pConsentId.HasValue AndAlso pConsentId.Value > 0 Then
        qry = qry.Where(Function(f) f.cc.col_ConsentID = pConsentId.Value)
      End If
      ' A response of -1 or lower means any response.
      If pResponse.HasValue AndAlso pResponse.Value > -1 Then
        qry = qry.Where(Function(f) f.cc.col_ResponseType = pResponse.Value)
      End If
      If pDateFrom.HasValue Then
        ' Comparing only the date part makes both bounds inclusive for the whole day, so a pDateTo
        ' of 5 March still keeps a row modified at 23:59 that day.
        qry = qry.Where(Function(f) f.cc.col_ModifiedDate.Date >= pDateFrom.Value.Date)
      End If
      If pDateTo.HasValue Then
        qry = qry.Where(Function(f) f.cc.col_ModifiedDate.Date <= pDateTo.Value.Date)
      End If

      'Execute
      Return (From v In qry
              Join c In db.tbl_Customers On v.cc.col_CustomerID Equals c.col_ID
              Select New CustomerConsentSearchView With {
              .CustomerId = c.col_ID,
              .CustomerName = c.col_Customer,
              .CustomerEmail = report.GetCustomerEmail(c.col_ID),
              .ConsentId = v.c.col_ID,
              .ConsentTitle = v.c.col_Title,
              .Response = v.cc.col_ResponseType,
              .ResponseTitle = report.GetResponseType(v.cc.col_ResponseType),
              .DateModified = v.cc.col_ModifiedDate
            }).ToList()

    End Using
  End Function

  Private m_ResponseTypes As Dictionary(Of Integer, String)
  Private Function GetResponseType(ByVal pTypeID As Integer) As String
    ' Filled on the first call from the resource texts of the ConsentResponse enum, keyed by its
    ' integer value.
    If m_ResponseTypes Is Nothing Then
      m_ResponseTypes = New Dictionary(Of Integer, String)
      Dim types = ResourceEnumConverter.GetEnumValues(GetType(DevTypes.ConsentResponse)).ToList
      For Each kvp In types
        m_ResponseTypes.Add(kvp.Key, kvp.Value)
      Next
    End If

    Dim type As String = Nothing
    If m_ResponseTypes IsNot Nothing AndAlso m_ResponseTypes.TryGetValue(pTypeID, type) Then
      Return type
    Else
      ' An id with no resource text gives an empty string rather than an error.
      Return ""
    End If
  End Function

  Private m_Contacts As Dictionary(Of Integer, String)
  Private Function GetCustomerEmail(ByVal pCustomerID As Integer) As String
    If m_Contacts Is Nothing Then
      ' The first lookup loads email text for every customer in one pass, and later lookups only
      ' read the dictionary.
      m_Contacts = GetCustomerEmails()
    End If

    Dim contact As String = Nothing
    If m_Contacts IsNot Nothing AndAlso m_Contacts.TryGetValue(pCustomerID, contact) Then
      Return contact
    Else
      Return ""
    End If
  End Function
  Private Function GetCustomerEmails() As Dictionary(Of Integer, String)
    Dim mapper As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
    Dim emailContactTypes() As DevTypes.ContactTypeCode = {DevTypes.ContactTypeCode.ContactCustomerEmail}

    Using db = ContextFactory.GetDatabaseContext
            Dim cContacts = (From cc In db.tbl_ContactCustomers
                             Select col_CustomerID = cc.col_CustomerID,
                                 col_ContactTypeEnumID = cc.tbl_ContactType.col_ContactTypeEnumID,
                                 col_LocalizedValue = cc.tbl_ContactType.col_LocalizedValue,
                                 col_ContactValue = cc.col_ContactValue).ToList

            ' Contacts are grouped in memory by customer after the ToList above.
            Dim allMappers = From c In cContacts
                             Group By c.col_CustomerID
                  Into Contacts = Group
                  Select ID = col_CustomerID,
                      Contacts = From cc In Contacts
                                 Select ContactTypeId = cc.col_ContactTypeEnumID,
                                     LocalizedValue = cc.col_LocalizedValue,
                                     ContactValue = cc.col_ContactValue

            For Each cmap In allMappers
                Dim emailContacts As New List(Of Tuple(Of String, String))

                For Each contact In cmap.Contacts
                    Dim type As DevTypes.ContactTypeCode = contact.ContactTypeId
                    If emailContactTypes.Contains(type) Then
                        Dim localizedValue As String = ""
                        ' The prefix is the first three lower-case letters plus ".: ", so "Email"
                        ' gives "ema.: ", and shorter values are kept whole.
                        If contact.LocalizedValue.Length > 2 Then
                            localizedValue = contact.LocalizedValue.ToLower().Substring(0, 3) & ".: "
                        Else
                            localizedValue = contact.LocalizedValue.ToLower() & ".: "
                        End If
                        Dim contactValue As String = contact.ContactValue
                        emailContacts.Add(Tuple.Create(Of String, String)(localizedValue, contactValue))
                    End If
                Next
                ' Only the contact value is formatted, so two addresses join as "a@x; b@y", and a
                ' customer with contacts but no email gets an empty string.
                Dim strContacts = (From contact In emailContacts Select String.Format("{0}", contact.Item2)).ToList
                mapper(cmap.ID) = String.Join("; ", strContacts)
            Next
        End Using
    Return mapper
  End Function
End Class
