' Runs address searches on a background thread and hands the matches to the caller through Result
' and OnCompleted. StartSearch gives each call a newer id, and a thread only searches if its id is
' still the latest once it holds m_SyncLock. That lock also guards clearing the cached address
' list when the repository reports a change. Search keeps each address whose name, visit address
' and zip code the SearchQuery reports as all matched. It leaves the loop early when StopSearch is
' called, and records that in SearchWasStopped.
Imports Torritix.Utility

Public Class AddressSearch
	Private m_StopSearch As Boolean
	Private m_AddressRepository As AddressRepository
	Private m_Items As List(Of AddressView)
	Private m_SearchThread As Threading.Thread = Nothing
	Private m_SyncLock As New Object
	Private m_SearchId As Integer

	Public Property SearchWasStopped As Boolean

	Public Property OnCompleted As Action

	Public Property Result As New List(Of AddressView)

	Public Sub New(pAddressRepository As AddressRepository)
		m_AddressRepository = pAddressRepository
		' A saved or deleted address is read again by the next search.
		AddHandler m_AddressRepository.ChangeNotification, Sub(s, e)
			SyncLock m_SyncLock
				m_Items = Nothing
			End SyncLock
		End Sub
	End Sub

	Private Sub LoadDataIfNeeded()
		If m_Items Is Nothing Then
			' Loaded on the first search and then reused until the repository reports a save or
			' a delete.
			m_Items = m_AddressRepository.FindAll()
		End If
	End Sub

	Public Sub StopSearch()
		m_StopSearch = True
	End Sub

	Public Sub StartSearch(pText As String)
		StopSearch()
		' A thread that gets the lock after a later call has raised the id finds its own id
		' outdated and does nothing. For example, if calls 1 and 2 both wait on the lock, only
		' search 2 runs.
		Dim searchId As Integer = Threading.Interlocked.Increment(m_SearchId)
		m_SearchThread = New Threading.Thread(Sub()
			SyncLock m_SyncLock
				If searchId = m_SearchId Then
					Result = Search(pText)
					If OnCompleted IsNot Nothing Then
						' This callback runs on the search thread while m_SyncLock is still held.
						OnCompleted.Invoke()
					End If
				End If
			End SyncLock
		End Sub)
		m_SearchThread.Start()
	End Sub

	Private Function Search(pText As String) As List(Of AddressView)
		LoadDataIfNeeded()
		' The flag is cleared here so that the StopSearch issued by this search's own StartSearch
		' does not end it at once.
		m_StopSearch = False
		Dim result2 As New List(Of AddressView)
		Dim q As New SearchQuery(pText)
		For Each item As AddressView In m_Items
			If m_StopSearch Then Exit For
			' The same query object is reused for every address, so its match state must be reset
			' before each one.
			q.ClearMatched()
			Dim ValueList As ValueList = GetValues(item)
			q.Matches(ValueList)
			If q.AllMatched Then
				result2.Add(item)
			End If
		Next item
		SearchWasStopped = m_StopSearch
		Return result2
	End Function

	Private Function GetValues(pItem As AddressView) As ValueList
		Dim result As New ValueList
		result.Add(pItem.Name)
		result.Add(pItem.VisitAddress)
		result.Add(pItem.ZipCode)
		Return result
	End Function

End Class
