''' <summary>
''' Grouping choice, where Function is 0, so an unset value means Function and not NotSet.
''' </summary>
Public Enum GroupByEnum

    Employee = 1
    [Function] = 0
    NotSet = 2

End Enum
