''' <summary>
''' View model row for one logged contact, with its type, value and message.
''' </summary>
Public Class ContactLogView : Inherits Utility.ViewModel

	Property DateCreated As Date

	Property ContactTypeID As Int32

	Property ContactType As String

	Property Value As String

	Property Subject As String

	Property Text As String

End Class
