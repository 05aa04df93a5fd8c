''' <summary>
''' Holds a status entry with its localized display text and an optional enum ID.
''' </summary>
Public Class JournalStatusItem
    Property ID() As Integer
    Property LocalizedStatus() As String
    Property EnumID() As Integer?
End Class
