' Two plain data holders: one carries three integer IDs, the other an integer ID and a string.
Imports System.Data.Linq.Mapping

Public Class UserAccountClient

    Public Property AccountClientId As Integer
    Public Property DepartmentId As Integer
    Public Property RefUserId As Integer
End Class
Public Class AccountClient

    Public Property Id As Integer
    Public Property OrgNo As String

End Class
