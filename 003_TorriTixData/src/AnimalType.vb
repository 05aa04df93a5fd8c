''' <summary>
''' Animal categories, with None = 0 as the default when unset.
''' </summary>
Public Enum AnimalType

    None = 0
    Pig = 1
    Cattle = 2
    Sheep = 3
    Goat = 4
    Chicken = 5
    Poultry = 6
    Fowls = 7
    Mink = 8
    Salmonid = 9

End Enum
