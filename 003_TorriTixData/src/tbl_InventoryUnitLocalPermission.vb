' Adds behaviour to the permission entity: it stamps the current user on insert, gives EntityBase
' its key, classifies the permission by whether a department is set, and builds display text from
' the department and clinic names.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Security

Partial Public Class tbl_InventoryUnitLocalPermission
	Inherits EntityBase
	Implements System.ComponentModel.INotifyPropertyChanging  'https://msdn.microsoft.com/en-us/library/system.componentmodel.inotifypropertychanging.aspx
	Implements System.ComponentModel.INotifyPropertyChanged

	''' <summary>
	''' The base handler runs first; only an insert sets col_UserID from User.UserId, so updates and
	''' deletes keep the stored user.
	''' </summary>
	Public Overrides Sub OnSaving(ByVal pChangeAction As System.Data.Linq.ChangeAction)
		MyBase.OnSaving(pChangeAction)

		Select Case pChangeAction
			Case ChangeAction.Insert

				col_UserID = User.UserId

		End Select
	End Sub


	Public Overrides Function GetID() As Integer
		Return col_ID
	End Function

	''' <summary>
	''' The two flags are exact opposites, both read from col_DepartmentID.HasValue.
	''' </summary>
	Public ReadOnly Property IsDepartmentPermission As Boolean
		Get
			Return col_DepartmentID.HasValue
		End Get
	End Property

	Public ReadOnly Property IsClinicPermission As Boolean
		Get
			Return col_DepartmentID.HasValue = False
		End Get
	End Property

	''' <summary>
	''' Produces "Department - Clinic" when a department is linked, otherwise the clinic name alone;
	''' if the clinic permission or its clinic is missing, it falls back to the base text.
	''' </summary>
	Public Overrides Function ToString() As String
		If Me.tbl_InventoryClinicPermission IsNot Nothing Then
			If Me.tbl_InventoryClinicPermission.tbl_Clinic IsNot Nothing Then
				If Me.tbl_Department IsNot Nothing Then
					Return Me.tbl_Department.col_Department & " - " & Me.tbl_InventoryClinicPermission.tbl_Clinic.col_ClinicName
				Else
					Return Me.tbl_InventoryClinicPermission.tbl_Clinic.col_ClinicName
				End If
			End If
		End If
		Return MyBase.ToString()
	End Function
End Class
