' Holds a comparison operator with optional start and end dates; IsValid checks only that the
' operator is a defined enum value, not the dates.
Imports Torritix.Common.DevTypes

Public Class DateCriteria

    Property Comparation As ComparativeOperators
    Property StartDate As Date?
    Property EndDate As Date?

    Public Sub New()

    End Sub

    Public Sub New(ByVal pComparation As Integer, ByVal pStartDate As Date?, ByVal pEndDate As Date?)
        Me.Comparation = pComparation
        Me.StartDate = pStartDate
        Me.EndDate = pEndDate
    End Sub

    Public Function IsValid() As Boolean
        Return [Enum].IsDefined(GetType(ComparativeOperators), Me.Comparation)
    End Function

End Class
