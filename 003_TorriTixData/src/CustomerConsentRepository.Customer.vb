Partial Public Class CustomerConsentRepository

  ''' <summary>
  ''' Every consent, with this customer's answer where there is one: the answer's id, response,
  ''' signing and change dates, source and the name of the user who recorded it. A consent the
  ''' customer never answered comes with those fields empty.
  ''' </summary>
  Public Shared Function GetCustomerConsents(ByVal pCustomerId As Integer) As List(Of CustomerConsent)
    Using db As New TorriTixDataContext
      Return (From c In db.tbl_Consents
              Group Join cc In db.tbl_CustomerConsents.Where(Function(f) f.col_CustomerID = pCustomerId) On c.col_ID Equals cc.col_ConsentID Into Answers = Group
              From cc In Answers.DefaultIfEmpty
              Group Join u In db.tbl_Users On cc.col_UserID Equals u.col_ID Into Users = Group
              From u In Users.DefaultIfEmpty
              Order By c.col_Title
              Select New CustomerConsent() With {
                .Id = If(cc Is Nothing, CType(Nothing, Integer?), cc.col_ID),
                .CustomerId = pCustomerId,
                .ConsentId = c.col_ID,
                .Title = c.col_Title,
                .Content = c.col_Content,
                .AcceptancePrompt = c.col_AcceptancePrompt,
                .Active = c.col_Active,
                .Response = If(cc Is Nothing, CType(Nothing, Integer?), cc.col_ResponseType),
                .DateSigned = If(cc Is Nothing, CType(Nothing, Date?), cc.col_CreatedDate),
                .DateModified = If(cc Is Nothing, CType(Nothing, Date?), cc.col_ModifiedDate),
                .Type = If(cc Is Nothing, Nothing, CType(cc.col_Type, Common.DevTypes.ConsentSource).ToString()),
                .User = If(u Is Nothing, Nothing, u.col_Name)
              }).ToList()
    End Using
  End Function

End Class
