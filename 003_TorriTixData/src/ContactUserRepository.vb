' Saves a contact value for the currently signed-in user under the contact type whose enum ID
' matches the given code, and inserts and submits it in one context.
Imports Torritix.Security

Public Class ContactUserRepository

	Public Shared Sub AddPyramidionCredentials(pContactType As Common.DevTypes.PyramidionContactTypeCode, pValue As String)
		Using ctx As TorriTixDataContext = New TorriTixDataContext
				Dim contactType As tbl_ContactType = ctx.tbl_ContactTypes.FirstOrDefault(Function(f) f.col_ContactTypeEnumID = pContactType)
				' An unknown code stops here, before any row is inserted.
				If contactType Is Nothing Then Throw New Exception("Contact Type not supported.")

				Dim contactUser As tbl_ContactUser = New tbl_ContactUser
				With contactUser
					.col_ContactValue = pValue
					' Both user ID columns get the current user's ID.
					.col_RefUserID = User.UserId
					.col_UserID = User.UserId
					.tbl_ContactType = contactType
				End With

				ctx.tbl_ContactUsers.InsertOnSubmit(contactUser)
				ctx.SubmitChanges()
		End Using
	End Sub

End Class
