Partial Public Class tbl_ContactType

    ''' <summary>
    ''' The contact type's name in the user's language, from tbl_ContactTypeTranslation.
    ''' </summary>
    Public ReadOnly Property LocalizedContactTypeName() As String
        Get
            Return Translations.Instance.ContactTypes.GetValue(col_ID)
        End Get
    End Property

End Class
