''' <summary>
''' Use this class when postponing changes to entities in batches.
''' </summary>
Friend Class ChangeEntity

    Public Property ChangeAction As System.Data.Linq.ChangeAction

    Public Property Entity As EntityBase

    ''' <summary>
    ''' Tests Inserts, then Deletes, then Updates and keeps the first match. An entity found in none
    ''' leaves ChangeAction at its default, ChangeAction.None.
    ''' </summary>
    Public Sub New(ByVal pChangeSet As System.Data.Linq.ChangeSet, ByVal pEntity As EntityBase)
        Entity = pEntity
        If pChangeSet.Inserts.Contains(pEntity) Then
            ChangeAction = System.Data.Linq.ChangeAction.Insert
        ElseIf pChangeSet.Deletes.Contains(pEntity) Then
            ChangeAction = System.Data.Linq.ChangeAction.Delete
        ElseIf pChangeSet.Updates.Contains(pEntity) Then
            ChangeAction = System.Data.Linq.ChangeAction.Update
        End If
    End Sub

End Class
