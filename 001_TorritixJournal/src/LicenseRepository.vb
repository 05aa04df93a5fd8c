Imports System.Net
Imports Torritix.AppConfig
Imports Torritix.Common.DevTypes

Namespace Global.Torritix.ProductSegmentation

    ''' <summary>
    ''' The licence of this installation: its key (enterprise settings) is verified by the
    ''' licence server, which answers with the program mode, the restrictions of the licence
    ''' package and the latest program version. Without a key, or without the server's
    ''' confirmation, the mode is Invalid.
    ''' </summary>
    Public NotInheritable Class LicenseRepository

        Private Sub New()
        End Sub

        Private Const cLicenseServerUrl As String = "http://127.0.0.1:14382/licence/verify"
        Private Shared ReadOnly cRecheckInterval As TimeSpan = TimeSpan.FromHours(12)

        Private Shared m_LastModus As ProgramModus = ProgramModus.Invalid
        Private Shared m_LastCheck As Date = Date.MinValue

        ''' <summary>
        ''' A valid result is reused for twelve hours unless pCheckNow asks the server again.
        ''' </summary>
        Public Shared Function CheckLicenseValidityLoadRestrictionsUpdatesAndGetModus(ByVal pCheckNow As Boolean) As ProgramModus
            If Not pCheckNow AndAlso m_LastModus <> ProgramModus.Invalid AndAlso Date.Now - m_LastCheck < cRecheckInterval Then
                Return m_LastModus
            End If

            m_LastCheck = Date.Now
            m_LastModus = VerifyWithLicenseServer(Settings.Enterprise.LicenseKey)
            Return m_LastModus
        End Function

        Private Shared Function VerifyWithLicenseServer(ByVal pLicenseKey As String) As ProgramModus
            If String.IsNullOrWhiteSpace(pLicenseKey) Then Return ProgramModus.Invalid

            Try
                Using client As New WebClient()
                    Dim form As New Specialized.NameValueCollection From {
                        {"key", pLicenseKey},
                        {"machine", Environment.MachineName},
                        {"version", Reflection.Assembly.GetEntryAssembly().GetName().Version.ToString()}}
                    Dim answer = Text.Encoding.UTF8.GetString(client.UploadValues(cLicenseServerUrl, form))
                    Dim doc = XDocument.Parse(answer)
                    Dim modus As ProgramModus
                    If Not [Enum].TryParse(CStr(doc.Root.Element("Modus")), modus) Then Return ProgramModus.Invalid
                    If doc.Root.Element("Package") IsNot Nothing Then Settings.Enterprise.LicensePackage = CStr(doc.Root.Element("Package"))
                    If doc.Root.Element("LatestProgramVersion") IsNot Nothing Then Settings.Enterprise.LatestProgramVersion = CStr(doc.Root.Element("LatestProgramVersion"))
                    Return modus
                End Using
            Catch ex As Exception
                Return ProgramModus.Invalid
            End Try
        End Function

    End Class

End Namespace
