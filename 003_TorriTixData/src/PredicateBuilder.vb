Imports System.Linq.Expressions

''' <summary>
''' Use True as the seed when chaining And, and False when chaining Or, so the seed does not
''' change the result.
''' </summary>
Public Module PredicateBuilder
    ''' <summary>
    ''' Creates a predicate that evalutes to true.
    ''' </summary>
    Public Function [True](Of T)() As Expression(Of Func(Of T, Boolean))
        Return Function(f) True
    End Function

    ''' <summary>
    ''' Creates a predicate that evalutes to false.
    ''' </summary>
    Public Function [False](Of T)() As Expression(Of Func(Of T, Boolean))
        Return Function(f) False
    End Function

    ''' <summary>
    ''' Combines the first predicate with the second using the logical "or".
    ''' </summary>
    Public Function [Or](Of T)(ByVal expr1 As Expression(Of Func(Of T, Boolean)), ByVal expr2 As Expression(Of Func(Of T, Boolean))) As Expression(Of Func(Of T, Boolean))
        ' Invoking expr2 with expr1's parameters makes both bodies share one lambda parameter.
        ' LINQ to SQL translates this invocation.
        Dim invokedExpr = Expression.Invoke(expr2, expr1.Parameters.Cast(Of Expression)())
        ' Expression.Or on Booleans does not short-circuit. In LINQ to SQL it becomes a SQL
        ' OR.
        Return Expression.Lambda(Of Func(Of T, Boolean))(Expression.Or(expr1.Body, invokedExpr), expr1.Parameters)
    End Function

    ''' <summary>
    ''' Combines the first predicate with the second using the logical "and".
    ''' </summary>
    Public Function [And](Of T)(ByVal expr1 As Expression(Of Func(Of T, Boolean)), ByVal expr2 As Expression(Of Func(Of T, Boolean))) As Expression(Of Func(Of T, Boolean))
        Dim invokedExpr = Expression.Invoke(expr2, expr1.Parameters.Cast(Of Expression)())
        Return Expression.Lambda(Of Func(Of T, Boolean))(Expression.[And](expr1.Body, invokedExpr), expr1.Parameters)
    End Function
End Module
