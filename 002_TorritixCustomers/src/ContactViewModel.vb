''' <summary>
''' Pairs a contact type label with its value, both as plain strings.
''' </summary>
Friend Class ContactViewModel

#Region "Property"
    Public Property Type As String
    Public Property Value As String
#End Region

End Class
