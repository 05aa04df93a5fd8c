''' <summary>
''' Carries one consent text and its flags; IsValid is True only when Title, AcceptancePrompt and
''' Content are all non-empty, checking all three with non-short-circuit Or.
''' </summary>
Public Class Consent
    Public Property Id As Integer
    Public Property Title As String
    Public Property AcceptancePrompt As String
    Public Property Content As String
    Public Property Active As Boolean
    Public Property IsUsed As Boolean
    Public ReadOnly Property IsValid As Boolean
        Get
            If String.IsNullOrEmpty(Title) Or String.IsNullOrEmpty(AcceptancePrompt) _
                Or String.IsNullOrEmpty(Content) Then Return False
            Return True
        End Get
    End Property
End Class
