''' <summary>
''' Extension methods on List(Of T) that split a list into consecutive groups of a fixed size, or
''' fold source items into a destination list in place. Matching uses a caller-supplied comparator.
''' The change-operation overload upserts or removes items under a lock on the destination, and both
''' merge overloads return the list they modified.
''' </summary>
Public Module CollectionExtensions

    <Runtime.CompilerServices.Extension()> _
    Public Function ChunkBy(Of T)(ByVal source As List(Of T), ByVal size As Integer) As List(Of List(Of T))
        Dim list As New List(Of List(Of T))
        Dim group As New List(Of T)
        For Each item As T In source
            group.Add(item)
            ' With size 2 and five items, groups close after items 2 and 4, giving groups of 2, 2
            ' and 1; a size of 1 or less closes a group after every item.
            If group.Count >= size Then
                list.Add(group)
                group = New List(Of T)()
            End If
        Next
        ' Keeps the short last group; an empty source yields an empty list.
        If group.Count > 0 Then
            list.Add(group)
        End If
        Return list
    End Function

    <Runtime.CompilerServices.Extension()> _
    Public Function MergeFrom(Of T)(ByVal destination As List(Of T), ByVal source As List(Of T), ByVal comparator As Func(Of T, T, Boolean)) As List(Of T)
        For Each item As T In source
            ' Only the first match is replaced, and items appended earlier in this loop can be
            ' matched by later source items.
            Dim i = destination.FindIndex(Function(e) comparator(e, item))
            If i > -1 Then
                destination(i) = item
            Else
                destination.Add(item)
            End If
        Next
        Return destination
    End Function

    <Runtime.CompilerServices.Extension()> _
    Public Function MergeFrom(Of T)(ByVal destination As List(Of T), ByVal source As List(Of ChangeOperation(Of T)), ByVal comparator As Func(Of T, T, Boolean)) As List(Of T)
        ' Locks the destination list itself, so this only excludes other code that locks the same
        ' list.
        SyncLock destination
            For Each item As ChangeOperation(Of T) In source
                Dim i = destination.FindIndex(Function(e) comparator(e, item.Item))
                Select Case item.Operation
                    ' Created and Updated act alike: replace the first match or append.
                    Case OperationEnum.Created, OperationEnum.Updated
                        If i > -1 Then
                            destination(i) = item.Item
                        Else
                            destination.Add(item.Item)
                        End If
                    ' Removes only the first match. A missing item is ignored.
                    Case OperationEnum.Deleted
                        If i > -1 Then
                            destination.RemoveAt(i)
                        End If
                End Select
            Next
        End SyncLock

        Return destination
    End Function

End Module
