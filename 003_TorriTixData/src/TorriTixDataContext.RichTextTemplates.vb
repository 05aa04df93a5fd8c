' Adds nested helper classes that query price journal rows by department and bind metadata to a
' data context.
Imports System.Data.Linq.SqlClient

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class RichTextTemplateDepartment

        Public Function GetPriceLinesByDepartment(ByVal pDepartmentId As Integer) As IEnumerable(Of tbl_PriceJournal)
            ' Rows with no department are returned alongside the requested department's rows, and
            ' the query runs only when the result is enumerated.
            Return (From p In Context.tbl_PriceJournals Where (p.col_DepartmentID = pDepartmentId) OrElse (Not p.col_DepartmentID.HasValue) Order By p.col_DepartmentID, p.col_PriceText Select p)
        End Function

    End Class

    Partial Public NotInheritable Class RichTextTemplateMetaData

        Public Sub New(DbContext As TorriTixDataContext)
            ' Stores the context that this instance's queries read from.
            Me.Context = DbContext
        End Sub

    End Class

End Class
