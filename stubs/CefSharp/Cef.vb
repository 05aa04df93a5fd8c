' Stands in for CefSharp's Cef / CefSettings: the browser engine is initialised with its settings;
' no Chromium process is started (Mono cannot host it).
Namespace CefSharp

    Public Class CefSettings
        Public ReadOnly Property CefCommandLineArgs As New Dictionary(Of String, String)
        Public Property AcceptLanguageList As String
    End Class

    Public NotInheritable Class Cef
        Private Sub New()
        End Sub

        Public Shared ReadOnly Property IsInitialized As Boolean
            Get
                Return Settings IsNot Nothing
            End Get
        End Property

        ''' <summary>The settings of the initialised engine (Nothing before Initialize).</summary>
        Public Shared Property Settings As CefSettings

        Public Shared Function Initialize(pSettings As CefSettings, pPerformDependencyCheck As Boolean, pBrowserProcessHandler As Object) As Boolean
            Settings = pSettings
            Return True
        End Function
    End Class

End Namespace
