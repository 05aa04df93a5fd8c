''' <summary>
''' Reduced record pairing an Id with its Text, as listed by AttachmentTemplate.
''' </summary>
Public Class JournalAttachmentTypeCompact
    Public Property Id As Integer
    Public Property Text As String
End Class
