''' <summary>
''' Holds ID-to-name translation items as a list and resolves names in both directions. GetValue
''' looks up an ID through a dictionary built on first use; for language-dependent lists it falls
''' back to the shared Translations lookup. GetID scans the list by name, ignoring case.
''' </summary>
Public Class TranslationItem
	Property ID As Integer
	Property Name As String
End Class

Friend Class TranslationListMap
	Inherits List(Of TranslationItem)
	Implements ITranslationList

	Private m_Map As Dictionary(Of Integer, TranslationItem)
	Private m_TranslationTable As TranslationTable
	Private m_IsLanguageDependent As Boolean

	Sub New(pTranslationTable As TranslationTable, pIsLanguageDependent As Boolean)
		m_TranslationTable = pTranslationTable
		m_IsLanguageDependent = pIsLanguageDependent
	End Sub

	Friend Function GetTranslatedValue(id As Integer?) As String
		If Not id.HasValue Then
			Return ""
		End If

		' The map is built only on the first lookup, so items added to the list later are not
		' found until UpdateMap runs again.
		If m_Map Is Nothing Then
			UpdateMap()
		End If

		If m_Map.ContainsKey(id.Value) Then
			Dim item = m_Map(id.Value)
			If item IsNot Nothing Then
				Return item.Name
			End If
		End If

		Return ""
	End Function

	Public Function GetValue(id As Integer?) As String Implements ITranslationList.GetValue
		If Not id.HasValue Then
			Return ""
		End If

		Dim name = GetTranslatedValue(id)
		If String.IsNullOrEmpty(name) Then
			' This fallback runs only when the list's own name is empty: first the "no"
			' translation for the same table and ID, then "en". If both are empty, the empty name
			' is returned.
			If m_IsLanguageDependent Then
				name = Translations.Instance.GetTranslation(m_TranslationTable, id, "no")
				If String.IsNullOrEmpty(name) Then
					name = Translations.Instance.GetTranslation(m_TranslationTable, id, "en")
				End If
			End If
		End If

		Return name
	End Function

	Sub UpdateMap()
		SyncLock Me
			m_Map = New Dictionary(Of Integer, TranslationItem)
			For Each item As TranslationItem In Me
				' Indexer assignment rather than Add means a duplicate ID keeps the last item in
				' list order instead of throwing.
				m_Map(item.ID) = item
			Next
		End SyncLock
	End Sub

	Public Function GetID(name As String) As Integer? Implements ITranslationList.GetID
		Dim item = Me.FirstOrDefault(Function(e) String.Compare(e.Name, name, True) = 0)
		If item IsNot Nothing Then
			Return item.ID
		End If

		Return Nothing
	End Function
End Class
