''' <summary>
''' Reads rich text templates through its own context.
''' </summary>
Public Class RTFTemplateRepository
    Inherits RepositoryBase(Of tbl_RTFTemplateMetaData)

    ''' <summary>
    ''' The RTF text of the oldest template of the given type that has content, or Nothing when
    ''' there is none.
    ''' </summary>
    Public Function GetTemplateText(ByVal pTemplateType As Common.DevTypes.RichTextTemplate) As String
        Return (From t In Context.tbl_RTFTemplateMetaDatas
                Where t.col_StandardLetterTypeEnumID = CInt(pTemplateType) AndAlso t.tbl_RTFTemplateContent.col_Text IsNot Nothing
                Order By t.col_ID
                Select t.tbl_RTFTemplateContent.col_Text).FirstOrDefault()
    End Function
End Class
