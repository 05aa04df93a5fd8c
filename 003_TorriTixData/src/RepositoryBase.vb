' Generic LINQ to SQL repository: each instance creates and owns its own data context, reads the
' table for T, and inserts, updates or deletes through that context, submitting at once. Existing
' entities are saved only through change tracking, so they must come from this context; new ones
' are recognised by IsNew. Dispose releases the context, after which Context returns Nothing.
Imports System.Data.Linq

Public MustInherit Class RepositoryBase(Of T As EntityBase)
    Implements IDisposable


    Private _context As TorriTixDataContext

    Public Sub New()
        _context = New TorriTixDataContext()
    End Sub

    Public ReadOnly Property Context() As TorriTixDataContext
        Get
            ' Only this property checks disposal; the other methods use the field directly.
            If _context.IsDisposed = False Then
                Return _context
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public Function GetList() As List(Of T)
        ' ToList runs the query now; GetQueryable stays deferred, while operators chained after
        ' GetEnumerable run in memory.
        Return _context.GetTable(Of T)().ToList()
    End Function
    Public Function GetQueryable() As IQueryable(Of T)
        Return _context.GetTable(Of T)().AsQueryable()
    End Function

    Public Function GetEnumerable() As IEnumerable(Of T)
        Return _context.GetTable(Of T)().AsEnumerable()
    End Function

    Public Function GetByID(ByVal id As Integer) As T
        Return _context.GetTable(Of T)().Where(Function(e) e.col_ID.Equals(id)).FirstOrDefault()
    End Function

    Public Function Count() As Integer
        Return _context.GetTable(Of T).Count()
    End Function

    Public Overridable Sub Save(ByVal entity As T)
        If entity.IsNew Then
            _context.GetTable(Of T)().InsertOnSubmit(entity)
        End If
        ' SubmitChanges also sends every other pending change tracked by this context.
        _context.SubmitChanges()
    End Sub

    Public Overridable Sub Save(ByVal coll As IEnumerable(Of T))
        For Each item As T In coll
            'must attach in upper context!
            If item.IsNew Then
                _context.GetTable(Of T)().InsertOnSubmit(item)
            End If

        Next
        _context.SubmitChanges()
    End Sub


    Public Overridable Sub Delete(ByVal entity As T)
        ' New entities were never stored, so there is nothing to delete.
        If (Not entity.IsNew) Then
            ' An entity from another context is attached first, since DeleteOnSubmit needs a
            ' tracked entity.
            If _context.GetTable(Of T).GetOriginalEntityState(entity) Is Nothing Then
                _context.GetTable(Of T).Attach(entity)
            End If
            _context.GetTable(Of T)().DeleteOnSubmit(entity)
            _context.SubmitChanges()
        End If

    End Sub

    Public Function HasChanges(ByVal entity As T) As Boolean

        If entity.IsNew Then
            Return True
        Else
            Dim cambios() As ModifiedMemberInfo = _context.GetTable(Of T).GetModifiedMembers(entity)

            For i As Integer = 0 To cambios.Count - 1
                ' A member set back to its original value is not counted as a change.
                If Not (Object.Equals(cambios(i).OriginalValue, cambios(i).CurrentValue)) Then
                    Return True
                End If
            Next

        End If
        Return False

    End Function
#Region " IDisposable Support "
    Private disposedValue As Boolean
    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                'when the object is disposed free all the resources of the context
                If _context IsNot Nothing Then
                    _context.Dispose()
                End If
            End If
        End If
        ' Setting the flag makes later Dispose calls do nothing.
        Me.disposedValue = True
    End Sub

#End Region

#Region " IDisposable Support "

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
