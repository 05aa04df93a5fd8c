Imports Torritix.Common.Bll
Imports Torritix.Security

Partial Public Class tbl_RadResultSub
    Implements ILinqToSqlValidate

    ''' <summary>
    ''' Returns 0 for a row not yet inserted, because the identity is filled on submit.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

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
        If action = System.Data.Linq.ChangeAction.Insert Or _
           action = System.Data.Linq.ChangeAction.Update Then

            'Set the current userId when inserting or updating
            col_UserID = User.UserId

            ' Both insert and update overwrite col_UserID, so it holds the last user to save the
            ' row, not its creator. Deletes are neither stamped nor validated.
            Validate()
            ThrowExceptionOnValidationError()
        End If
    End Sub


End Class
