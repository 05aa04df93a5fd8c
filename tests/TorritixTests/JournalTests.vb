Imports System.Reflection
Imports Microsoft.Win32
Imports Torritix.Common.DevTypes
Imports Torritix.DBUpgradeSMO
Imports Torritix.Journal
Imports Xunit

''' <summary>
''' The program's start (001) up to its licence check, against the SQL Server stand-in, and the
''' licence check itself. The connection settings point at the stand-in as stubs/set-connection.sh
''' writes them.
''' </summary>
Public Class JournalTests

    ''' <summary>
    ''' TORRITIX_TDS_PORT overrides the port, with 14330 used when the variable is unset. Both
    ''' connection strings and the later Contains assertions are built from this value.
    ''' </summary>
    Private Shared ReadOnly cPort As String = If(Environment.GetEnvironmentVariable("TORRITIX_TDS_PORT"), "14330")
    Private Shared ReadOnly cClinic As String = "Data Source=127.0.0.1," & cPort & ";Initial Catalog=TorriTix Clinic;User ID=torritix;Password=torritix;Encrypt=false"
    Private Shared ReadOnly cBinaries As String = "Data Source=127.0.0.1," & cPort & ";Initial Catalog=TorriTix Binaries;User ID=torritix;Password=torritix;Encrypt=false"
    ''' <summary>
    ''' These flags also reach private and shared members, which the reflection below needs to reach
    ''' the program's forms, methods and fields.
    ''' </summary>
    Private Shared ReadOnly All As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

    Private Shared Sub PointConnectionAtStandIn()
        ' CreateSubKey opens the current user's key or creates it if absent. Using closes it once
        ' both strings are written.
        Using key = Registry.CurrentUser.CreateSubKey("Software\TorriTix\Clinic")
            key.SetValue("ClinicConnectionString", cClinic)
            key.SetValue("BinariesConnectionString", cBinaries)
        End Using
    End Sub

    ' The program hands its connection to every part at start (ConfigureConnections); the tests do the same.
    Friend Shared Sub UseStandIn()
        PointConnectionAtStandIn()
        ' SetFullConnection runs only after the registry is written, so it picks up the strings
        ' just stored.
        ConfigureConnections.SetFullConnection()
    End Sub

    <Fact>
    Public Sub ConnectionGoesThroughTheStandIn()
        UseStandIn()
        Assert.True(ConfigureConnections.CheckCurrentConnections())
        Assert.Contains("127.0.0.1," & cPort, Torritix.AppConfig.Database.ExistingConnectionString)
        Assert.Contains("TorriTix Binaries", Torritix.AppConfig.Database.LoadBinariesConnectionString())
    End Sub

    <Fact>
    Public Sub DatabaseUpgradesFindNothingToDo()
        UseStandIn()
        For Each db In {Database.CommonJournal, Database.VetTypes, Database.TorriTixTypes}
            Dim steps As New List(Of String)
            Dim task As New UpgradeCommonJournalDatabaseTask(Threading.SynchronizationContext.Current, db, ApplicationType.Clinic)
            ' Every reported description is collected, so the assertion requires exactly a check
            ' message followed by an up-to-date message, with no upgrade step between them.
            AddHandler task.TaskDescriptionChanged, Sub(s, e) steps.Add(e.TaskDescription)
            task.Start()
            ' The list is compared as soon as Start returns, so all steps must already have been
            ' reported.
            Assert.Equal({"Checking database " & db.ToString() & "...", "Database " & db.ToString() & " is up to date"}, steps)
        Next
    End Sub

    <Fact>
    Public Sub FirstShowRunsItsStepsUpToTheLicenceCheck()
        PointConnectionAtStandIn()
        Dim program = GetType(ConfigureConnections).Assembly
        ' The My namespace types are Friend to the program's assembly, so My.Forms is reached by
        ' reflection. Reading Main creates the form's default instance.
        Dim forms = program.GetType("Torritix.Journal.My.MyProject").GetProperty("Forms", All).GetValue(Nothing)
        Dim main = CType(forms.GetType().GetProperty("Main", All).GetValue(forms), Windows.Forms.Form)
        ' run calls a parameterless instance method by name, including private ones.
        Dim run = Sub(name As String) main.GetType().GetMethod(name, All, Nothing, Type.EmptyTypes, Nothing).Invoke(main, Nothing)
        Try
            ' The steps run in the order the program's start uses up to the licence check. The
            ' enterprise settings load between the upgrades and Startup.
            run("DoDatabaseUpgrades")
            Torritix.AppConfig.Settings.Enterprise.DeserializeSettings(True)
            run("Startup")
            run("DisplayVersionData")
            run("SetCountryCode")

            Assert.NotNull(Torritix.Business.Rules.RuleSets.RuleSetProvider)
            Dim connection = CType(main.GetType().GetProperty("BarStaticItemConnection", All).GetValue(main), DevExpress.XtraBars.BarStaticItem)
            ' The status bar caption must show the server and port followed by the database name.
            Assert.Contains("127.0.0.1," & cPort & " / TorriTix Clinic", connection.Caption)
            ' tbl_ApplicationSettings of the seed: CountryCode SE.
            Dim settings = program.GetType("Torritix.Journal.My.MySettings").GetProperty("Default", All).GetValue(Nothing)
            ' SetCountryCode copies the country from the database into the program's settings.
            Assert.Equal("SE", CStr(settings.GetType().GetProperty("Country").GetValue(settings)))
        Finally
            ' Finally closes any splash screen the steps opened, disposes the form, and removes
            ' its handler from the login events so later tests do not trigger it.
            DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(False)
            main.Dispose()
            DetachMainHandlerFromLogin()
        End Try
    End Sub

    <Fact>
    Public Sub ConnectionPromptTakesAConfirmedConnectionAndGivesUpAfterSixDialogs()
        UseStandIn()
        ' shown records each dialog once. button names the button the timer clicks and is switched
        ' between the two halves of the test.
        Dim shown As New HashSet(Of Windows.Forms.Form), button = "Cancel"
        Dim answer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler answer.Tick, Sub()
                                    ' A Windows Forms timer ticks on the UI thread while the
                                    ' prompt's modal dialogs pump messages. shown.Add returns
                                    ' False for a dialog already handled, so each dialog is
                                    ' clicked at most once.
                                    For Each f In Windows.Forms.Application.OpenForms.OfType(Of ChangeConnectionForm)().Where(Function(x) x.Visible AndAlso shown.Add(x)).ToList()
                                        ' Only grandchildren of the form are searched, so the
                                        ' button must sit inside a container directly on the form.
                                        Dim all = f.Controls.Cast(Of Windows.Forms.Control).SelectMany(Function(c) c.Controls.Cast(Of Windows.Forms.Control))
                                        CType(all.First(Function(c) c.Text = button), Windows.Forms.Button).PerformClick()
                                    Next
                                End Sub
        answer.Start()
        Try
            ' When every dialog is cancelled, the prompt shows six dialogs, then gives up and
            ' returns False.
            Assert.False(ConfigureConnections.PromptForConnectionSucceeded(Torritix.AppConfig.Enums.CheckDbTypeEnum.Clinic))
            Assert.Equal(6, shown.Count)
            shown.Clear()
            button = "OK"
            ' When OK is clicked, the first dialog's connection is taken and no further dialog
            ' appears.
            Assert.True(ConfigureConnections.PromptForConnectionSucceeded(Torritix.AppConfig.Enums.CheckDbTypeEnum.Clinic))
            Assert.Equal(1, shown.Count)
        Finally
            answer.Dispose()
            ' The registry is rewritten because the dialogs may have stored other values.
            PointConnectionAtStandIn()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the program's main window as its start does, but without the splash steps (the form's own SetVisibleCore)
    ''' and without Main_Shown (it would open the login dialog).
    ''' </summary>
    Friend Shared Sub ShowWithoutItsStart(pMain As Windows.Forms.Form)
        ' Delegates compare equal by target and method, so a newly built delegate for Main_Shown
        ' is enough to remove the form's subscription.
        pMain.GetType().GetEvent("Shown").RemoveEventHandler(pMain, [Delegate].CreateDelegate(GetType(EventHandler), pMain, "Main_Shown"))
        ' The dynamic method is owned by Form and skips visibility checks, so it can call the
        ' protected SetVisibleCore. OpCodes.Call binds non-virtually to Form's own version,
        ' bypassing the main form's override that setting Visible would dispatch to.
        Dim show As New Emit.DynamicMethod("FormSetVisibleCore", Nothing, {GetType(Windows.Forms.Form), GetType(Boolean)}, GetType(Windows.Forms.Form), True)
        Dim il = show.GetILGenerator()
        il.Emit(Emit.OpCodes.Ldarg_0)
        il.Emit(Emit.OpCodes.Ldarg_1)
        il.Emit(Emit.OpCodes.Call, GetType(Windows.Forms.Form).GetMethod("SetVisibleCore", All))
        il.Emit(Emit.OpCodes.Ret)
        show.Invoke(Nothing, New Object() {pMain, True})
        ' DoEvents lets the messages queued by showing the form, such as layout and painting, run
        ' before the caller continues.
        Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Depth-first traversal: each control is added before its own descendants.
    ''' </summary>
    Friend Shared Function Descendants(pControl As Windows.Forms.Control) As List(Of Windows.Forms.Control)
        Dim result As New List(Of Windows.Forms.Control)
        For Each c As Windows.Forms.Control In pControl.Controls
            result.Add(c)
            result.AddRange(Descendants(c))
        Next
        Return result
    End Function

    ' The program keeps its one MainHandler subscribed to the sign-in events for its whole run;
    ' the disposed test window's handler must not hear the sign-ins of later tests.
    Friend Shared Sub DetachMainHandlerFromLogin()
        For Each name In {"UserSuccessfullyAuthenticatedEvent", "UserLoggedOutEvent", "ShowTheNewUserHisAccountFormEvent"}
            Dim field = GetType(Torritix.Security.Authentication.Login).GetField(name, All)
            ' The backing field holds the event's multicast delegate, and it is Nothing when no
            ' handler is subscribed.
            Dim handlers = CType(field.GetValue(Nothing), [Delegate])
            If handlers Is Nothing Then Continue For
            For Each handler In handlers.GetInvocationList()
                ' Delegate.Remove returns a new delegate and leaves the original unchanged. The
                ' result is kept in handlers and written back to the field after the loop.
                If TypeOf handler.Target Is MainHandler Then handlers = [Delegate].Remove(handlers, handler)
            Next
            field.SetValue(Nothing, handlers)
        Next
    End Sub

    <Fact>
    Public Sub LicenceCheckRefusesWithoutLicence()
        ' LicenseKey is a shared setting, so its value is saved here and restored in Finally for
        ' the other tests.
        Dim key = Torritix.AppConfig.Settings.Enterprise.LicenseKey
        Try
            Torritix.AppConfig.Settings.Enterprise.LicenseKey = ""
            Assert.Equal(ProgramModus.Invalid, Torritix.ProductSegmentation.LicenseRepository.CheckLicenseValidityLoadRestrictionsUpdatesAndGetModus(True))
            ' A key the licence server has not confirmed is no licence either.
            Torritix.AppConfig.Settings.Enterprise.LicenseKey = "TEST-0000-0000"
            ' Both values of the flag are tried with the unconfirmed key, and each must yield
            ' Invalid.
            Assert.Equal(ProgramModus.Invalid, Torritix.ProductSegmentation.LicenseRepository.CheckLicenseValidityLoadRestrictionsUpdatesAndGetModus(False))
            Assert.Equal(ProgramModus.Invalid, Torritix.ProductSegmentation.LicenseRepository.CheckLicenseValidityLoadRestrictionsUpdatesAndGetModus(True))
        Finally
            Torritix.AppConfig.Settings.Enterprise.LicenseKey = key
        End Try
    End Sub

    <Fact>
    Public Sub StoredConnectionWithTheServerKeywordKeepsConnecting()
        Try
            ' The server keyword in another spelling: the tcp: prefix goes after it, and what is saved back still connects.
            Using key = Registry.CurrentUser.CreateSubKey("Software\TorriTix\Clinic")
                ' Only the keyword changes from "Data Source=" to "server="; the address, port and
                ' credentials stay the same.
                key.SetValue("ClinicConnectionString", cClinic.Replace("Data Source=", "server="))
            End Using
            ConfigureConnections.SetFullConnection()
            Assert.True(ConfigureConnections.CheckCurrentConnections())
            ' The stored string must keep the "server" keyword with "tcp:" inserted right after it
            ' and before the address.
            Assert.StartsWith("server=tcp:127.0.0.1," & cPort & ";", Torritix.AppConfig.Database.GetClinicConnectionString())
        Finally
            ' UseStandIn restores the usual registry entries and resets the connection for the
            ' following tests.
            UseStandIn()
        End Try
    End Sub

End Class
