''' <summary>
''' Holds a user's ID, full name, login name and responsibility flag.
''' </summary>
Public Class UserDetails
    Public Property ID As Integer
    Public Property FullName As String
    Public Property LoginName As String
    Public Property IsResponsible As Boolean
End Class
