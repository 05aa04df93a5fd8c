' Runs a free-text search over the loaded customers and their animals and returns ranked hits.
' Search builds one SearchQuery from the text. For each customer it turns the customer's fields
' into a ValueList and matches them, then matches each animal on a clone of that query taken after
' the customer match. A customer with an animal whose clone has every term matched gives one row
' per such animal; otherwise a customer whose own fields match every term gives a single row with
' an empty AnimalViewModel. CustomerSearchResult wraps each pair and reads its display fields
' straight from the two view models.
Imports Torritix.Utility

''' <summary>
''' Score is set by Search; every read-only property reads live from the wrapped view models rather
''' than holding a copy.
''' </summary>
Class CustomerSearchResult
	''' <summary>
	''' Search never passes Nothing for pAnimal. Customer-only hits get a fresh AnimalViewModel, so
	''' their Animal* properties return defaults (Nothing strings, no birth date).
	''' </summary>
	Sub New(pCustomer As CustomerViewModel, pAnimal As AnimalViewModel)
		m_Animal = pAnimal
		m_Customer = pCustomer
	End Sub

	Public Property Score As Integer
	Public Property MatchesCustomer As Boolean
	Public Property MatchesAnimal As Boolean

	Private m_Animal As AnimalViewModel
	Private m_Customer As CustomerViewModel

	''' <summary>
	''' Returned as is; it can be Nothing, since GetCustomerValues guards against that.
	''' </summary>
	Public ReadOnly Property ContactValues As IEnumerable(Of ContactViewModel)
		Get
			Return m_Customer.Contacts
		End Get
	End Property

	Public ReadOnly Property Customer As CustomerViewModel
		Get
			Return m_Customer
		End Get
	End Property


	Public ReadOnly Property Animal As AnimalViewModel
		Get
			Return m_Animal
		End Get
	End Property

	Public ReadOnly Property CustomerNumber As Integer?
		Get
			Return m_Customer.CustomerNumber
		End Get
	End Property

	Public ReadOnly Property CustomerRegistered As Date?
		Get
			Return m_Customer.Registered
		End Get
	End Property

	Public ReadOnly Property CustomerUpdated As Date?
		Get
			Return m_Customer.Updated
		End Get
	End Property

	Public ReadOnly Property CustomerFirstName As String
		Get
			Return m_Customer.FirstName
		End Get
	End Property

	Public ReadOnly Property CustomerLastName As String
		Get
			Return m_Customer.LastName
		End Get
	End Property

	Public ReadOnly Property CustomerFullName As String
		Get
			Return m_Customer.FullName
		End Get
	End Property

	Public ReadOnly Property CustomerVisitAddres As String
		Get
			Return m_Customer.VisitAddress
		End Get
	End Property

	Public ReadOnly Property CustomerAddress As String
		Get
			Return m_Customer.Address
		End Get
	End Property

	Public ReadOnly Property CustomerPostalCode As String
		Get
			Return m_Customer.PostCode
		End Get
	End Property

	Public ReadOnly Property CustomerDateOfBirth As Date?
		Get
			Return m_Customer.DateOfBirth
		End Get
	End Property

	Public ReadOnly Property CustomerPersonalNumber As String
		Get
			Return m_Customer.PersonalNumber
		End Get
	End Property

	Public ReadOnly Property CustomerOrgNumber As String
		Get
			Return m_Customer.OrgNumber
		End Get
	End Property

	Public ReadOnly Property CustomerType As String
		Get
			Return m_Customer.CustomerType
		End Get
	End Property

	Public ReadOnly Property CustomerProducerNumber As String
		Get
			Return m_Customer.ProducerNumber
		End Get
	End Property

	Public ReadOnly Property AnimalName As String
		Get
			Return m_Animal.Name
		End Get
	End Property

	Public ReadOnly Property AnimalSpecies As String
		Get
			Return m_Animal.Species
		End Get
	End Property

	Public ReadOnly Property AnimalBirthDate As Date?
		Get
			Return m_Animal.BirthDate
		End Get
	End Property

	Public ReadOnly Property AnimalChipNo As String
		Get
			Return m_Animal.ChipNo
		End Get
	End Property

	Public ReadOnly Property AnimalRegNo As String
		Get
			Return m_Animal.RegNumber
		End Get
	End Property

	Public ReadOnly Property AnimalInsuranceNo As String
		Get
			Return m_Animal.InsuranceNumber
		End Get
	End Property

	Public ReadOnly Property AnimalBreed As String
		Get
			Return m_Animal.Breed
		End Get
	End Property

	Public ReadOnly Property AnimalColor As String
		Get
			Return m_Animal.Color
		End Get
	End Property

	Public ReadOnly Property AnimalGender As String
		Get
			Return m_Animal.Gender
		End Get
	End Property

	Public ReadOnly Property AnimalInsuranceCompany As String
		Get
			Return m_Animal.InsuranceCompany
		End Get
	End Property

	Public ReadOnly Property AnimalInactivatedDueTo As String
		Get
			Return m_Animal.InactivatedDueTo
		End Get
	End Property

	Public ReadOnly Property AnimalPassport As String
		Get
			Return m_Animal.Passport
		End Get
	End Property

End Class

Partial Class CustomerSearchRepository

	''' <summary>
	''' Nothing until LoadDataIfNeeded has run.
	''' </summary>
	Private m_Customers As List(Of CustomerViewModel)
	Private m_SyncLock As New Object
	Private Translation As Data.Translations = Data.Translations.Instance


	''' <summary>
	''' Checked before each customer and each animal. Search resets it to False when it starts, so a
	''' request made before the call is discarded.
	''' </summary>
	Public Property StopSearch As Boolean
	''' <summary>
	''' Both values are set only when Search returns. The time includes LoadDataIfNeeded.
	''' </summary>
	Public Property SearchTimeInMs As Long
	Public Property SearchWasStopped As Boolean

	''' <summary>
	''' Gives an empty string when pID has no value or is not a key, e.g. pID = Nothing gives "".
	''' </summary>
	Private Function GetValue(pDictionary As Dictionary(Of Integer, String), pID As Integer?) As String
		If pID.HasValue AndAlso pDictionary.ContainsKey(pID.Value) Then
			Return pDictionary.Item(pID.Value)
		Else
			Return String.Empty
		End If
	End Function

	Public Function Search(pText As String) As List(Of CustomerSearchResult)
		Dim vSw As New Stopwatch
		vSw.Start()

		' Runs before the stop flag is reset and inside the timing, so loading time counts in
		' SearchTimeInMs.
		LoadDataIfNeeded()
		StopSearch = False
		Dim vResult As New List(Of CustomerSearchResult)

		Dim vAllQuery As New SearchQuery(pText)


		For Each t In m_Customers
			If StopSearch Then
				Exit For
			End If

			' The same query object serves every customer, so its match state must be cleared
			' first.
			vAllQuery.ClearMatched()

			Dim vCustomerValues As ValueList = GetCustomerValues(t)
			Dim vCustomerMatch As SearchQuery.MatchResult = vAllQuery.Matches(vCustomerValues)

			Dim CustomerMatchesAnAnimal As Boolean = False

			For Each a In t.Animals
				' This leaves the animal loop. The customer loop then stops before the next customer,
				' and the current customer may still be added as a customer-only hit.
				If StopSearch Then
					Exit For
				End If

				' A fresh clone per animal keeps one animal's matches out of the next animal and
				' out of vAllQuery, which the customer-only check below reads.
				Dim vSq As SearchQuery = vAllQuery.CloneQuery
				Dim vAnimalValues As ValueList = GetAnimalValues(a)
				Dim vMatch As SearchQuery.MatchResult = vSq.Matches(vAnimalValues)
				If vSq.AllMatched Then
					Dim vSearchResult As New CustomerSearchResult(t, a)
					' Pair score is customer plus animal score, e.g. 3 + 5 = 8.
					vSearchResult.Score = vCustomerMatch.Score + vMatch.Score
					vResult.Add(vSearchResult)
					CustomerMatchesAnAnimal = True
				End If
			Next

			' A customer-only row is added only when no animal row was, so a customer with two
			' matching animals gives two rows and no third. A customer without animals can still
			' match here.
			If vAllQuery.AllMatched() And Not CustomerMatchesAnAnimal Then
				Dim vSearchResult As New CustomerSearchResult(t, New AnimalViewModel)
				vSearchResult.Score = vCustomerMatch.Score
				vResult.Add(vSearchResult)
			End If
		Next

		vSw.Stop()
		SearchTimeInMs = vSw.ElapsedMilliseconds
		SearchWasStopped = Me.StopSearch
		' Highest score first, on every search; equal scores by name, ignoring case under the
		' enterprise country's culture. The ordering is stable, so rows with equal scores and names
		' keep the order they were found in.
		Return vResult.OrderByDescending(Function(c) c.Score).ThenBy(Function(c) c.CustomerFullName, StringComparer.Create(CountryCultureInfo.GetCurrentCultureInfo(AppConfig.Settings.Enterprise.CountryCode), True)).ToList()
	End Function

	''' <summary>
	''' Address is added only when it differs from VisitAddress ignoring case. PostCode and ZipCity
	''' are skipped when blank, while the other fields are added even when Nothing or empty.
	''' </summary>
	Public Function GetCustomerValues(vCustomer As CustomerViewModel) As ValueList
		Dim vValues As New ValueList

		If vCustomer.CustomerNumber.HasValue Then
			vValues.Add(vCustomer.CustomerNumber.Value.ToString)
		End If

		vValues.Add(vCustomer.FirstName)
		vValues.Add(vCustomer.LastName)
		vValues.Add(vCustomer.FullName)
		vValues.Add(vCustomer.CustomerType)
		vValues.Add(vCustomer.VisitAddress)
		If String.Compare(vCustomer.Address, vCustomer.VisitAddress, StringComparison.InvariantCultureIgnoreCase) <> 0 Then
			vValues.Add(vCustomer.Address)
		End If
		If Not String.IsNullOrWhiteSpace(vCustomer.PostCode) Then
			vValues.Add(vCustomer.PostCode)
		End If
		If Not String.IsNullOrWhiteSpace(vCustomer.ZipCity) Then
			vValues.Add(vCustomer.ZipCity)
		End If
		vValues.Add(vCustomer.PersonalNumber)
		vValues.Add(vCustomer.OrgNumber)
		vValues.Add(vCustomer.ProducerNumber)
		If vCustomer.Contacts IsNot Nothing Then
			For Each cnt In vCustomer.Contacts
				vValues.Add(cnt.Value)
			Next
		End If

		Return vValues
	End Function

	''' <summary>
	''' The ID is always added as text, so a numeric search can hit an animal's ID. The birth date
	''' is formatted with the current culture, so a date term must match that format.
	''' </summary>
	Public Function GetAnimalValues(vAnimal As AnimalViewModel) As ValueList
		Dim vValues As New ValueList
		vValues.Add(vAnimal.Name)
		vValues.Add(vAnimal.ChipNo)
		vValues.Add(vAnimal.RegNumber)
		vValues.Add(vAnimal.InsuranceNumber)
		vValues.Add(vAnimal.Passport)
		vValues.Add(vAnimal.Comment)
		vValues.Add(vAnimal.ID.ToString)
		vValues.Add(vAnimal.InsuranceCompany)
		vValues.Add(vAnimal.Breed)
		vValues.Add(vAnimal.Color)
		vValues.Add(vAnimal.Gender)
		vValues.Add(vAnimal.Species)
		vValues.Add(vAnimal.InactivatedDueTo)

		If vAnimal.BirthDate.HasValue Then
			vValues.Add(vAnimal.BirthDate.Value.ToString)
		End If
		Return vValues
	End Function

End Class
