' Extends the LINQ to SQL entity for a medicine administration record. On update it clears the
' cached administration list, and when the record is inactive it unlinks every package that points
' at it. Inserts and updates also get the current user stamped before validation.
Imports System.Data.Linq

Partial Public Class tbl_MedicineAdmin
  Inherits EntityBase
  Implements Torritix.Common.Bll.ILinqToSqlValidate


#Region " Fields "
#End Region

  Public Overrides Sub OnSaving(pChangeAction As System.Data.Linq.ChangeAction)
    MyBase.OnSaving(pChangeAction)
    Select Case pChangeAction
      Case ChangeAction.Update
        Data.DataCache.ResetMedicineAdmins()
        If Me.col_Inactive AndAlso Me.tbl_MedicinePackages.Any Then
          ' The packages are copied to a list first because clearing each package's association
          ' removes it from the EntitySet being looped over.
          Dim __TempListTB1 As List(Of tbl_MedicinePackage) = Me.tbl_MedicinePackages.ToList
          For Each vPackage As tbl_MedicinePackage In __TempListTB1
            vPackage.tbl_MedicineAdmin = Nothing
          Next
        End If
    End Select

  End Sub
  ''' <summary>
  ''' Value must not be Nothing. Only the simple name of the direct base type is compared, so types
  ''' that descend from ChangeTracker further down return False.
  ''' </summary>
  Public Shared Function IsChangeTracker(value As Object) As Boolean
    Dim vType As Type = value.GetType()
    Dim vBase As Type = vType.BaseType

    If vBase.Name = "ChangeTracker" Then
      Return True
    Else
      Return False
    End If

  End Function
  Public Overrides Function GetID() As Integer
    Return Me.col_ID
  End Function
#Region " ILinqToSqlValidate Members "
  Public Sub Validate() Implements Torritix.Common.Bll.ILinqToSqlValidate.Validate
  End Sub
  Public Overrides Function ToString() As String
    Return Me.col_MedicineAdmin
  End Function
#End Region

  Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
    If action = ChangeAction.Insert Or action = ChangeAction.Update Then
      If Me.col_UserID = 0 OrElse Not Me.col_UserID.HasValue Then
        Me.col_UserID = Torritix.Security.User.UserId
      End If
      Me.Validate()
      Me.ThrowExceptionOnValidationError()
    End If
  End Sub
End Class
