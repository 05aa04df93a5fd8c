''' <summary>
''' Names three grouping choices; [Function] is bracketed because Function is a Visual Basic
''' keyword.
''' </summary>
Public Enum GroupByEnum
    [Function] = 0
    Employee = 1
    NotSet = 2
End Enum
