''' <summary>
''' Holds the species names as string constants. Each AnimalTypeInfo entry stores one of them, and
''' None is an empty string that no entry uses.
''' </summary>
Public NotInheritable Class AnimalSpeciesNames
    Public Const None As String = ""
    Public Const Pig As String = "Pig"
    Public Const Cattle As String = "Cattle"
    Public Const Sheep As String = "Sheep"
    Public Const Goat As String = "Goat"
    Public Const Chicken As String = "Chicken"
    Public Const Poultry As String = "Poultry"
    Public Const Fowls As String = "Fowls"
    Public Const Mink As String = "Mink"
    Public Const Salmonid As String = "Salmonid"
End Class
