''' <summary>
''' Use this class when postponing changes to entities in batches.
''' </summary>
Friend Class ChangeEntity

    ''' <summary>
    ''' Insert, Update, Delete or None, as LINQ to SQL defines them.
    ''' </summary>
    Public Property ChangeAction As System.Data.Linq.ChangeAction

    Public Property Entity As EntityBase

End Class
