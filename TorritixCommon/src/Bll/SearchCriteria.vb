Imports Torritix.Common.DevTypes

Namespace Torritix.Common.Bll

    ''' <summary>Base of the search criteria classes: turns editor values into typed criteria.</summary>
    Public MustInherit Class SearchCriteria

        ''' <summary>
        ''' Sets a date criterion from editor values: an operator and a first date are needed, and for Between a second date.
        ''' Otherwise the criterion is cleared.
        ''' </summary>
        Protected Sub ConvertDateCriteriaValuesIfValid(pOperator As Object, pDate1 As Object, pDate2 As Object,
                                                       ByRef rOperator As ComparativeOperators?, ByRef rDate1 As DateTime?, ByRef rDate2 As DateTime?)
            rOperator = Nothing
            rDate1 = Nothing
            rDate2 = Nothing
            If pOperator Is Nothing OrElse IsDBNull(pOperator) OrElse Not TypeOf pDate1 Is DateTime Then Return
            Dim op = CType(pOperator, ComparativeOperators)
            If op = ComparativeOperators.Between Then
                If Not TypeOf pDate2 Is DateTime Then Return
                rDate2 = CDate(pDate2)
            End If
            rOperator = op
            rDate1 = CDate(pDate1)
        End Sub

    End Class

End Namespace

Namespace Torritix.Utility

    Public Module SqlDates

        ''' <summary>True when SQL Server's datetime can hold the date (1 January 1753 to 31 December 9999).</summary>
        Public Function IsValidSqlDate(pDate As DateTime?) As Boolean
            Return pDate.HasValue AndAlso pDate.Value >= New DateTime(1753, 1, 1)
        End Function

    End Module

End Namespace
