Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    ''' <summary>
    ''' False for an unknown id, the same answer as for an unconfirmed row.
    ''' </summary>
    Public Function GetConfirmedInseminationAnimalIdentity(ByVal pInseminationID As Integer) As Boolean
        Dim dRow As tbl_Insemination = tbl_Inseminations.SingleOrDefault(Function(n) n.col_ID = pInseminationID)
        If dRow Is Nothing Then Return False
        Return dRow.col_ConfirmedAnimalIdentity
    End Function

    ''' <summary>
    ''' An unknown id is ignored. SubmitChanges saves every pending change on this context, not only
    ''' this flag.
    ''' </summary>
    Public Sub SetConfirmedInseminationAnimalIdentity(ByVal pInseminationID As Integer, ByVal pValue As Boolean)
        Dim dRow As tbl_Insemination = tbl_Inseminations.SingleOrDefault(Function(n) n.col_ID = pInseminationID)
        If dRow Is Nothing Then Return
        dRow.col_ConfirmedAnimalIdentity = pValue
        SubmitChanges()
    End Sub

End Class
