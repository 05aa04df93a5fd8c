' Decides which clinic and binaries connection strings the application uses and pushes them into
' the settings of many components. In test mode the strings come from per-user registry values,
' which on first run are seeded from legacy registry values or from a built-in default. Otherwise
' they come from the stored configuration and are tested by opening a connection; when that test
' fails, the user is prompted. Each chosen string is normalised with the MARS flag and a protocol
' prefix before it is written to the settings editors. The copy sent to the upgrade component has
' its failover and timeout parameters removed.
Imports Microsoft.Win32
Imports System.Configuration
Imports System.Text
Imports Torritix.AppConfig.Enums

Public Class ConfigureConnections
    ''' <summary>
    ''' This is the registry subkey under the current user that holds the test-mode connection
    ''' strings.
    ''' </summary>
    Private Const cRegistryKeyPath As String = "Software\TorriTix\Clinic"
    Private Const cDefaultServer As String = "dbserver.example"
    Public Const cDefaultBinariesDatabase As String = "TorriTix Binaries"
    Public Const cSetConnectionStringLabels As String = "SetConnectionStringLabels"
    Public Const cDefaultDatabase As String = "TorriTix Clinic"

    Protected m_ConnectionString As String = String.Empty
    Protected m_ConnectionFormDialogResult As DialogResult
    Protected m_ConnectionFormConnectionString As String = String.Empty




    Protected Shared ReadOnly Property DefaultDatabase() As String
        Get
            Return cDefaultDatabase
        End Get
    End Property

    Protected Overridable ReadOnly Property ExistingConnectionString() As String
        Get
            ' The value is read by key name through the settings indexer, so it reflects any value
            ' that UseClinicConnectionString wrote at runtime.
            Return CStr(My.Settings("TorriTix_ClinicConnectionString"))
        End Get
    End Property

    ''' <summary>
    ''' Sets the connection strings to the test values 
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub SetTestConnection()
        ' The key is opened writable because missing values are written back below, and it is
        ' created when it does not exist yet.
        Dim lRegKey As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey(cRegistryKeyPath, True)
        If lRegKey Is Nothing Then lRegKey = My.Computer.Registry.CurrentUser.CreateSubKey(cRegistryKeyPath)

        ' database

        Dim strDBKey As String = ConfigureConnections.GetConnectionStringKey(DatabaseEnum.Clinic)
        ' A value already stored under the version-independent key wins; otherwise a default is
        ' seeded and saved.
        If lRegKey Is Nothing OrElse lRegKey.GetValue(strDBKey) Is Nothing Then
            Dim lDefault As String = ConfigureConnections.GetDefaultTestModeConnectionString(DatabaseEnum.Clinic)

            ' A legacy "1.0" value, when present, replaces the built-in default and is copied to
            ' the new key, so later runs take the else branch.
            If lRegKey.GetValue("TestModeClinic 1.0 ConnectionString") IsNot Nothing Then
                lDefault = CStr(lRegKey.GetValue("TestModeClinic 1.0 ConnectionString"))
            End If

            lRegKey.SetValue(strDBKey, lDefault)
            ConfigureConnections.UseClinicConnectionString(lDefault)
        Else
            ConfigureConnections.UseClinicConnectionString(CStr(lRegKey.GetValue(strDBKey)))
        End If

        Dim strBinariesKey As String = ConfigureConnections.GetConnectionStringKey(DatabaseEnum.Binaries)
        ' The binaries database follows the same sequence as the clinic one: the stored value,
        ' then the legacy value, then the built-in default.
        If lRegKey Is Nothing OrElse lRegKey.GetValue(strBinariesKey) Is Nothing Then
            Dim lDefault As String = ConfigureConnections.GetDefaultTestModeConnectionString(DatabaseEnum.Binaries)

            If lRegKey.GetValue("TestModeBinaries 1.0 ConnectionString") IsNot Nothing Then
                lDefault = CStr(lRegKey.GetValue("TestModeBinaries 1.0 ConnectionString"))
            End If

            lRegKey.SetValue(strBinariesKey, lDefault)
            ConfigureConnections.UseBinariesConnectionString(lDefault)
        Else
            ConfigureConnections.UseBinariesConnectionString(CStr(lRegKey.GetValue(strBinariesKey)))
        End If
        ' The key is closed only after both databases are handled, because both blocks share it.
        lRegKey.Close()

    End Sub

    Public Shared Sub SetFullConnection()
        ' The clinic string is set first and the binaries string second, and either step may show
        ' the connection prompt.
        SetFullClinicConnection()
        SetFullBinariesConnection()
    End Sub

    Private Shared Function IsConnectionStringValid(ByVal pConnectionString As String) As Boolean
        Try
            ' Any exception raised while the connection is built or opened, including one caused
            ' by a malformed string, counts as invalid. The Using block disposes the connection
            ' once it has opened.
            Using lConnection As New SqlClient.SqlConnection(pConnectionString)
                lConnection.Open()
            End Using

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Shared Sub SetFullClinicConnection()
        Dim lConnectionString As String = AppConfig.Database.GetClinicConnectionString()

        If lConnectionString.Contains("MultipleActiveResultSets") = True Then
            ' Only the exact text "MultipleActiveResultSets=True;" is removed, because Replace is
            ' case-sensitive. SetMARSConnection may append the flag again inside
            ' UseClinicConnectionString.
            lConnectionString = lConnectionString.Replace("MultipleActiveResultSets=True;", String.Empty)
        End If

        If IsConnectionStringValid(lConnectionString.Trim) Then
            UseClinicConnectionString(lConnectionString.Trim)
            ' This saves the setting written by UseClinicConnectionString, so the normalised
            ' string is stored rather than the raw loaded one.
            AppConfig.Database.SaveClinicConnectionString(My.Settings.TorriTix_ClinicConnectionString.Trim, False)
        ElseIf PromptForConnectionSucceeded(CheckDbTypeEnum.Clinic) Then
            ' No UseClinicConnectionString call follows a successful prompt; the current setting
            ' is saved as it stands.
            AppConfig.Database.SaveClinicConnectionString(My.Settings.TorriTix_ClinicConnectionString, False)
        End If
    End Sub

    Private Shared Sub SetFullBinariesConnection()
        Dim lConnectionString As String = AppConfig.Database.LoadBinariesConnectionString()
        If IsConnectionStringValid(lConnectionString.Trim()) Then
            UseBinariesConnectionString(lConnectionString.Trim())
        ElseIf PromptForConnectionSucceeded(CheckDbTypeEnum.Binaries) Then
            AppConfig.Database.SaveBinariesConnectionStringWithoutUsingIt(My.Settings.TorriTix_BinariesConnectionString, False)
            ' The method calls itself to reload and test the newly saved string, and it stops once
            ' a test passes or the prompt returns False.
            SetFullBinariesConnection()
        End If
    End Sub

    Public Shared Sub UseClinicConnectionString(ByVal pDecryptedConnectionString As String)
        ' The raw string reaches these two editors before it is normalised; the calls further down
        ' overwrite both with the normalised string.
        AppConfig.SettingsEditor.Edit("TorriTix_ClinicConnectionString", pDecryptedConnectionString)
        Security.Data.SettingsEditor.Edit("TorriTix_ClinicConnectionString", pDecryptedConnectionString)

        ' Order matters here: MARS is appended first and the protocol prefix is inserted
        ' afterwards. For example, with multithreading enabled, "Server=db;Database=x" becomes
        ' "Server=tcp:db;Database=x;MultipleActiveResultSets=true". SetConnnectionProperties
        ' returns its input unchanged.
        pDecryptedConnectionString = SetConnnectionProperties(SetTCPConnection(SetMARSConnection(pDecryptedConnectionString)))
        My.Settings("TorriTix_ClinicConnectionString") = pDecryptedConnectionString
        Common.Bll.SettingsEditor.Edit("TorriTix_ClinicConnectionString", pDecryptedConnectionString)
        SettingsEditor.Edit("TorriTix_ClinicConnectionString", pDecryptedConnectionString)
        Journal.Bll.SettingsEditor.Edit("TorriTix_ClinicConnectionString", pDecryptedConnectionString)

        ' Only the upgrade component gets a copy with the failover partner and the timeout
        ' removed; every other editor receives the full normalised string.
        Dim lConnectionStringUpgrade As String = StripParameterFromConnectionString(pDecryptedConnectionString, "Failover Partner", ";"c)

        lConnectionStringUpgrade = StripParameterFromConnectionString(lConnectionStringUpgrade, "Connection Timeout", ";"c)
        Sql.Upgrade.SettingsEditor.Edit("TorriTix_ClinicConnectionString", lConnectionStringUpgrade)

        ' The same string is also published under the SystemConnectionString key for the common
        ' data and business layers.
        Common.Dal.SettingsEditor.Edit("SystemConnectionString", pDecryptedConnectionString)
        Common.Bll.SettingsEditor.Edit("SystemConnectionString", pDecryptedConnectionString)

        Security.Data.SettingsEditor.Edit("TorriTix_ClinicConnectionString", pDecryptedConnectionString)
        Data.SettingsEditor.Edit("TorriTix_ClinicConnectionString", pDecryptedConnectionString)
        Reporter.SettingsEditor.Edit("TorriTix_ClinicConnectionString", pDecryptedConnectionString)
        AppConfig.SettingsEditor.Edit("TorriTix_ClinicConnectionString", pDecryptedConnectionString)
        Common.UserSetting.SettingsEditor.Edit("TorriTix_ClinicConnectionString", pDecryptedConnectionString)
    End Sub

    ''' <summary>
    ''' Method to add MARS in connection string if needed
    ''' </summary>
    ''' <param name="pConnectionString"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function SetMARSConnection(ByVal pConnectionString As String) As String
        If AppConfig.Settings.Enterprise.UseMultiThreadingConnection Then
            ' Only the keyword's presence is checked, not its value, so an existing
            ' "MultipleActiveResultSets=false" is left in place. If the string already ends in a
            ' semicolon, the appended text produces ";;".
            If Not pConnectionString.ToLower().IndexOf("multipleactiveresultsets") > -1 Then pConnectionString = pConnectionString & ";MultipleActiveResultSets=true"
        End If

        Return pConnectionString
    End Function

    ''' <summary>
    ''' Method to add lpc: connection string setting or not
    ''' </summary>
    ''' <param name="pConnectionString"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function SetTCPConnection(ByVal pConnectionString As String) As String
        ' Adds a prefix only when neither "tcp:" nor "lpc:" appears, right after the server keyword
        ' (Data Source, Server, Address, Addr or Network Address, in any case); without one the
        ' string is left as it is. "local" anywhere in the string selects lpc:. Examples:
        ' "Data Source=(local)" becomes "Data Source=lpc:(local)"; "server=dbserver.example"
        ' becomes "server=tcp:dbserver.example".
        Dim lCheck As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(pConnectionString, "(^|;)\s*(Data Source|Server|Address|Addr|Network Address)\s*=\s*", Text.RegularExpressions.RegexOptions.IgnoreCase)

        If lCheck.Success AndAlso Not (pConnectionString.ToLower.IndexOf("tcp:") > -1 OrElse pConnectionString.ToLower.IndexOf("lpc:") > -1) Then
            If pConnectionString.ToLower.IndexOf("local") > -1 Then
                '  On utilise lpc comme préfix pour la connexion local (Shared memory ou Named Pipes à choix)
                pConnectionString = pConnectionString.Insert(lCheck.Index + lCheck.Length, "lpc:")
            Else
                ' The prefix goes to the first keyword the regex matched, immediately after its
                ' "=" and any surrounding spaces.
                pConnectionString = pConnectionString.Insert(lCheck.Index + lCheck.Length, "tcp:")
            End If
        End If

        Return pConnectionString
    End Function

    ''' <summary>
    ''' Sets the required connection properties
    ''' </summary>
    ''' <param name="pConnectionString"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function SetConnnectionProperties(ByVal pConnectionString As String) As String
        ' This is an identity function, kept as the last step of the normalisation chain.
        Return pConnectionString
    End Function

    Public Shared Sub UseBinariesConnectionString(ByVal pDecryptedConnectionString As String)
        ' The string gets the same normalisation as the clinic string, but no raw value is written
        ' first and fewer editors are updated.
        pDecryptedConnectionString = SetConnnectionProperties(SetTCPConnection(SetMARSConnection(pDecryptedConnectionString)))
        My.Settings("TorriTix_BinariesConnectionString") = pDecryptedConnectionString
        Common.Bll.SettingsEditor.Edit("TorriTix_BinariesConnectionString", pDecryptedConnectionString)

        Dim lConnectionString As String = StripParameterFromConnectionString(pDecryptedConnectionString, _
                             "Failover Partner", ";"c)

        lConnectionString = StripParameterFromConnectionString(lConnectionString, "Connection Timeout", ";"c)

        Sql.Upgrade.SettingsEditor.Edit("TorriTix_BinariesConnectionString", lConnectionString)
        AppConfig.SettingsEditor.Edit("TorriTix_BinariesConnectionString", pDecryptedConnectionString)
        Binaries.SettingsEditor.Edit("TorriTix_BinariesConnectionString", pDecryptedConnectionString)
        Journal.Bll.SettingsEditor.Edit("TorriTix_BinariesConnectionString", pDecryptedConnectionString)
    End Sub

    ''' <summary>
    ''' Strip the ConnectionString from the given parameter
    ''' Return it unmodifed if the parameter is not in the ConnectionString
    ''' </summary>
    ''' <param name="pConnectionString">ConnectionString</param>
    ''' <param name="pParameterName">Parameter name</param>
    ''' <returns>ConnectionString without the parameter pParametereName</returns>
    ''' <remarks></remarks>
    Private Shared Function StripParameterFromConnectionString(ByVal pConnectionString As String, ByVal pParameterName As String, ByVal pParamSeparator As Char) As String
        Dim lStrippedConnString As String = pConnectionString

        ' The removal runs from the first case-insensitive occurrence of the name up to, but not
        ' including, the next separator, or to the end when no separator follows. For example,
        ' "Server=a;Failover Partner=b;Database=c" becomes "Server=a;;Database=c", and the doubled
        ' separator then collapses to give "Server=a;Database=c". Removing a trailing parameter
        ' leaves the separator before it in place.
        If lStrippedConnString.ToLower().IndexOf(pParameterName.ToLower()) > -1 Then
            Dim lParamIndex As Integer = lStrippedConnString.ToLower.IndexOf(pParameterName.ToLower())
            Dim lSeparatorIndex As Integer = lStrippedConnString.ToLower.IndexOf(pParamSeparator, lParamIndex)

            If lSeparatorIndex > -1 Then
                lStrippedConnString = pConnectionString.Remove(lParamIndex, lSeparatorIndex - lParamIndex)
            Else
                lStrippedConnString = pConnectionString.Remove(lParamIndex, pConnectionString.Length - lParamIndex)
            End If

            ' on supprime les doubles :
            lStrippedConnString = lStrippedConnString.Replace(pParamSeparator & pParamSeparator, pParamSeparator)
        End If

        Return lStrippedConnString
    End Function

    ''' <summary>
    ''' The key does not depend on the version, e.g. "TestModeLanbetixClinic ConnectionString" for
    ''' the clinic database.
    ''' </summary>
    Private Shared Function GetConnectionStringKey(ByVal pDataBase As DatabaseEnum) As String
        Dim lVersion As Version = My.Application.Info.Version
        Dim lBuilder As StringBuilder = New StringBuilder()

        lBuilder.Append("TestModeLanbetix")
        ' The key uses the enum member's name, so renaming a DatabaseEnum member changes the key
        ' and stored registry values are no longer found.
        lBuilder.Append(pDataBase.ToString())
        lBuilder.Append(" ConnectionString")

        Return lBuilder.ToString()
    End Function

    ''' <summary>
    ''' Windows authentication against catalog "Lanbetix " plus the enum name on the default server,
    ''' e.g. "Initial Catalog=Lanbetix Binaries".
    ''' </summary>
    Private Shared Function GetDefaultTestModeConnectionString(ByVal pDataBase As DatabaseEnum) As String
        Dim lVersion As Version = My.Application.Info.Version
        Dim lBuilder As StringBuilder = New StringBuilder()

        ' The string uses Windows authentication with fixed pooling and retry options; only the
        ' catalog name and the server vary.
        lBuilder.Append("Integrated Security=SSPI;Persist Security Info=False;Max Pool Size=200;Asynchronous Processing=True;ConnectRetryCount=2;Initial Catalog=")
        lBuilder.Append("Lanbetix ")
        lBuilder.Append(pDataBase.ToString())
        lBuilder.Append(";Data Source=")
        lBuilder.Append(cDefaultServer)

        Return lBuilder.ToString()
    End Function

    ''' <summary>
    ''' Prompt user for connection parameters
    ''' </summary>
    ''' <returns>True if connection succeeded, False otherwise</returns>
    ''' <remarks></remarks>
    Public Shared Function PromptForConnectionSucceeded(Optional ByVal pType As CheckDbTypeEnum = CheckDbTypeEnum.Binaries) As Boolean
        Dim lRetCount As Integer = 0
        Dim lConnected As Boolean = False

        ' The loop stops once connected or when the count exceeds 5, so at most six dialogs are
        ' shown, for counts 0 through 5.
        Do Until lConnected OrElse lRetCount > 5
            If AppConfig.Settings.TestMode Then
                Using lForm As New TestModeConnectionForm()
                    lForm.ShowDialog(Nothing, True, False, True)
                    ' In test mode, success is judged by checking both stored connections after
                    ' the dialog closes, whatever result the dialog returned.
                    lConnected = CheckCurrentConnections()
                End Using
            Else
                Using lForm As New ChangeConnectionForm()
                    lForm.TopMost = True

                    ' Outside test mode an OK result alone counts as connected, and no connection
                    ' is tested here. The splash screen is the dialog's owner.
                    If lForm.ShowDialog(My.Forms.SplashScreen1, True, False, True) = DialogResult.OK Then
                        lConnected = True
                    End If
                End Using
            End If
            lRetCount = lRetCount + 1
        Loop

        Return lConnected
    End Function

    Public Shared Function CheckCurrentConnections() As Boolean
        Try
            ' Both checks must succeed, and AndAlso skips the binaries check when the clinic one
            ' fails. The catch block rethrows, so exceptions from the checks reach the caller.
            If CheckClinicConnection() AndAlso _
               CheckBinariesConnection() Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Shared Function CheckClinicConnection() As Boolean
        Try
            Dim lConnString As String = My.Settings.TorriTix_ClinicConnectionString
            Dim lResult As ConnectionStatusEnum
            Dim lMessage As String = Nothing

            ' Any status other than Success yields False, and the message filled in by the check
            ' is discarded.
            lResult = AppConfig.Database.CheckDatabaseConnection(lConnString, lMessage)

            If lResult = ConnectionStatusEnum.Success Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Shared Function CheckBinariesConnection() As Boolean
        Try
            Dim lConnString As String = My.Settings.TorriTix_BinariesConnectionString
            Dim lResult As ConnectionStatusEnum
            Dim lMessage As String = Nothing

            ' This works like the clinic check but reads the binaries setting, which
            ' UseBinariesConnectionString or a prompt must have filled in.
            lResult = AppConfig.Database.CheckDatabaseConnection(lConnString, lMessage)

            If lResult = ConnectionStatusEnum.Success Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
