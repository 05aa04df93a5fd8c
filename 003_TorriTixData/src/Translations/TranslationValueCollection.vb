Namespace Translations
Public Class TranslationValueCollection
	Inherits System.Collections.ObjectModel.Collection(Of TranslationItem)

	''' <summary>
	''' Get an Id's value
	''' </summary>
	''' <param name="id">The TraslationItem id</param>
	''' <returns>A string representing the value associated with that id.</returns>
	''' <remarks>The value returned consists of the value associated with the 
	''' selected language code.</remarks>
	Public Function GetValue(id As Integer) As String
		' The first item with the id wins; with no match the loop ends and the function returns
		' Nothing.
		For Each item In Me.Items
			If item.Id = id Then
				Return item.Value
			End If
		Next
	End Function

	''' <summary>
	''' Get the Id associated with a given value.
	''' </summary>
	''' <param name="name">The value</param>
	''' <returns>The Id associated with that value.</returns>
	Public Function GetId(name As String) As Integer
		Dim lId = 0
		' The loop never exits early, so with duplicate values the last matching id wins; 0 means
		' no match.
		For Each item In Me.Items
			If item.Value = name Then
				lId = item.Id
			End If
		Next

		Return lId
	End Function

End Class
End Namespace
