' Extends the journal structure node entity so saving refreshes cached structure nodes and raises
' a schema-update notice, inserts record the current user, and callers can test whether the parent
' is a top-level node.
Imports Torritix.Security
Imports Torritix.Interop

Partial Public Class tbl_JournalStructureNode
    Inherits EntityBase

    Public Overrides Function GetID() As Integer
        Return col_Id
    End Function

    Public Overrides Sub OnSaved()
        MyBase.OnSaved()
        ' Cached nodes are cleared before the notification is raised.
        DataCache.ResetStructureNodes()
        Interop.Interfaces.Main.NotifyPatientRecordSchemaUpdated()
    End Sub

    Public Overrides Sub OnSaving(pChangeAction As System.Data.Linq.ChangeAction)
        MyBase.OnSaving(pChangeAction)
        Select Case pChangeAction
            Case System.Data.Linq.ChangeAction.Insert
                ' Only inserts set the user; updates keep the stored UserId.
                Me.col_UserId = User.UserId

            Case Else

        End Select
    End Sub

    Public ReadOnly Property ParentIsJournalRoot As Boolean
        Get
            ' A node without a parent, or whose parent is missing from the cache, yields False.
            Dim schemaNode = If(col_ParentId.HasValue,
                DataCache.GetStructureNodes().Where(Function(f) f.col_Id = col_ParentId.Value).FirstOrDefault(),
                Nothing)

            ' A root has no parent itself: a parent with Id 5 and no ParentId gives True.
            Return schemaNode IsNot Nothing AndAlso (Not schemaNode.col_ParentId.HasValue)
        End Get
    End Property

End Class
