Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports Microsoft.Win32

Namespace Torritix.Common.DevTypes

    Public Enum ApplicationType
        Journal = 0
        Clinic = 1
    End Enum

    ''' <summary>The databases the program upgrades at start.</summary>
    Public Enum Database
        Clinic = 0
        Binaries = 1
        TorriTixTypes = 2
        VetTypes = 3
        CommonJournal = 4
    End Enum

End Namespace

Namespace Torritix.Common.Bll

    ''' <summary>The running program, for the shared layers.</summary>
    Public NotInheritable Class CommonSystem

        Private Sub New()
        End Sub

        ''' <summary>The shared layers keep no state of which program runs.</summary>
        Public Shared Sub SetApplication(pApplication As Torritix.Common.DevTypes.ApplicationType)
        End Sub

        ''' <summary>True when the program runs against a test database (the same flag as AppConfig.Settings.TestMode).</summary>
        Public Shared ReadOnly Property TestMode As Boolean
            Get
                Return Torritix.AppConfig.Settings.TestMode
            End Get
        End Property

    End Class

    ''' <summary>The connection settings of this library, set by the program after it chose its database.</summary>
    Public NotInheritable Class SettingsEditor

        Private Sub New()
        End Sub

        Public Shared Sub Edit(pName As String, pValue As String)
            Torritix.AppConfig.SettingsEditor.Edit(pName, pValue)
        End Sub

    End Class

    ''' <summary>The loyalty programme the main window offers at the till (none until one is set up).</summary>
    Public Class LoyaltyProvider
    End Class

    ''' <summary>Makes a form read-only for a user who may only view it, and undoes that.</summary>
    Public NotInheritable Class WriteProtection

        Private Sub New()
        End Sub

        Private Shared ReadOnly Changed As New ConditionalWeakTable(Of Form, List(Of Action))

        ''' <summary>
        ''' Every editor, text box and grid of the form becomes read-only and its bar commands that write (New, Save, Delete)
        ''' do nothing, except controls and items tagged "NotReadOnly".
        ''' </summary>
        Public Shared Sub MakeControlReadOnly(pForm As Form)
            If pForm Is Nothing Then Return
            Dim undo = Changed.GetValue(pForm, Function(f) New List(Of Action))
            MakeReadOnly(pForm, undo)
        End Sub

        ''' <summary>Gives back what MakeControlReadOnly took.</summary>
        Public Shared Sub ResetReadOnly(pForm As Form)
            If pForm Is Nothing Then Return
            Dim undo As List(Of Action) = Nothing
            If Not Changed.TryGetValue(pForm, undo) Then Return
            For Each a In undo
                a()
            Next
            undo.Clear()
        End Sub

        Private Shared Sub MakeReadOnly(pParent As Control, pUndo As List(Of Action))
            For Each c As Control In pParent.Controls
                If TypeOf c.Tag Is String AndAlso CStr(c.Tag) = "NotReadOnly" Then Continue For
                If TypeOf c Is DevExpress.XtraEditors.BaseEdit Then
                    Dim edit = DirectCast(c, DevExpress.XtraEditors.BaseEdit)
                    If Not edit.Properties.ReadOnly Then
                        edit.Properties.ReadOnly = True
                        pUndo.Add(Sub() edit.Properties.ReadOnly = False)
                    End If
                ElseIf TypeOf c Is TextBoxBase Then
                    Dim box = DirectCast(c, TextBoxBase)
                    If Not box.ReadOnly Then
                        box.ReadOnly = True
                        pUndo.Add(Sub() box.ReadOnly = False)
                    End If
                ElseIf TypeOf c Is DevExpress.XtraGrid.GridControl Then
                    Dim view = TryCast(DirectCast(c, DevExpress.XtraGrid.GridControl).MainView, DevExpress.XtraGrid.Views.Base.ColumnView)
                    If view IsNot Nothing AndAlso Not view.OptionsBehavior.ReadOnly Then
                        view.OptionsBehavior.ReadOnly = True
                        pUndo.Add(Sub() view.OptionsBehavior.ReadOnly = False)
                    End If
                ElseIf TypeOf c Is DevExpress.XtraBars.BarDockControl AndAlso DirectCast(c, DevExpress.XtraBars.BarDockControl).Manager IsNot Nothing Then
                    For Each item As DevExpress.XtraBars.BarItem In DirectCast(c, DevExpress.XtraBars.BarDockControl).Manager.Items
                        If item.Enabled AndAlso Not (TypeOf item.Tag Is String AndAlso CStr(item.Tag) = "NotReadOnly") AndAlso
                           {"New", "Save", "Delete"}.Any(Function(w) item.Name.EndsWith(w)) Then
                            item.Enabled = False
                            pUndo.Add(Sub() item.Enabled = True)
                        End If
                    Next
                End If
                If c.HasChildren Then MakeReadOnly(c, pUndo)
            Next
        End Sub

    End Class

