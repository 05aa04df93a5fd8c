Imports System.Data.Linq

''' <summary>
''' Keeps both ends of a LINQ to SQL association in step when the parent of a child entity is
''' assigned: the old parent's set loses the child, the new parent's set gains it, and the key
''' columns follow the new parent.
''' </summary>
Friend Module EntityAssociation

    Friend Sub AssignParent(Of TParent As Class, TChild As Class)(ByVal pChild As TChild, ByRef pReference As EntityRef(Of TParent), ByVal pValue As TParent,
                                                                  ByVal pChildren As Func(Of TParent, EntitySet(Of TChild)), ByVal pSetKey As Action(Of TParent))
        Dim previousValue As TParent = pReference.Entity
        If previousValue IsNot pValue OrElse Not pReference.HasLoadedOrAssignedValue Then
            If previousValue IsNot Nothing Then
                ' Cleared first, so the detach callback of the old set finds nothing left to undo.
                pReference.Entity = Nothing
                pChildren(previousValue).Remove(pChild)
            End If
            pReference.Entity = pValue
            If pValue IsNot Nothing Then pChildren(pValue).Add(pChild)
            pSetKey(pValue)
        End If
    End Sub

End Module
