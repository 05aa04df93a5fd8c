' Adds to the supplier entity its EntityBase ID, a stamp of the current user on each save, and a
' three-line name and address text.
Imports System.Data.linq.Mapping

Partial Public Class tbl_StoreSupplier
    Inherits EntityBase


    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Runs for inserts and updates only, stamping col_UserID; deletes leave it untouched.
    ''' </summary>
    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        Select Case action
            Case System.Data.Linq.ChangeAction.Insert, System.Data.Linq.ChangeAction.Update
                col_UserID = Torritix.Security.User.UserId
        End Select
    End Sub
    ''' <summary>
    ''' This Properti is formated name and address to use in dataHandling
    ''' </summary>
    Public ReadOnly Property SupplierNameAndAddress() As String
        Get
            ' Needs an assigned zip code; a Nothing name or address becomes an empty line.
            Return col_Name + ControlChars.NewLine + _
                    col_Address + ControlChars.NewLine + _
                    tbl_ZipCode.col_ZipCodeCity
        End Get
    End Property
End Class
