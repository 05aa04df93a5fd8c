Imports System.Linq.Expressions

''' <summary>
''' Interface for the GenericRepository class.
''' </summary>
Public Interface IGenericRepository(Of TEntity As Class)
    Sub Add(ByVal pEntity As TEntity)

    Sub Delete(ByVal pEntity As TEntity)

    ''' <summary>
    ''' Returns IQueryable so callers can add filters before the query runs.
    ''' </summary>
    Function Table() As IQueryable(Of TEntity)

End Interface
