''' <summary>
''' Defines a fixed set of animal-group values, each holding an id and text passed to EnumClass plus
''' a numeric Code and the AnimalTypeInfo it belongs to. The shared constructor creates every
''' instance once and assigns it to its shared property, so those properties are how callers reach
''' the values. DisplayText joins Code and description for display. Ids run from 0 to 27 in creation
''' order, while codes repeat across animal types.
''' </summary>
Public NotInheritable Class AnimalGroup
    Inherits EnumClass

    Shared Sub New()
        ' None is the only entry with code 0 and Nothing as its animal type, so code that reads
        ' AnimalType must allow for an empty value here. Its DisplayText is "0 - Ingen kode".
        None = New AnimalGroup(0, 0, "Ingen kode", Nothing)
        Cattle1 = New AnimalGroup(1, 1, "Kalve 1 - 30 dage", AnimalTypeInfo.Cattle)
        Cattle2 = New AnimalGroup(2, 2, "Kalve 31 - 180 dage", AnimalTypeInfo.Cattle)
        Cattle3 = New AnimalGroup(3, 3, "Kalve 180 - 365 dage", AnimalTypeInfo.Cattle)
        Cattle4 = New AnimalGroup(4, 4, "Kvier", AnimalTypeInfo.Cattle)
        Cattle5 = New AnimalGroup(5, 5, "Køer", AnimalTypeInfo.Cattle)
        Cattle6 = New AnimalGroup(6, 6, "Slagtekalve", AnimalTypeInfo.Cattle)
        Cattle7 = New AnimalGroup(7, 7, "Tyre", AnimalTypeInfo.Cattle)
        Cattle8 = New AnimalGroup(8, 8, "Hele besætningen", AnimalTypeInfo.Cattle)
        ' Sheep and goat entries share codes 11 and 12, and later ones share 68 and 69 with a
        ' cattle entry. A lookup by Code alone can therefore match several instances of different
        ' animal types.
        Sheep1 = New AnimalGroup(9, 11, "Dyr =< 12 måneder", AnimalTypeInfo.Sheep)
        Goat1 = New AnimalGroup(10, 11, "Dyr =< 12 måneder", AnimalTypeInfo.Goat)
        Sheep2 = New AnimalGroup(11, 12, "Dyr > 12 måneder", AnimalTypeInfo.Sheep)
        Goat2 = New AnimalGroup(12, 12, "Dyr > 12 måneder", AnimalTypeInfo.Goat)
        Pig1 = New AnimalGroup(13, 21, "Polte, avlsdyr, pattegrise", AnimalTypeInfo.Pig)
        Pig2 = New AnimalGroup(14, 22, "Fravænningsgrise", AnimalTypeInfo.Pig)
        Pig3 = New AnimalGroup(15, 23, "Slagtesvin, Salgspolte", AnimalTypeInfo.Pig)
        Poultry1 = New AnimalGroup(16, 31, "Slagtefjerkræ", AnimalTypeInfo.Poultry)
        Poultry2 = New AnimalGroup(17, 32, "Æglæggere", AnimalTypeInfo.Poultry)
        Poultry3 = New AnimalGroup(18, 33, "Opdræt", AnimalTypeInfo.Poultry)
        ' Codes 61 to 63 and 68 to 69 are the same numbers AgeGroup uses for its cattle, sheep and
        ' goat groups.
        Cattle9 = New AnimalGroup(19, 61, "Køer, tyre", AnimalTypeInfo.Cattle)
        Cattle10 = New AnimalGroup(20, 62, "Kalve < 12 mdr", AnimalTypeInfo.Cattle)
        Cattle11 = New AnimalGroup(21, 63, "Ungdyr, stude > 12 mdr.", AnimalTypeInfo.Cattle)
        Cattle12 = New AnimalGroup(22, 68, "Dyr > 12 mdr.", AnimalTypeInfo.Cattle)
        Goat3 = New AnimalGroup(23, 68, "Dyr > 12 mdr.", AnimalTypeInfo.Goat)
        Sheep3 = New AnimalGroup(24, 68, "Dyr > 12 mdr.", AnimalTypeInfo.Sheep)
        Cattle13 = New AnimalGroup(25, 69, "Lam/kid < 12 mdr.", AnimalTypeInfo.Cattle)
        Goat4 = New AnimalGroup(26, 69, "Lam/kid < 12 mdr.", AnimalTypeInfo.Goat)
        Sheep4 = New AnimalGroup(27, 69, "Lam/kid < 12 mdr.", AnimalTypeInfo.Sheep)
    End Sub

    Public Sub New(ByVal id As Integer, ByVal code As Integer, ByVal description As String, ByVal animalType As AnimalTypeInfo)
        MyBase.New(id, description)
        Me.Code = code
        Me.AnimalType = animalType
    End Sub

    Public Overrides ReadOnly Property DisplayText As String
        Get
            ' For example, Pig2 has code 22, so it shows as "22 - Fravænningsgrise".
            Return String.Format("{0} - {1}", Me.Code, Me.Description)
        End Get
    End Property

    ''' <summary>
    ''' Code, AnimalType and the shared properties all have public setters, so any caller can change
    ''' or replace these values after the shared constructor has set them.
    ''' </summary>
    Public Property Code As Integer

    Public Property AnimalType As AnimalTypeInfo

    Public Shared Property None As AnimalGroup

    Public Shared Property Cattle1 As AnimalGroup

    Public Shared Property Cattle2 As AnimalGroup

    Public Shared Property Cattle3 As AnimalGroup

    Public Shared Property Cattle4 As AnimalGroup

    Public Shared Property Cattle5 As AnimalGroup

    Public Shared Property Cattle6 As AnimalGroup

    Public Shared Property Cattle7 As AnimalGroup

    Public Shared Property Cattle8 As AnimalGroup

    Public Shared Property Sheep1 As AnimalGroup

    Public Shared Property Goat1 As AnimalGroup

    Public Shared Property Sheep2 As AnimalGroup

    Public Shared Property Goat2 As AnimalGroup

    Public Shared Property Pig1 As AnimalGroup

    Public Shared Property Pig2 As AnimalGroup

    Public Shared Property Pig3 As AnimalGroup

    Public Shared Property Poultry1 As AnimalGroup

    Public Shared Property Poultry2 As AnimalGroup

    Public Shared Property Poultry3 As AnimalGroup

    Public Shared Property Cattle9 As AnimalGroup

    Public Shared Property Cattle10 As AnimalGroup

    Public Shared Property Cattle11 As AnimalGroup

    Public Shared Property Cattle12 As AnimalGroup

    Public Shared Property Goat3 As AnimalGroup

    Public Shared Property Sheep3 As AnimalGroup

    Public Shared Property Cattle13 As AnimalGroup

    Public Shared Property Goat4 As AnimalGroup

    Public Shared Property Sheep4 As AnimalGroup
End Class
