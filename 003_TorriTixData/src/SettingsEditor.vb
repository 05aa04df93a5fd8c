''' <summary>
''' Writes a value to the named application setting.
''' </summary>
Public Class SettingsEditor
    Public Shared Sub Edit(pName As String, pValue As String)
        My.Settings.Item(pName) = pValue
    End Sub
End Class
