''' <summary>
''' Defines a fixed set of age-group values, each pairing an id and text passed to EnumClass with a
''' numeric Code and the AnimalTypeInfo it applies to. The shared constructor builds every instance
''' once and stores it in a matching shared property. Callers reach the values through those
''' properties and read Code, AnimalType and DisplayText from them.
''' </summary>
Public NotInheritable Class AgeGroup
    Inherits EnumClass

    ''' <summary>
    ''' Ids are not in property order: Sheep2 gets 9 and Goat1 gets 8, and the poultry ids 11, 13
    ''' and 15 interleave with Chicken 12 and Fowls 14. Codes repeat across animal types: 68 and 69
    ''' serve both sheep and goat, and 75 and 76 serve both poultry and Chicken/Fowls. Only the id
    ''' tells such pairs apart.
    ''' </summary>
    Shared Sub New()
        Pig1 = New AgeGroup(1, 55, "Pattegrise, søer, gylte og orner", AnimalTypeInfo.Pig)
        Pig2 = New AgeGroup(2, 56, "Smågrise mellem 7 og 30 kg", AnimalTypeInfo.Pig)
        Pig3 = New AgeGroup(3, 57, "Svin ove 30 kg, undtagen søer, gylte og orner", AnimalTypeInfo.Pig)
        Cattle1 = New AgeGroup(4, 61, "Køer", AnimalTypeInfo.Cattle)
        Cattle2 = New AgeGroup(5, 62, "Kalve under 12 mdr.", AnimalTypeInfo.Cattle)
        Cattle3 = New AgeGroup(6, 63, "Ungdyr, tyre, stude over 12 mdr.", AnimalTypeInfo.Cattle)
        Sheep1 = New AgeGroup(7, 68, "Dyr over 12 mdr.", AnimalTypeInfo.Sheep)
        Sheep2 = New AgeGroup(9, 69, "Lam/kid under 12 mdr.", AnimalTypeInfo.Sheep)
        Goat1 = New AgeGroup(8, 68, "Dyr over 12 mdr.", AnimalTypeInfo.Goat)
        Goat2 = New AgeGroup(10, 69, "Lam/kid under 12 mdr.", AnimalTypeInfo.Goat)
        Poultry1 = New AgeGroup(11, 75, "Slagtefjerkræ", AnimalTypeInfo.Poultry)
        Poultry2 = New AgeGroup(13, 76, "Æglæggere", AnimalTypeInfo.Poultry)
        Poultry3 = New AgeGroup(15, 77, "Opdræt", AnimalTypeInfo.Poultry)
        Chicken = New AgeGroup(12, 75, "Slagtefjerkræ", AnimalTypeInfo.Chicken)
        Fowls = New AgeGroup(14, 76, "Æglæggere", AnimalTypeInfo.Fowls)
    End Sub

    Public Sub New(ByVal id As Integer, ByVal code As Integer, ByVal description As String, ByVal animalType As AnimalTypeInfo)
        MyBase.New(id, description)
        Me.Code = code
        Me.AnimalType = animalType
    End Sub

    Public Overrides ReadOnly Property DisplayText As String
        Get
            ' Code comes first, then the description, so Cattle1 shows as "61 - Køer".
            Return String.Format("{0} - {1}", Me.Code, Me.Description)
        End Get
    End Property

    Public Property Code As Integer

    Public Property AnimalType As AnimalTypeInfo

    Public Shared Property Pig1 As AgeGroup

    Public Shared Property Pig2 As AgeGroup

    Public Shared Property Pig3 As AgeGroup

    Public Shared Property Cattle1 As AgeGroup

    Public Shared Property Cattle2 As AgeGroup

    Public Shared Property Cattle3 As AgeGroup

    Public Shared Property Sheep1 As AgeGroup

    Public Shared Property Sheep2 As AgeGroup

    Public Shared Property Goat1 As AgeGroup

    Public Shared Property Goat2 As AgeGroup

    Public Shared Property Poultry1 As AgeGroup

    Public Shared Property Poultry2 As AgeGroup

    Public Shared Property Poultry3 As AgeGroup

    Public Shared Property Chicken As AgeGroup

    Public Shared Property Fowls As AgeGroup
End Class
