Imports System.Collections.Generic


''' <summary>
''' This list is read-only. Unlike TranslationValueCollection, ids here are Integer?, so callers
''' must handle a null id or result.
''' </summary>
Public Interface ITranslationList
	Inherits IReadOnlyList(Of TranslationItem)

	''' <summary>
	''' Get an Id's value
	''' </summary>
	''' <param name="id">The TraslationItem id</param>
	''' <returns>A string representing the value associated with that id.</returns>
	''' <remarks>The value returned consists of the value associated with the 
	''' selected language code.</remarks>
	Function GetValue(id As Integer?) As String

	''' <summary>
	''' Get the Id associated with a given value.
	''' </summary>
	''' <param name="name">The value</param>
	''' <returns>The Id associated with that value.</returns>
	Function GetID(name As String) As Integer?
End Interface
