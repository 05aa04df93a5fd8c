''' <summary>
''' Defines a fixed set of animal type entries. Each one pairs an AnimalType id and a description,
''' held by EnumClass, with a numeric code and a species name from AnimalSpeciesNames. The entries
''' are shared properties of type AnimalTypeInfo, so EnumClass.GetEnumValues(Of AnimalTypeInfo)
''' finds them by reflection.
''' </summary>
Public NotInheritable Class AnimalTypeInfo
    Inherits EnumClass

    Public Property Code As Integer
    Public Property Species As String
    ''' <summary>
    ''' The AnimalType value becomes the base class's Integer ID, so ID and Code are separate
    ''' numbers. For example, Pig has Code 15 while its ID is the enum's value.
    ''' </summary>
    Public Sub New(ByVal id As AnimalType, ByVal code As Integer, ByVal description As String, ByVal species As String)
        MyBase.New(id, description)
        Me.Code = code
        Me.Species = species
    End Sub
    ''' <summary>
    ''' These shared properties have setters, so reassigning one changes the entry that
    ''' GetEnumValues returns from then on.
    ''' </summary>
    Public Shared Property Pig As AnimalTypeInfo = New AnimalTypeInfo(AnimalType.Pig, 15, "Svin", AnimalSpeciesNames.Pig)
    Public Shared Property Cattle As AnimalTypeInfo = New AnimalTypeInfo(AnimalType.Cattle, 12, "Kvæg", AnimalSpeciesNames.Cattle)

    Public Shared Property Sheep As AnimalTypeInfo = New AnimalTypeInfo(AnimalType.Sheep, 13, "Får", AnimalSpeciesNames.Sheep)

    Public Shared Property Goat As AnimalTypeInfo = New AnimalTypeInfo(AnimalType.Goat, 14, "Geder", AnimalSpeciesNames.Goat)

    Public Shared Property Chicken As AnimalTypeInfo = New AnimalTypeInfo(AnimalType.Chicken, 32, "Høns af slagtetype", AnimalSpeciesNames.Chicken)

    Public Shared Property Poultry As AnimalTypeInfo = New AnimalTypeInfo(AnimalType.Poultry, 30, "Fjerkræ, generel", AnimalSpeciesNames.Poultry)

    Public Shared Property Fowls As AnimalTypeInfo = New AnimalTypeInfo(AnimalType.Fowls, 31, "Høns af æglægningstype", AnimalSpeciesNames.Fowls)

    Public Shared Property Mink As AnimalTypeInfo = New AnimalTypeInfo(AnimalType.Mink, 75, "Mink", AnimalSpeciesNames.Mink)

    Public Shared Property Salmonid As AnimalTypeInfo = New AnimalTypeInfo(AnimalType.Salmonid, 76, "Salmonid", AnimalSpeciesNames.Salmonid)

End Class
