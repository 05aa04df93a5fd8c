Partial Public Class CustomerConsentRepository

  ''' <summary>
  ''' Every consent, with this customer's answer where there is one: the answer's id, response,
  ''' signing and change dates, source and the name of the user who recorded it. A consent the
  ''' customer never answered comes with those fields empty.
  ''' </summary>
  Public Shared Function GetCustomerConsents(ByVal pCustomerId As Integer) As List(Of CustomerConsent)
    Using db As New TorriTixDataContext
      Dim rows = (From c In db.tbl_Consents
                  Group Join cc In db.tbl_CustomerConsents.Where(Function(f) f.col_CustomerID = pCustomerId) On c.col_ID Equals cc.col_ConsentID Into Answers = Group
                  From cc In Answers.DefaultIfEmpty
                  Group Join u In db.tbl_Users On cc.col_UserID Equals u.col_ID Into Users = Group
                  From u In Users.DefaultIfEmpty
                  Order By c.col_Title
                  Select Consent = c, Answer = cc, UserName = u.col_Name).ToList()

      Return (From r In rows
              Select New CustomerConsent() With {
                .Id = If(r.Answer Is Nothing, CType(Nothing, Integer?), r.Answer.col_ID),
                .CustomerId = pCustomerId,
                .ConsentId = r.Consent.col_ID,
                .Title = r.Consent.col_Title,
                .Content = r.Consent.col_Content,
                .AcceptancePrompt = r.Consent.col_AcceptancePrompt,
                .Active = r.Consent.col_Active,
                .Response = If(r.Answer Is Nothing, CType(Nothing, Integer?), r.Answer.col_ResponseType),
                .DateSigned = If(r.Answer Is Nothing, CType(Nothing, Date?), r.Answer.col_CreatedDate),
                .DateModified = If(r.Answer Is Nothing, CType(Nothing, Date?), r.Answer.col_ModifiedDate),
                .Type = If(r.Answer Is Nothing, Nothing, CType(r.Answer.col_Type, Common.DevTypes.ConsentSource).ToString()),
                .User = r.UserName
              }).ToList()
    End Using
  End Function

End Class
