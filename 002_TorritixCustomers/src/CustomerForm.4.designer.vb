Partial Class CustomerForm
    Inherits Torritix.Journal.BaseForm

End Class
