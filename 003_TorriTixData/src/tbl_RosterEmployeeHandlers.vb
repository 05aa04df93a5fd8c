' Two entity classes built on EntityBase report their key through GetID and hook into submit and
' save events: delegate rows record the current user on insert or update, and saving a department
' row resets the cached roster department data.
Imports Torritix.Security
Imports System.Data.Linq

Partial Public Class tbl_RosterEmployeeDelegate
	Inherits EntityBase
	
	Public Overrides Sub ContextOnSubmit(ByRef pContext As DataContext, changeAction As ChangeAction)
		MyBase.ContextOnSubmit(pContext, changeAction)

		' Deletes fall through both cases, so they leave col_UserID unchanged.
		Select Case changeAction
			Case ChangeAction.Insert
                col_UserID = User.UserId
            Case ChangeAction.Update
                col_UserID = User.UserId
        End Select
    End Sub
    
    Public Overrides Function GetID() As Integer
		Return col_ID
	End Function
End Class

Partial Public Class tbl_RosterEmployeeDepartment
	Inherits EntityBase

	Public Overrides Sub ContextOnSubmit(ByRef pContext As DataContext, changeAction As ChangeAction)

	End Sub
    
    Public Overrides Function GetID() As Integer
		Return col_ID
	End Function

	Public Overrides Sub OnSaved()
		MyBase.OnSaved()
		DataCache.ResetRosterEmployeeDepartments()

	End Sub
End Class
