' Reads and writes user data, and each method opens and disposes its own data context.
' ResponsibleUsers maps users flagged as responsible into UserDetails. SetUserSettings and
' GetUserSettings store and fetch one XML value per key for the user given by User.UserId, so a
' value written under a key is read back by that same key for that user.
Imports Torritix.Security

Public Class UserRepository

#Region "Public Methods"
    Friend Function ResponsibleUsers() As List(Of UserDetails)
        Using lDbContext As New TorriTixDataContext
            ' ToList runs the query before End Using disposes the context. IsResponsible is set to
            ' True because the filter admits only flagged rows.
            Return (From u In lDbContext.tbl_Users
                    Where Convert.ToBoolean(u.col_IsResponsiblePersonal)
                    Select New UserDetails With {.ID = u.col_ID,
                                          .FullName = u.col_Name,
                                          .LoginName = u.col_UserName,
                                          .IsResponsible = True}).ToList
        End Using
    End Function

    Friend Sub SetUserSettings(ByVal pKey As String, ByVal pValue As XElement)
        Using lDbContext As New TorriTixDataContext
            Dim lSetting = (From f In lDbContext.tbl_UserSettings
                            Where f.col_UserID = User.UserId AndAlso
                                  f.col_Key = pKey
                            ).FirstOrDefault
            ' Creates a row only when the current user has none for this key. SubmitChanges then inserts or
            ' updates it in one call.
            If lSetting Is Nothing Then
                lSetting = New tbl_UserSetting()
                lDbContext.tbl_UserSettings.InsertOnSubmit(lSetting)
            End If
            lSetting.col_UserID = User.UserId
            lSetting.col_Key = pKey
            lSetting.col_Value = pValue
            lDbContext.SubmitChanges()
        End Using
    End Sub
    Friend Function GetUserSettings(ByVal pKey As String) As XElement
        Using lDbContext As New TorriTixDataContext
            Dim lSetting = (From f In lDbContext.tbl_UserSettings
                            Where f.col_UserID = User.UserId AndAlso
                                  f.col_Key = pKey
                            ).FirstOrDefault
            ' A key never saved for this user yields Nothing, not an empty element.
            If lSetting Is Nothing Then Return Nothing
            Return lSetting.col_Value
        End Using
    End Function
#End Region
End Class
