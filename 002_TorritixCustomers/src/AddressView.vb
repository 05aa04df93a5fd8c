Imports System.ComponentModel.DataAnnotations
Imports Torritix.Utility

Public Class AddressView
	Inherits ViewModel

	''' <summary>
	''' Contacts (Child)
	''' </summary>
	Private m_Contacts As New List(Of ContactView)

	''' <summary>
	''' Navn
	''' </summary>
	<Display(Name:="colName", ResourceType:=GetType(My.Resources.Resources))>
	Property Name As String  ' name

	''' <summary>
	''' Address
	''' </summary>
	<Display(Name:="colVisitAddress", ResourceType:=GetType(My.Resources.Resources))>
	Property VisitAddress As String  ' visitAddress

	''' <summary>
	''' ZipCode
	''' </summary>
	<Display(Name:="colZipCode", ResourceType:=GetType(My.Resources.Resources))>
	Property ZipCode As String

	''' <summary>
	''' Inactive (Ikke vist i grid)
	''' </summary>
	<Display(Name:="colInactive", ResourceType:=GetType(My.Resources.Resources), AutoGenerateField:=False)>
	Property Inactive As Int32

	''' <summary>
	''' ZipCodeID (Skjult kollonne)
	''' </summary>
	<Display(AutoGenerateField:=False)>
	Property ZipCodeID As Integer?

	''' <summary>
	''' Comment (Skjult kollonne)
	''' </summary>
	<Display(AutoGenerateField:=False)>
	Property Comment As String

	''' <summary>
	''' Contact
	''' </summary>
	<Display(AutoGenerateField:=False)>
	Property Contacts As List(Of ContactView)
		Get
			Return m_Contacts
		End Get
		Set(ByVal value As List(Of ContactView))
			m_Contacts = value
		End Set
	End Property

End Class
