Partial Public Class tbl_JournalStructureNode

    ''' <summary>
    ''' The node's section type (the id of its JournalSectionType enum value) as text, or Nothing
    ''' for a node without one.
    ''' </summary>
    Public ReadOnly Property JournalSectionType() As String
        Get
            Return If(col_JournalSectionTypeId.HasValue, CStr(col_JournalSectionTypeId.Value), Nothing)
        End Get
    End Property

End Class
