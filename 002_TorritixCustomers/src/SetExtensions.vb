''' <summary>
''' Builds Integer-keyed lookups from sequences.
''' </summary>
Module SetExtensions


    Public Function IndexBy(Of T)(ByVal pList As IEnumerable(Of T), ByVal pKey As Func(Of T, Integer)) As Dictionary(Of Integer, T)
        Dim lResult = New Dictionary(Of Integer, T)
        For Each element In pList
            ' Indexer assignment lets a duplicate key overwrite earlier entries, so keys 1, 2, 1
            ' give two entries with the last element kept.
            lResult(pKey(element)) = element
        Next
        Return lResult
    End Function

End Module
