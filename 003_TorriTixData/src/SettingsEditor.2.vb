''' <summary>
''' Sets one application setting, looked up by its name, to a string value through My.Settings.
''' </summary>
Public Class SettingsEditor

    Public Shared Sub Edit(ByVal pName As String, ByVal pValue As String)
        My.Settings(pName) = pValue
    End Sub


End Class
