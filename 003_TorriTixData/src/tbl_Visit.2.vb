' Adds a dashed visit number and a LINQ to SQL save hook that stamps the current user on insert or
' update, plus a department-based prefix on insert.
Imports Torritix.Security
Imports Torritix.AppConfig
Imports System.ComponentModel

Partial Public Class tbl_Visit
    Inherits EntityBase


    Public ReadOnly Property VisitNumber As String
        Get

            ' If any part is missing the result is an empty string; prefix A, year 24 and number 7
            ' give A-24-7.
            If col_VisitPrefix Is Nothing OrElse col_VisitYear Is Nothing OrElse col_VisitNo Is Nothing Then
                Return String.Empty
            End If
            Return col_VisitPrefix.ToString & "-" & col_VisitYear.ToString & "-" & col_VisitNo.ToString
        End Get
    End Property

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
        If action = System.Data.Linq.ChangeAction.Insert Or action = System.Data.Linq.ChangeAction.Update Then
            col_UserID = User.UserId
        End If
        If action = System.Data.Linq.ChangeAction.Insert Then
            ' This is set only on insert, so updates keep the first prefix.
            col_VisitPrefix = NumberPrefix.Visit(User.DepartmentId)
        End If
    End Sub


End Class
