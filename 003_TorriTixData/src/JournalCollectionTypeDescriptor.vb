''' <summary>
''' Holds an integer ID paired with a collection name, with no behavior.
''' </summary>
Public Class JournalCollectionTypeDescriptor
    Public Property col_ID As Integer
    Public Property col_CollectionName As String

End Class
