' Registers the "Clinic" event-log source at install time so the application can write entries
' under it.
Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.Diagnostics


''' <summary>
''' RunInstaller(True) lets installer tools find and run this class.
''' </summary>
<RunInstaller(True)> _
Public Class InstallEventLog
    Inherits Installer

    Public Const EventSource = "Clinic"

    Public Sub New()
        Dim eventLogInstall As New EventLogInstaller()
        eventLogInstall.Source = EventSource

        Installers.Add(eventLogInstall)
    End Sub
End Class
