' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Lanbetix.Sql.MergeAndRecover

    Public Class MergeWizard
        Inherits Global.Torritix.Journal.ScreenForm
        Public Event LogFileItemClicked(sender As Object, e As LogFileItemClickArgs)

        Protected Sub OnLogFileItemClicked(pTableName As String, pRowId As Integer)
            RaiseEvent LogFileItemClicked(Me, New LogFileItemClickArgs With {.TableName = pTableName, .RowID = pRowId})
        End Sub
    End Class

End Namespace
