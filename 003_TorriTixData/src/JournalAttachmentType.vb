''' <summary>
''' Plain auto-property record; the nullable Integer ids read Nothing when unset, while Id and
''' GroupJournalHelpId default to 0.
''' </summary>
Public Class JournalAttachmentType
    Public Property Id As Integer
    Public Property GroupJournalHelpId As Integer
    Public Property UserId As Nullable(Of Integer)
    Public Property VarFormId As Nullable(Of Integer)
    Public Property ReportLayoutId As Nullable(Of Integer)
    Public Property FrmName As String
    Public Property pvRef As String
    Public Property TableName As String
    Public Property Text As String
    Public Property AttachmentTemplateId As Integer?
End Class
