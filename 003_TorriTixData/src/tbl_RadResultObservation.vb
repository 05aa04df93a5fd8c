Imports Torritix.Common.Bll
Imports Torritix.Security

Partial Public Class tbl_RadResultObservation
    Implements ILinqToSqlValidate

    ''' <summary>
    ''' col_ID is a database identity, so this returns 0 until the insert is submitted and AutoSync
    ''' fills it in.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function


#Region "Validate"

    '****************************************************************************************
    'Rule:      Validate
    'Purpose:   Validate the entire entity
    '****************************************************************************************
    Public Sub Validate() Implements ILinqToSqlValidate.Validate
        ClearAllErrors()


    End Sub

    '****************************************************************************************
    'Rule:      On Validate
    'Purpose:   Perform validation when Insert or Update
    '****************************************************************************************
    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        'Validate when inserting or updating data!
        If action = System.Data.Linq.ChangeAction.Update Then

            'Set the current userID before insert or update
            col_UpdateUserId = User.UserId

            'Validate the entity
            Validate()
            ThrowExceptionOnValidationError()
        ElseIf action = System.Data.Linq.ChangeAction.Insert Then

            'Set CreatedUserId when inserting new
            col_UserID = User.UserId

            ' On insert only col_UserID is stamped, and col_UpdateUserId keeps its current value.
            ' Deletes fall through with no stamping and no validation.
            Validate()
            ThrowExceptionOnValidationError()
        End If
    End Sub

#End Region

End Class
