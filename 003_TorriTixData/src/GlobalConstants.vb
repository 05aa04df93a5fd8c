' Defines fixed lookup sets for animal records and the queries over them. PrescriptionGroup is an
' EnumClass whose shared properties are its values, and each value pairs an integer ID and
' description with the animal types it applies to. AnimalData reads the value sets of
' PrescriptionGroup, AgeGroup, AnimalGroup and AnimalTypeInfo through EnumClass.GetEnumValues and
' filters them by ID or by species, lower-casing both sides before comparing. It also maps species
' names to integer codes and turns a species, ID and type ID into a group description.
Imports Torritix.Common.DevTypes
Imports Torritix.Utility

Public Class PrescriptionGroup
    Inherits EnumClass

    ''' <summary>
    ''' AnimalTypes is Nothing when the optional constructor argument is omitted, and HasSpecie
    ''' treats that as matching no species.
    ''' </summary>
    Public Property AnimalTypes() As AnimalTypeInfo()
#Region "Enum Values"

    ''' <summary>
    ''' None has an empty array, so HasSpecie is False for it; the species filters in AnimalData
    ''' keep it by testing for ID 0 instead.
    ''' </summary>
    Public Shared Property None As PrescriptionGroup = New PrescriptionGroup(0, "Ingen værdi", New AnimalTypeInfo() {})

    ''' <summary>
    ''' IDs are grouped in tens by animal family: 10–15 cattle, goat and sheep; 16 mink; 20–23
    ''' salmonids; 30–35 poultry, chicken and fowls; and 98–99 cattle, goat and sheep again.
    ''' </summary>
    Public Shared Property Reproduction As PrescriptionGroup = New PrescriptionGroup(10, "Reproduktion, urogenitalsystem", {AnimalTypeInfo.Cattle, AnimalTypeInfo.Goat, AnimalTypeInfo.Sheep})
    Public Shared Property Item1 As PrescriptionGroup = New PrescriptionGroup(11, "Yver", {AnimalTypeInfo.Cattle, AnimalTypeInfo.Goat, AnimalTypeInfo.Sheep})
    Public Shared Property Item2 As PrescriptionGroup = New PrescriptionGroup(12, "Gastrointestiale lidelser", {AnimalTypeInfo.Cattle, AnimalTypeInfo.Goat, AnimalTypeInfo.Sheep})
    Public Shared Property Item3 As PrescriptionGroup = New PrescriptionGroup(13, "Respirationsvejslidelser", {AnimalTypeInfo.Cattle, AnimalTypeInfo.Goat, AnimalTypeInfo.Sheep})
    Public Shared Property Item4 As PrescriptionGroup = New PrescriptionGroup(14, "Led, lemmer, klove, centralnervesystem, hud", {AnimalTypeInfo.Cattle, AnimalTypeInfo.Goat, AnimalTypeInfo.Sheep})
    Public Shared Property Item5 As PrescriptionGroup = New PrescriptionGroup(15, "Stofskifte, fordøjelse kredsløb", {AnimalTypeInfo.Cattle, AnimalTypeInfo.Goat, AnimalTypeInfo.Sheep})
    Public Shared Property Item6 As PrescriptionGroup = New PrescriptionGroup(16, "Andet", {AnimalTypeInfo.Mink})

    Public Shared Property Item7 As PrescriptionGroup = New PrescriptionGroup(20, "Rødmundssyge", {AnimalTypeInfo.Salmonid})
    Public Shared Property Item8 As PrescriptionGroup = New PrescriptionGroup(21, "Furunkulose", {AnimalTypeInfo.Salmonid})
    Public Shared Property Item81 As PrescriptionGroup = New PrescriptionGroup(22, "Yngelsyndrom", {AnimalTypeInfo.Salmonid})
    ''' <summary>
    ''' Descriptions repeat across families (IDs 16, 23 and 34 share one), so the ID, not the text,
    ''' tells values apart.
    ''' </summary>
    Public Shared Property Item10 As PrescriptionGroup = New PrescriptionGroup(23, "Andet", {AnimalTypeInfo.Salmonid})

    Public Shared Property Item11 As PrescriptionGroup = New PrescriptionGroup(30, "Coccidiose", {AnimalTypeInfo.Poultry, AnimalTypeInfo.Chicken, AnimalTypeInfo.Fowls})
    Public Shared Property Item12 As PrescriptionGroup = New PrescriptionGroup(31, "Enteritis", {AnimalTypeInfo.Poultry, AnimalTypeInfo.Chicken, AnimalTypeInfo.Fowls})
    Public Shared Property Item13 As PrescriptionGroup = New PrescriptionGroup(32, "Hepatitis", {AnimalTypeInfo.Poultry, AnimalTypeInfo.Chicken, AnimalTypeInfo.Fowls})
    Public Shared Property Item14 As PrescriptionGroup = New PrescriptionGroup(33, "Salpingitis", {AnimalTypeInfo.Poultry, AnimalTypeInfo.Chicken, AnimalTypeInfo.Fowls})
    Public Shared Property Item15 As PrescriptionGroup = New PrescriptionGroup(34, "Andet", {AnimalTypeInfo.Poultry, AnimalTypeInfo.Chicken, AnimalTypeInfo.Fowls})
    Public Shared Property Item16 As PrescriptionGroup = New PrescriptionGroup(35, "Respirationsveje og -organer", {AnimalTypeInfo.Poultry, AnimalTypeInfo.Chicken, AnimalTypeInfo.Fowls})

    Public Shared Property Item17 As PrescriptionGroup = New PrescriptionGroup(98, "Ingen ordinationsgruppe", {AnimalTypeInfo.Cattle, AnimalTypeInfo.Goat, AnimalTypeInfo.Sheep})
    Public Shared Property Item18 As PrescriptionGroup = New PrescriptionGroup(99, "Vacciner og Sera", {AnimalTypeInfo.Cattle, AnimalTypeInfo.Goat, AnimalTypeInfo.Sheep})

