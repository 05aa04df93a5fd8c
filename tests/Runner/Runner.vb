Imports System.Reflection
Imports System.Reflection.Emit

' My.Application.Info reads the entry assembly, here this runner: it names the product as the program's assembly does.
<Assembly: AssemblyProduct("TorriTix")>

''' <summary>
''' Starts the program the way its own start does, but behind the licence check: the start-up
''' (MyApplication_Startup), the main window (My.Forms.Main) and the steps of its first show run
''' as written, except the licence check, whose result this runner sets itself (the program mode
''' and the shown flag). Then it signs in through the real login form, clicks ribbon items by Tag,
''' opens forms by class name and saves a screenshot.
''' Usage: TorritixRunner.exe [--user U --password P] [--tag Tag]... [--form ClassName]...
'''        [--panel DockPanelName]... [--alert text] [--crash text] [--idle] [--shot file.png] [--wait seconds] [--stay]
''' </summary>
Public Module Runner

    Private ReadOnly All As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

    Private m_Main As Form
    Private ReadOnly m_Steps As New Queue(Of Func(Of Boolean))
    Private m_User As String
    Private m_Password As String
    Private m_Shot As String
    Private m_Stay As Boolean
    Private m_Exit As Integer

    <STAThread>
    Public Function Main(pArgs As String()) As Integer
        Dim tags As New List(Of String), forms As New List(Of String), panels As New List(Of String), alert As String = Nothing, crash As String = Nothing, idle As Boolean
        Dim wait As Integer = 3
        For i = 0 To pArgs.Length - 1
            Select Case pArgs(i)
                Case "--user" : i += 1 : m_User = pArgs(i)
                Case "--password" : i += 1 : m_Password = pArgs(i)
                Case "--tag" : i += 1 : tags.Add(pArgs(i))
                Case "--form" : i += 1 : forms.Add(pArgs(i))
                Case "--shot" : i += 1 : m_Shot = pArgs(i)
                Case "--wait" : i += 1 : wait = CInt(pArgs(i))
                Case "--stay" : m_Stay = True
                Case "--panel" : i += 1 : panels.Add(pArgs(i))
                Case "--alert" : i += 1 : alert = pArgs(i)
                Case "--crash" : i += 1 : crash = pArgs(i)
                Case "--idle" : idle = True
            End Select
        Next

        Dim program = GetType(Torritix.Journal.ConfigureConnections).Assembly

        ' The program's start-up event, as MyApplication raises it.
        Dim appType = program.GetType("Torritix.Journal.My.MyApplication")
        Dim app = Activator.CreateInstance(appType, True)
        Dim startupArgs As New ApplicationServices.StartupEventArgs(New ObjectModel.ReadOnlyCollection(Of String)(pArgs))
        appType.GetMethod("MyApplication_Startup", All).Invoke(app, New Object() {Nothing, startupArgs})
        If startupArgs.Cancel Then Return 1

        ' The main window as OnCreateMainForm creates it: the My.Forms default instance.
        Dim myForms = program.GetType("Torritix.Journal.My.MyProject").GetProperty("Forms", All).GetValue(Nothing)
        m_Main = CType(myForms.GetType().GetProperty("Main", All).GetValue(myForms), Form)

        If m_User IsNot Nothing Then m_Steps.Enqueue(AddressOf SignIn) : m_Steps.Enqueue(Function() Torritix.Security.User.UserId <> 0)
        For Each tag In tags
            Dim t = tag
            m_Steps.Enqueue(Function() ClickRibbonItem(t))
        Next
        For Each name In forms
            Dim n = name
            m_Steps.Enqueue(Function() OpenForm(n))
        Next
        For Each name In panels
            Dim n = name
            m_Steps.Enqueue(Function()
                                ' As a click on the panel's tab in the auto-hide strip.
                                Console.WriteLine("expand " & n)
                                Dim panel = m_Main.GetType().GetProperty(n, All).GetValue(m_Main)
                                panel.GetType().GetMethod("Expand", All).Invoke(panel, Nothing)
                                Return True
                            End Function)
        Next
        If alert IsNot Nothing Then
            m_Steps.Enqueue(Function()
                                Console.WriteLine("alert " & alert)
                                m_Main.GetType().GetMethod("ShowAlert", All).Invoke(m_Main, New Object() {alert, Torritix.Common.Bll.iMDIParent.AlertTypeEnums.ExternalLabMessage, Nothing, 0, ""})
                                Return True
                            End Function)
        End If
        If crash IsNot Nothing Then
            ' An exception no code catches, on the window's message loop.
            m_Steps.Enqueue(Function()
                                Console.WriteLine("crash " & crash)
                                Dim t As New Timer With {.Interval = 10}
                                AddHandler t.Tick, Sub()
                                                       t.Stop()
                                                       Throw New ApplicationException(crash)
                                                   End Sub
                                t.Start()
                                Return True
                            End Function)
        End If
        If idle Then
            ' As if the signed-in user's idle time (one minute here) had passed: the next tick of the sign-out timer.
            m_Steps.Enqueue(Function()
                                Console.WriteLine("idle")
                                m_Main.GetType().GetField("m_LogoutInactiveTime", All).SetValue(m_Main, 1)
                                m_Main.GetType().GetField("m_LastUserActivity", All).SetValue(m_Main, Date.Now.AddMinutes(-2))
                                Return True
                            End Function)
        End If
        Dim due As Date = Date.MinValue
        m_Steps.Enqueue(Function()
                            If due = Date.MinValue Then due = Date.Now.AddSeconds(wait)
                            Return Date.Now >= due
                        End Function)
        m_Steps.Enqueue(AddressOf Finish)

        Dim timer As New Timer With {.Interval = 250}
        Dim busy As Boolean
        AddHandler timer.Tick, Sub()
                                   ' A step may open a modal dialog whose loop ticks this timer again.
                                   If busy Then Return
                                   busy = True
                                   Try
                                       If m_Steps.Count > 0 AndAlso m_Steps.Peek()() Then m_Steps.Dequeue()
                                   Catch ex As Exception
                                       Console.Error.WriteLine(ex.ToString())
                                       m_Steps.Clear()
                                       m_Exit = 2
                                       Finish()
                                   Finally
                                       busy = False
                                   End Try
                               End Sub
        timer.Start()

        ' The first show opens the login dialog (Main_Shown), so the steps already run from here on.
        FirstShowBehindLicenceCheck()
        Application.Run(m_Main)
        Return m_Exit
    End Function

    Private Function Member(pName As String) As MemberInfo
        Return m_Main.GetType().GetMember(pName, All).First()
    End Function

    Private Sub CallMain(pName As String, ParamArray pArgs() As Object)
        Console.WriteLine("first show: " & pName)
        m_Main.GetType().GetMethod(pName, All, Nothing, pArgs.Select(Function(a) a.GetType()).ToArray(), Nothing).Invoke(m_Main, pArgs)
    End Sub

    ''' <summary>
    ''' Main.RunSplashOperations step by step; where it calls LicenseCheckAndProgramModus this
    ''' sets what a passed check leaves: the program mode, the hidden unlicensed items, the
    ''' licence caption. Then SetVisibleCore's first pass with the shown flag set.
    ''' </summary>
    Private Sub FirstShowBehindLicenceCheck()
        Dim appConfig = GetType(Torritix.AppConfig.Settings)
        Dim updater = m_Main.GetType().GetProperty("AutoUpdaterComponent", All).GetValue(m_Main)
        updater.GetType().GetProperty("Control").SetValue(updater, m_Main)
        updater.GetType().GetProperty("ApplicationName").SetValue(updater, Application.ProductName)
        CallMain("DoDatabaseUpgrades")
        If Not Torritix.AppConfig.Settings.EnterpriseDataDeserialized Then Torritix.AppConfig.Settings.Enterprise.DeserializeSettings(True)
        updater.GetType().GetProperty("LicenseKey").SetValue(updater, Torritix.AppConfig.Settings.Enterprise.LicenseKey)
        updater.GetType().GetProperty("LatestProgramVersion").SetValue(updater, Torritix.AppConfig.Settings.Enterprise.LatestProgramVersion)
        Torritix.Utility.FormExtensions.FlickerFreeIsActivated = Torritix.AppConfig.Settings.Clinic.FlickerStopActivated
        CallMain("Startup")

        Console.WriteLine("first show: licence check left to the runner (program mode Unrestricted)")
        Torritix.AppConfig.Licensing.License.ProgramModus = Torritix.Common.DevTypes.ProgramModus.Unrestricted
        CallMain("HideUnlicencedFeaturesAndMenuItems")

        CallMain("Preload")
        CallMain("DisplayVersionData")
        CallMain("SetCountryCode")
        CallMain("SetVersionNumberIfGreater")

        ' SetVisibleCore's first pass: the shown flag, maximised, the form's own SetVisibleCore, splash closed.
        CType(Member("AllowShowDisplay"), FieldInfo).SetValue(m_Main, True)
        m_Main.WindowState = FormWindowState.Maximized
        Dim baseSetVisibleCore = GetType(Form).GetMethod("SetVisibleCore", All)
        Dim show As New DynamicMethod("FormSetVisibleCore", Nothing, New Type() {GetType(Form), GetType(Boolean)}, GetType(Form), True)
        Dim il = show.GetILGenerator()
        il.Emit(OpCodes.Ldarg_0)
        il.Emit(OpCodes.Ldarg_1)
        il.Emit(OpCodes.Call, baseSetVisibleCore)
        il.Emit(OpCodes.Ret)
        show.Invoke(Nothing, New Object() {m_Main, True})
        DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(False)
    End Sub

    ''' <summary>Fills the open login form (004's LoginUserForm) and presses OK.</summary>
    Private Function SignIn() As Boolean
        Dim login = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "LoginUserForm" AndAlso f.Visible)
        If login Is Nothing Then Return False
        Dim field = Function(n As String) CType(login.GetType().GetProperty(n, All).GetValue(login), Control)
        Dim userName = field("TextEditUserName"), password = field("TextEditPassword"), ok = field("SimpleButtonOk")
        userName.Focus()
        userName.Text = m_User
        password.Focus()
        password.Text = m_Password
        ok.Focus()
        Application.DoEvents()
        ok.GetType().GetMethod("PerformClick").Invoke(ok, Nothing)
        Console.WriteLine("signed in as " & m_User & ": " & (Torritix.Security.User.UserId <> 0).ToString())
        Return True
    End Function

    Private Function ClickRibbonItem(pTag As String) As Boolean
        Dim ribbon = CType(m_Main.GetType().GetProperty("RibbonControl", All).GetValue(m_Main), DevExpress.XtraBars.Ribbon.RibbonControl)
        Dim item = ribbon.Items.Cast(Of DevExpress.XtraBars.BarItem).FirstOrDefault(Function(i) TypeOf i.Tag Is String AndAlso CStr(i.Tag) = pTag)
        If item Is Nothing Then Throw New ArgumentException("No ribbon item has the Tag " & pTag)
        ' As a click on the item in its ribbon page group: through the group's link, so the
        ' handler sees the group (its access rights) as for a mouse click.
        Dim link = item.Links.FirstOrDefault(Function(l) TypeOf l.LinkedObject Is DevExpress.XtraBars.Ribbon.RibbonPageGroupItemLinkCollection)
        Console.WriteLine("click " & item.Name & " (Tag " & pTag & ")" & If(link Is Nothing, "", " in " & CType(link.LinkedObject, DevExpress.XtraBars.Ribbon.RibbonPageGroupItemLinkCollection).PageGroup.Name))
        ' Posted, so a dialog the click opens does not hold up the runner's next steps.
        m_Main.BeginInvoke(New Action(Sub()
                                          If link Is Nothing Then
                                              item.PerformClick()
                                          Else
                                              link.GetType().GetMethod("RaiseClick", All).Invoke(link, Nothing)
                                          End If
                                      End Sub))
        Return True
    End Function

    Private Function OpenForm(pName As String) As Boolean
        Dim type = AppDomain.CurrentDomain.GetAssemblies().SelectMany(Function(a)
                                                                          Try
                                                                              Return a.GetTypes()
                                                                          Catch ex As ReflectionTypeLoadException
                                                                              Return ex.Types.Where(Function(t) t IsNot Nothing).ToArray()
                                                                          End Try
                                                                      End Function).
            FirstOrDefault(Function(t) GetType(Form).IsAssignableFrom(t) AndAlso (t.Name = pName OrElse t.FullName = pName))
        If type Is Nothing Then Throw New ArgumentException("No form class is named " & pName)
        Console.WriteLine("open " & type.FullName)
        Dim handler = CType(m_Main, Torritix.Common.Bll.iMDIParent).MainHandler
        m_Main.BeginInvoke(New Action(Sub() handler.OpenSingleInstance(type)))
        Return True
    End Function

    Private Function Finish() As Boolean
        If m_Shot IsNot Nothing Then
            Dim bounds = Screen.PrimaryScreen.Bounds
            Using bmp As New Bitmap(bounds.Width, bounds.Height)
                Using g = Graphics.FromImage(bmp)
                    g.CopyFromScreen(bounds.Location, Point.Empty, bounds.Size)
                End Using
                bmp.Save(m_Shot, Imaging.ImageFormat.Png)
            End Using
            Console.WriteLine("screenshot " & m_Shot)
        End If
        If Not m_Stay Then Environment.Exit(m_Exit)
        Return True
    End Function

End Module
