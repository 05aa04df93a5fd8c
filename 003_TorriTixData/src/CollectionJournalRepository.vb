' Reads collection journals of one CollectionType, as full rows or as an id-to-name map. Each call
' uses its own short-lived context with tracking off.
Imports Torritix.Common.DevTypes

Public Class CollectionJournalRepository

    Function GetCollectionJournalsByCollectionType(pType As CollectionType) As List(Of tbl_CollectionJournal)

        Using Dc As New TorriTixDataContext

            ' Tracking is off because the rows are only read and are used after the context is
            ' disposed.
            Dc.ObjectTrackingEnabled = False

            Return (From c In Dc.tbl_CollectionJournals
                                            Where c.col_CollectionTypeEnumID = pType).ToList

        End Using
    End Function


    Function GetCollectionJournalNamesByCollectionType(pType As CollectionType) As Dictionary(Of Integer, String)

        Using Dc As New TorriTixDataContext

            Dc.ObjectTrackingEnabled = False

            Dim Collections = From t In Dc.tbl_CollectionJournals
                              Where t.col_CollectionTypeEnumID = pType


            ' ToDictionary runs the query before the context is disposed. Each key is a journal's
            ' col_ID.
            Return Collections.ToDictionary(Of Integer, String)(Function(f) f.col_ID, Function(f) f.col_CollectionName)

        End Using
    End Function

End Class