#End Region

    Public Sub New(id As Integer, description As String, Optional animalTypes As AnimalTypeInfo() = Nothing)
        MyBase.New(id, description)
        Me.AnimalTypes = animalTypes
    End Sub

    Public Function HasSpecie(pSpecie As String) As Boolean
        If AnimalTypes Is Nothing Then Return False
        ' Both sides are lower-cased, so an input that differs from a Species value only in case
        ' still matches.
        pSpecie = pSpecie.EmptyIfNothing.ToLower
        Return AnimalTypes.Where(Function(t) t.Species.ToLower = pSpecie).Any
    End Function

End Class

Public Class AnimalData
    Public Function GetProductionGroups() As List(Of AgeGroup)
        Return EnumClass.GetEnumValues(Of AgeGroup)()
    End Function

    ''' <summary>
    ''' Filtering of production groups according to the specie
    ''' </summary>
    Public Function GetProductionGroupBySpecie(vSpecie As String) As List(Of AgeGroup)
        GetProductionGroupBySpecie = Nothing
        If Not vSpecie Is Nothing Then
            ' A Nothing specie yields Nothing, not an empty list. Unlike GetAnimalGroupBySpecie,
            ' only groups whose species matches are kept, and no ID 0 entry is added.
            GetProductionGroupBySpecie = GetProductionGroups.Where(Function(u) u.AnimalType.Species.ToLower = vSpecie.ToLower).ToList
        End If
    End Function

    Public Function GetProductionGroupByID(pID As Integer?) As AgeGroup
        ' A Nothing ID becomes 0, so GetProductionGroupByID(Nothing) looks up the group with ID 0
        ' and returns Nothing if there is none.
        Dim lID As Integer = pID.GetValueOrDefault
        Return GetProductionGroups.Where(Function(u) u.ID = lID).FirstOrDefault
    End Function

    Public Function GetAnimalGroups() As List(Of AnimalGroup)
        Return EnumClass.GetEnumValues(Of AnimalGroup)()
    End Function
    ''' <summary>
    ''' Filtering of animal groups according to the specie
    ''' </summary>
    Public Function GetAnimalGroupBySpecie(vSpecie As String) As List(Of AnimalGroup)
        GetAnimalGroupBySpecie = Nothing
        If Not vSpecie Is Nothing Then
            ' Groups without an AnimalType fail the species test, but the ID 0 group is kept for
            ' every non-null specie. So a specie that matches no group still yields a one-item
            ' list when an ID 0 group exists.
            GetAnimalGroupBySpecie = GetAnimalGroups.Where(Function(u) (u.AnimalType IsNot Nothing AndAlso u.AnimalType.Species.ToLower = vSpecie.ToLower) OrElse u.ID = 0).ToList
        End If
    End Function

    Public Function GetAnimalGroupByID(pID As Integer?) As AnimalGroup
        ' Same Nothing-to-0 mapping as in GetProductionGroupByID.
        Dim lID As Integer = pID.GetValueOrDefault
        Return GetAnimalGroups.Where(Function(u) u.ID = lID).FirstOrDefault
    End Function

    Public Function GetPrescriptionGroup() As List(Of PrescriptionGroup)
        Return EnumClass.GetEnumValues(Of PrescriptionGroup)()
    End Function

    Public Function GetPrescriptionGroupByID(pID As Integer?) As PrescriptionGroup
        ' Unlike the two lookups above, pID is compared as given, with no GetValueOrDefault step.
        Return GetPrescriptionGroup.Where(Function(u) u.ID = pID).FirstOrDefault
    End Function

    ''' <summary>
    ''' Filters the prescription groups by specie
    ''' </summary>
    Public Function GetPrescriptionGroupsBySpecie(vSpecie As String) As List(Of PrescriptionGroup)
        ' None (ID 0) is always included; for example, a specie matching Salmonid's Species yields
        ' IDs 0 and 20–23.
        Return GetPrescriptionGroup.Where(Function(u) u.HasSpecie(vSpecie) OrElse u.ID = 0).Select(Function(u) u).ToList
    End Function

    Public Function GetAnimalTypeInfos() As List(Of AnimalTypeInfo)
        Return EnumClass.GetEnumValues(Of AnimalTypeInfo)()
    End Function

    Public Function GetAnimalTypeBySpecie(vSpecie As String) As AnimalTypeInfo
        ' The input is normalised once, so each comparison only has to lower-case Species; the
        ' result is Nothing when no type matches.
        vSpecie = vSpecie.EmptyIfNothing.ToLower()
        GetAnimalTypeBySpecie = GetAnimalTypeInfos.Where(Function(u) u.Species.ToLower = vSpecie).FirstOrDefault
    End Function

    ''' <summary>
    ''' Returns an integer code for a specie. This is used for compatibility with the older legacy database.
    ''' </summary>
    ''' <param name="vSpecie">The specie name, case insensitive</param>
    ''' <returns>The code of the specie; 0 if the specie is unknown</returns>
    Public Function GetSpecieCode(vSpecie As String) As Integer
        vSpecie = vSpecie.EmptyIfNothing.ToLower()
        ' The table is rebuilt on every call. Its keys are lower case to match the lowered input,
        ' and many pet species share code 90.
        Dim speciesCodes As New Dictionary(Of String, Integer) From {{"dog", 90}, {"cat", 90}, {"rabbit", 90},
                                                                     {"hamster", 90}, {"guinea pig", 90}, {"rat", 90},
                                                                     {"mouse", 90}, {"pet bird", 90}, {"bird", 30},
                                                                     {"horse", 11}, {"other", 90}, {"goat", 14},
                                                                     {"ferret", 90}, {"pig", 15}, {"donkey", 90},
                                                                     {"cattle", 12}, {"chinchilla", 25}, {"fish", 51},
                                                                     {"sheep", 13}, {"tortoise", 90}}

        ' Lookup is exact after lower-casing: "Guinea Pig" gives 90 and "Cattle" gives 12, but
        ' "guinea-pig" or a name with surrounding spaces gives 0.
        If speciesCodes.ContainsKey(vSpecie) Then
            Return speciesCodes.Item(vSpecie)
        End If
        Return 0
    End Function

    Public Function GetAgeOrAnimalGroup(pSpecies As String, pID As Integer, pTypeID As Integer) As String
        ' Returning early here means the BySpecie helpers are never asked for Nothing, which they
        ' would answer with Nothing and FirstOrDefault could not take.
        If pSpecies Is Nothing Then Return String.Empty
        ' A pTypeID of 540 selects production groups; any other value, including 0, selects animal
        ' groups.
        If pTypeID = 540 Then
            Dim lAgeGroup = GetProductionGroupBySpecie(pSpecies).FirstOrDefault(Function(e) e.ID = pID)
            If Not lAgeGroup Is Nothing Then
                Return lAgeGroup.Description
            End If
        Else
            Dim lAnimalGroup = GetAnimalGroupBySpecie(pSpecies).FirstOrDefault(Function(e) e.ID = pID)
            If Not lAnimalGroup Is Nothing Then
                Return lAnimalGroup.Description
            End If
        End If
        ' Reached when no group in the chosen set has ID pID for that species.
        Return String.Empty
    End Function
End Class