End Namespace

Namespace Torritix.AppConfig

    ''' <summary>The connection settings of the configuration library, set by the program after it chose its database.</summary>
    Public NotInheritable Class SettingsEditor

        Private Sub New()
        End Sub

        ''' <summary>TorriTix_ClinicConnectionString and SystemConnectionString set the clinic connection in use; TorriTix_BinariesConnectionString the binaries one.</summary>
        Public Shared Sub Edit(pName As String, pValue As String)
            Select Case pName
                Case "TorriTix_ClinicConnectionString", "SystemConnectionString"
                    Database.UseClinicConnectionString(pValue)
                Case "TorriTix_BinariesConnectionString"
                    Database.UseBinariesConnectionString(pValue)
                Case Else
                    Throw New ArgumentException("Unknown setting: " & pName, NameOf(pName))
            End Select
        End Sub

    End Class

End Namespace

Namespace Torritix.Utility

    ''' <summary>Marks the window that holds the program's main menu (the ribbon MenuProvider reads).</summary>
    Public Interface iMenuProvider
    End Interface

End Namespace

Namespace Torritix.Security

    ''' <summary>
    ''' Flags the background jobs keep about outside systems (is the medicine registry online, has a submission run...):
    ''' a text value and the time it was set per flag and property, under HKCU\Software\TorriTix\Clinic\SystemFlags.
    ''' </summary>
    Public NotInheritable Class SystemFlagState

        Private Sub New()
        End Sub

        Public Enum SystemFlag
            MedicineRegistry = 1
            Pyramidion = 2
            ReportSoftwareVersion = 3
        End Enum

        Public Enum SystemFlagProperty
            IsOnline = 1
            DiagnosesSubmissionOneTimeProcessing = 2
            DiagnosesSubmissionSVFProcessing = 3
            ReportLibraryClientProcessing = 4
        End Enum

        Private Shared Function KeyPath(pFlag As SystemFlag) As String
            Return Torritix.AppConfig.Settings.RegistryRoot & "\SystemFlags\" & pFlag.ToString()
        End Function

        ''' <summary>The value; Nothing when it was never set.</summary>
        Public Shared Function GetSystemFlagProperty(pFlag As SystemFlag, pProperty As SystemFlagProperty) As String
            Using key = Registry.CurrentUser.OpenSubKey(KeyPath(pFlag))
                If key Is Nothing Then Return Nothing
                Return TryCast(key.GetValue(pProperty.ToString()), String)
            End Using
        End Function

        ''' <summary>When the value was set last; Nothing when it was never set.</summary>
        Public Shared Function GetSystemFlagPropertyDate(pFlag As SystemFlag, pProperty As SystemFlagProperty) As Date?
            Using key = Registry.CurrentUser.OpenSubKey(KeyPath(pFlag))
                If key Is Nothing Then Return Nothing
                Dim text = TryCast(key.GetValue(pProperty.ToString() & "Date"), String)
                If text Is Nothing Then Return Nothing
                Return Date.Parse(text, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.RoundtripKind)
            End Using
        End Function

        Public Shared Sub SetSystemFlagProperty(pFlag As SystemFlag, pProperty As SystemFlagProperty, pValue As String)
            Using key = Registry.CurrentUser.CreateSubKey(KeyPath(pFlag))
                key.SetValue(pProperty.ToString(), If(pValue, String.Empty), RegistryValueKind.String)
                key.SetValue(pProperty.ToString() & "Date", Torritix.AppConfig.Utility.GetServerTime().ToString("o", Globalization.CultureInfo.InvariantCulture), RegistryValueKind.String)
            End Using
        End Sub

    End Class

End Namespace

Namespace Torritix.Common.Dal

    ''' <summary>The connection settings of the common data access, set by the program after it chose its database.</summary>
    Public NotInheritable Class SettingsEditor
        Private Sub New()
        End Sub
        Public Shared Sub Edit(pName As String, pValue As String)
            Torritix.AppConfig.SettingsEditor.Edit(pName, pValue)
        End Sub
    End Class

End Namespace

Namespace Torritix.Common.UserSetting

    ''' <summary>The connection settings of the user settings store, set by the program after it chose its database.</summary>
    Public NotInheritable Class SettingsEditor
        Private Sub New()
        End Sub
        Public Shared Sub Edit(pName As String, pValue As String)
            Torritix.AppConfig.SettingsEditor.Edit(pName, pValue)
        End Sub
    End Class

End Namespace

Namespace Torritix.Security.Data

    ''' <summary>The connection settings of the security data, set by the program after it chose its database.</summary>
    Public NotInheritable Class SettingsEditor
        Private Sub New()
        End Sub
        Public Shared Sub Edit(pName As String, pValue As String)
            Torritix.AppConfig.SettingsEditor.Edit(pName, pValue)
        End Sub
    End Class

End Namespace
