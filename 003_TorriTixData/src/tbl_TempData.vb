' Gives EntityBase the row key, and stamps the user id and update time on insert or update through
' OnValidate, adding the creation time on insert only.
Partial Public Class tbl_TempData
    Inherits EntityBase
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
        Select Case action
            Case System.Data.Linq.ChangeAction.Insert
                Me.col_UserID = Torritix.Security.User.UserId
                Me.col_UDate = Now
                Me.col_RDate = Now
            Case System.Data.Linq.ChangeAction.Update
                Me.col_UserID = Torritix.Security.User.UserId
                Me.col_UDate = Now
            Case Else

        End Select

    End Sub
End Class
