' Looks up a single journal attachment type by its ID through the context given at construction.
' FirstOrDefault makes a missing ID return Nothing rather than throw, so callers that assign the
' result must allow for Nothing.
Imports System.Runtime.CompilerServices
Imports System.Data.Linq


Partial Public Class TorriTixDataContext
    Inherits DataContext

    Public NotInheritable Class JournalAttachmentType
        Private ReadOnly m_DbContext As TorriTixDataContext

        Public Sub New(ByVal pDbContext As TorriTixDataContext)
            m_DbContext = pDbContext
        End Sub

        Public Function GetJournalAttachmentTypeById(ByVal pId As Integer) As tbl_JournalAttachmentType
            Dim lJournalAttachmentType As tbl_JournalAttachmentType =
                (From t As tbl_JournalAttachmentType In m_DbContext.tbl_JournalAttachmentTypes
                 Where t.col_ID = pId).FirstOrDefault()

            Return lJournalAttachmentType
        End Function
    End Class
End Class
