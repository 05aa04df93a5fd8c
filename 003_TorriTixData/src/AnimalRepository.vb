''' <summary>
''' Reads and writes animal rows through one LINQ to SQL data context that is passed in at
''' construction and shared by every method. The lookup and search methods turn rows into
''' ShortAnimal objects, filter them by customer or by name prefix, and sort them by name. When the
''' configured country code is "se", they also build a registration number and can search on it. The
''' mass-mail methods turn rows into AnimalsForMassMail objects, adding diagnosis and medication
''' text from database functions. The add and delete methods submit their change straight away.
''' </summary>
Public Class AnimalRepository
    Private ReadOnly Context As TorriTixDataContext

    Public Sub New(ByVal DbContext As TorriTixDataContext)
        Context = DbContext
    End Sub

    ''' <summary>
    ''' Returns one customer's animals, skipping inactive ones. An animal is dropped only when it
    ''' has an inactive ID and that reason's col_RemoveFrom is 1 or -1, since Math.Abs is used.
    ''' Animals with no inactive ID are kept, and so are those whose reason holds another value,
    ''' such as 0 or 2. The customer filter runs on the projected col_CustomerID, after the Select.
    ''' </summary>
    Public Function GetAnimalsLookupList(ByVal pCustomerId As Integer) As List(Of ShortAnimal)
        Dim query As IQueryable(Of ShortAnimal) = Nothing

        ' Only this branch fills AnimalRegistrationNo, as year, slash, year-id. For example, year
        ' 2020 and year-id 15 give "2020/15". In the other branch the property is left unset.
        If Torritix.AppConfig.Settings.Enterprise.CountryCode = "se" Then
            query = (From a In Context.tbl_Animals
                     Where Not (a.col_AnimalInactiveID.HasValue AndAlso Math.Abs(a.tbl_AnimalInactive.col_RemoveFrom) = 1)
                     Select New ShortAnimal() With {.col_ID = a.col_ID, .col_AnimalBreedID = a.col_AnimalBreedID, .Breed = Translations.Instance.Breeds.GetValue(a.col_AnimalBreedID), .AnimalRegistrationNo = a.col_RYear & "/" & CInt(a.col_RYearId), .col_Name = a.col_Name, .col_CustomerID = a.col_CustomerID, .col_CustomerName = a.tbl_Customer.col_Customer, .col_SpeciesID = a.col_AnimalSpeciesID, .Species = Translations.Instance.Species.GetValue(a.col_AnimalSpeciesID)}).Where(Function(c) c.col_CustomerID = pCustomerId)
        Else
            query = (From a In Context.tbl_Animals
                     Where Not (a.col_AnimalInactiveID.HasValue AndAlso Math.Abs(a.tbl_AnimalInactive.col_RemoveFrom) = 1)
                     Select New ShortAnimal() With {.col_ID = a.col_ID, .col_AnimalBreedID = a.col_AnimalBreedID, .Breed = Translations.Instance.Breeds.GetValue(a.col_AnimalBreedID), .col_Name = a.col_Name, .col_CustomerID = a.col_CustomerID, .col_CustomerName = a.tbl_Customer.col_Customer, .col_SpeciesID = a.col_AnimalSpeciesID, .Species = Translations.Instance.Species.GetValue(a.col_AnimalSpeciesID)}).Where(Function(c) c.col_CustomerID = pCustomerId)
        End If

        ' The query is deferred, so nothing runs against the database until ToList. The result is
        ' ordered by animal name.
        Return query.OrderBy(Function(a) a.col_Name).ToList
    End Function

    ''' <summary>
    ''' Same projection and customer filter as GetAnimalsLookupList, but with no inactive filter, so
    ''' every animal of the customer is returned.
    ''' </summary>
    Public Function GetAnimalsIncludingInactiveLookupList(ByVal pCustomerId As Integer) As List(Of ShortAnimal)
        Dim query As IQueryable(Of ShortAnimal) = Nothing

        If Torritix.AppConfig.Settings.Enterprise.CountryCode = "se" Then
            query = (From a In Context.tbl_Animals
                     Select New ShortAnimal() With {.col_ID = a.col_ID, .col_AnimalBreedID = a.col_AnimalBreedID, .Breed = Translations.Instance.Breeds.GetValue(a.col_AnimalBreedID), .AnimalRegistrationNo = a.col_RYear & "/" & CInt(a.col_RYearId), .col_Name = a.col_Name, .col_CustomerID = a.col_CustomerID, .col_CustomerName = a.tbl_Customer.col_Customer, .col_SpeciesID = a.col_AnimalSpeciesID, .Species = Translations.Instance.Species.GetValue(a.col_AnimalSpeciesID)}).Where(Function(c) c.col_CustomerID = pCustomerId)
        Else
            query = (From a In Context.tbl_Animals
                     Select New ShortAnimal() With {.col_ID = a.col_ID, .col_AnimalBreedID = a.col_AnimalBreedID, .Breed = Translations.Instance.Breeds.GetValue(a.col_AnimalBreedID), .col_Name = a.col_Name, .col_CustomerID = a.col_CustomerID, .col_CustomerName = a.tbl_Customer.col_Customer, .col_SpeciesID = a.col_AnimalSpeciesID, .Species = Translations.Instance.Species.GetValue(a.col_AnimalSpeciesID)}).Where(Function(c) c.col_CustomerID = pCustomerId)
        End If

        Return query.OrderBy(Function(a) a.col_Name).ToList
    End Function

    ''' <summary>
    ''' Searches all customers' active animals by prefix, using the same inactive rule as
    ''' GetAnimalsLookupList. In the "se" branch a row matches when either the name or the
    ''' registration number starts with the text. For example, "2020/" matches every animal
    ''' registered under year 2020.
    ''' </summary>
    Public Function GetAnimalsByName(ByVal pSearchText As String) As List(Of ShortAnimal)
        Dim query As IQueryable(Of ShortAnimal) = Nothing

        If Torritix.AppConfig.Settings.Enterprise.CountryCode = "se" Then
            query = (From a In Context.tbl_Animals
                     Where Not (a.col_AnimalInactiveID.HasValue AndAlso Math.Abs(a.tbl_AnimalInactive.col_RemoveFrom) = 1)
                     Select New ShortAnimal() With {.col_ID = a.col_ID, .col_AnimalBreedID = a.col_AnimalBreedID, .Breed = Translations.Instance.Breeds.GetValue(a.col_AnimalBreedID), .AnimalRegistrationNo = a.col_RYear & "/" & CInt(a.col_RYearId), .col_Name = a.col_Name, .col_CustomerID = a.col_CustomerID, .col_CustomerName = a.tbl_Customer.col_Customer, .col_SpeciesID = a.col_AnimalSpeciesID, .Species = Translations.Instance.Species.GetValue(a.col_AnimalSpeciesID)}).Where(Function(c) (c.col_Name.StartsWith(pSearchText) Or c.AnimalRegistrationNo.StartsWith(pSearchText)))
        Else
            ' Only names are matched here, because AnimalRegistrationNo is not filled outside the
            ' "se" branch.
            query = (From a In Context.tbl_Animals
                     Where Not (a.col_AnimalInactiveID.HasValue AndAlso Math.Abs(a.tbl_AnimalInactive.col_RemoveFrom) = 1)
                     Select New ShortAnimal() With {.col_ID = a.col_ID, .col_AnimalBreedID = a.col_AnimalBreedID, .Breed = Translations.Instance.Breeds.GetValue(a.col_AnimalBreedID), .col_Name = a.col_Name, .col_CustomerID = a.col_CustomerID, .col_CustomerName = a.tbl_Customer.col_Customer, .col_SpeciesID = a.col_AnimalSpeciesID, .Species = Translations.Instance.Species.GetValue(a.col_AnimalSpeciesID)}).Where(Function(c) c.col_Name.StartsWith(pSearchText))
        End If

        Return query.OrderBy(Function(a) a.col_Name).ToList
    End Function

    ''' <summary>
    ''' Same prefix search as GetAnimalsByName, but inactive animals are included.
    ''' </summary>
    Public Function GetAnimalsByNameIncludingInactive(ByVal pSearchText As String) As List(Of ShortAnimal)
        Dim query As IQueryable(Of ShortAnimal) = Nothing

        If Torritix.AppConfig.Settings.Enterprise.CountryCode = "se" Then
            query = (From a In Context.tbl_Animals
                     Select New ShortAnimal() With {.col_ID = a.col_ID, .col_AnimalBreedID = a.col_AnimalBreedID, .Breed = Translations.Instance.Breeds.GetValue(a.col_AnimalBreedID), .AnimalRegistrationNo = a.col_RYear & "/" & CInt(a.col_RYearId), .col_Name = a.col_Name, .col_CustomerID = a.col_CustomerID, .col_CustomerName = a.tbl_Customer.col_Customer, .col_SpeciesID = a.col_AnimalSpeciesID, .Species = Translations.Instance.Species.GetValue(a.col_AnimalSpeciesID)}).Where(Function(c) (c.col_Name.StartsWith(pSearchText) Or c.AnimalRegistrationNo.StartsWith(pSearchText)))
        Else
            query = (From a In Context.tbl_Animals
                     Select New ShortAnimal() With {.col_ID = a.col_ID, .col_AnimalBreedID = a.col_AnimalBreedID, .Breed = Translations.Instance.Breeds.GetValue(a.col_AnimalBreedID), .col_Name = a.col_Name, .col_CustomerID = a.col_CustomerID, .col_CustomerName = a.tbl_Customer.col_Customer, .col_SpeciesID = a.col_AnimalSpeciesID, .Species = Translations.Instance.Species.GetValue(a.col_AnimalSpeciesID)}).Where(Function(c) (c.col_Name.StartsWith(pSearchText)))
        End If

        Return query.OrderBy(Function(a) a.col_Name).ToList
    End Function

    ''' <summary>
    ''' Returns every animal with no filtering, with its customer, birth data, translated breed and
    ''' species, and diagnosis and medication text. The text comes from the database functions,
    ''' called once per animal.
    ''' </summary>
    Public Function GetAnimalsForMassMail() As List(Of AnimalsForMassMail)

        Dim query As IQueryable(Of AnimalsForMassMail) = Nothing
        query = (From a In Context.tbl_Animals
                 Select New AnimalsForMassMail() With
                        {
                            .col_CustomerID = a.col_CustomerID,
                            .col_Customer = a.tbl_Customer.col_Customer,
                            .col_AnimalID = a.col_ID,
                            .col_Animal = a.col_Name,
                            .col_AnimalBirthDate = a.BirthDate.Replace("?", ""),
                            .col_AnimalBirthYear = a.col_BirthYear,
                            .col_AnimalBreed = Translations.Instance.Breeds.GetValue(a.col_AnimalBreedID),
                            .col_AnimalSpecie = Translations.Instance.Species.GetValue(a.col_AnimalSpeciesID),
                            .Diagnoses = Context.ufn_GetAnimalDiagnosesAsString(a.col_ID),
                            .Medications = Context.ufn_GetAnimalMedicationsAsString(a.col_ID)
                        })

        Return query.OrderBy(Function(a) a.col_Animal).ToList
    End Function

    ''' <summary>
    ''' A value of 1 in vSearchActiveCustomer or vSearchActiveAnimal switches on the matching
    ''' active-only filter; any other value leaves it off. A non-empty vList restricts the result to
    ''' animals whose customer answered one of those consents with response type 1.
    ''' </summary>
    Public Function GetAnimalsForMassMailWithConsents(ByVal vList As List(Of Integer), ByVal vSearchActiveCustomer As Integer, ByVal vSearchActiveAnimal As Integer) As List(Of AnimalsForMassMail)

        Dim query As IQueryable(Of AnimalsForMassMail) = Nothing
        ' The group join with DefaultIfEmpty is a left outer join. An animal appears once per
        ' consent row of its customer, or once with empty consent fields when the customer has
        ' none.
        query = (From a In Context.tbl_Animals
                 Group Join cc In Context.tbl_CustomerConsents
                    On a.col_CustomerID Equals cc.col_CustomerID
                    Into AnimalConsent = Group
                 From cc In AnimalConsent.DefaultIfEmpty
                 Select New AnimalsForMassMail() With
                        {
                            .col_CustomerID = a.col_CustomerID,
                            .col_Customer = a.tbl_Customer.col_Customer,
                            .col_AnimalID = a.col_ID,
                            .col_Animal = a.col_Name,
                            .col_AnimalBirthDate = a.BirthDate.Replace("?", ""),
                            .col_AnimalBirthYear = a.col_BirthYear,
                            .col_AnimalBreed = Translations.Instance.Breeds.GetValue(a.col_AnimalBreedID),
                            .col_AnimalSpecie = Translations.Instance.Species.GetValue(a.col_AnimalSpeciesID),
                            .Diagnoses = Context.ufn_GetAnimalDiagnosesAsString(a.col_ID),
                            .Medications = Context.ufn_GetAnimalMedicationsAsString(a.col_ID),
                            .col_AnimalInactiveID = a.col_AnimalInactiveID,
                            .col_IsInActive = a.tbl_Customer.col_IsInActive,
                            .col_ConsentId = cc.col_ConsentID,
                            .col_ResponseType = cc.col_ResponseType
                        })

        If vSearchActiveCustomer = 1 Then
            ' Keeps only rows whose customer's col_IsInActive is 0.
            query = query.Where(Function(f) f.col_IsInActive = 0)
        End If

        If vSearchActiveAnimal = 1 Then
            ' This rule is stricter than the lookup methods. Any animal with an inactive ID is
            ' removed, whatever its col_RemoveFrom value.
            query = query.Where(Function(f) Not f.col_AnimalInactiveID.HasValue)
        End If

        If Not vList Is Nothing AndAlso vList.Count > 0 Then
            ' For example, with vList {3, 5}, an animal is kept when its customer's consent 5 row
            ' has response type 1. Rows for other consents or other response types of that
            ' customer are dropped.
            query = query.Where(Function(c) vList.Contains(CInt(c.col_ConsentId)) And CInt(c.col_ResponseType) = 1)
        Else
            query = query.OrderBy(Function(a) a.col_Customer)
        End If

        ' Grouping by animal ID and taking First collapses the duplicate rows from the join,
        ' leaving one row per animal. The final order is by animal name.
        Return query.GroupBy(Function(g) g.col_AnimalID).Select(Function(f) f.First).OrderBy(Function(a) a.col_Animal).ToList
    End Function


    ''' <summary>
    ''' Returns the tracked entity for that ID, or Nothing when no row matches. SingleOrDefault
    ''' throws if more than one row matches.
    ''' </summary>
    Public Function GetAnimal(ByVal pAnimalID As Integer) As tbl_Animal

        Return (From a In Context.tbl_Animals
                Where a.col_ID = pAnimalID
                Select a).SingleOrDefault
    End Function

    ''' <summary>
    ''' Creates an animal named from the TestAnimalName resource for the given customer. The species
    ''' is looked up only when vSpeciesId is above 0. If no species has that ID, FirstOrDefault
    ''' yields Nothing and the species stays unset.
    ''' </summary>
    Public Function AddTestAnimal(ByVal pCustomerId As Integer, ByVal vSpeciesId As Integer) As tbl_Animal
        Dim newAnimal As New tbl_Animal

        newAnimal.col_Name = Torritix.Common.Resources.StringsRes.TestAnimalName
        newAnimal.col_CustomerID = pCustomerId

        If vSpeciesId > 0 Then
            newAnimal.tbl_AnimalSpecy = (From f In Context.tbl_AnimalSpecies
                                         Where f.col_ID = vSpeciesId
                                         Select f).FirstOrDefault
        End If


        Context.tbl_Animals.InsertOnSubmit(newAnimal)
        ' SubmitChanges writes everything pending on the shared context, not only this insert. Any
        ' other changes waiting on the context are sent too.
        Context.SubmitChanges()

        Return newAnimal
    End Function

    Public Sub DeleteAnimal(ByVal pAnimalId As Integer)
        ' The lookup goes through GetAnimal, so an unknown ID gives Nothing, and the method then
        ' does nothing.
        Dim animal As tbl_Animal = GetAnimal(pAnimalId)

        If Not animal Is Nothing Then
            Context.tbl_Animals.DeleteOnSubmit(animal)
            ' The delete is sent at once. Like the insert, it also flushes any other changes
            ' pending on the shared context.
            Context.SubmitChanges()
        End If
    End Sub

End Class
