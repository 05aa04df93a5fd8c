' Extends the LINQ to SQL entity for an ATC medicine code with an integer ID, null-safe read-only
' views of its code and name columns, and a validation hook that stamps the current user before
' inserts and updates.
Imports System.Data.Linq

Partial Public Class tbl_MedicineATC
  Inherits EntityBase
  Implements Torritix.Common.Bll.ILinqToSqlValidate

#Region " Fields "

  Private m_ATCCode As String = String.Empty
  Private m_ATCName As String = String.Empty

#End Region
  Public Overrides Function GetID() As Integer
    Return Me.col_ID
  End Function

  ''' <summary>
  ''' Maps a Nothing column value to an empty string, so callers never receive Nothing; col_ATCName
  ''' below does the same.
  ''' </summary>
  Public ReadOnly Property col_ATCCode As String
    Get
      If Me.col_MedicineATCCode Is Nothing Then
        Return ""
      Else
        Return Me.col_MedicineATCCode
      End If
    End Get
  End Property
  Public ReadOnly Property col_ATCName As String
    Get
      If Me.col_MedicineATCName Is Nothing Then
        Return ""
      Else
        Return Me.col_MedicineATCName
      End If
    End Get
  End Property
#Region " ILinqToSqlValidate Members "
  Public Sub Validate() Implements Torritix.Common.Bll.ILinqToSqlValidate.Validate
  End Sub
  Public Overrides Function ToString() As String
    Return Me.col_MedicineATCCode
  End Function
#End Region

  Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
    If action = ChangeAction.Insert Or action = ChangeAction.Update Then
      ' Zero and no value both count as unset; a user already recorded is kept.
      If Me.col_UserID = 0 OrElse Not Me.col_UserID.HasValue Then
        Me.col_UserID = Torritix.Security.User.UserId
      End If
      Me.Validate()
      Me.ThrowExceptionOnValidationError()
    End If
  End Sub
End Class
