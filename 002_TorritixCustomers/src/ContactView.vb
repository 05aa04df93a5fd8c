''' <summary>
''' One entry of AddressView.Contacts. DefaultValue and UseSMS are plain flags with no behaviour
''' here.
''' </summary>
Public Class ContactView : Inherits Utility.ViewModel

	''' <summary>
	''' AddressId
	''' </summary>
	Property AddressID As Integer

	''' <summary>
	''' ContactTypeID
	''' </summary>
	Property ContactTypeID As Integer

	''' <summary>
	''' Value
	''' </summary>
	Property Value As String

	''' <summary>
	''' Comment
	''' </summary>
	Property Comment As String

	''' <summary>
	''' DefaultValue
	''' </summary>
	Property DefaultValue As Boolean

	''' <summary>
	''' UseSMS
	''' </summary>
	Property UseSMS As Boolean

End Class
