Imports System.Data.SqlClient
Imports System.Globalization
Imports Microsoft.Win32

Namespace Torritix.AppConfig

    Namespace Enums

        ''' <summary>
        ''' Stored as its integer by the enterprise setting MedicinesArePricedBy, which reads
        ''' Package (0) while nothing is saved. Renumbering a member changes what a saved value
        ''' reads back as.
        ''' </summary>
        Public Enum MedicinesPricedBy
            Package = 0
            Piece = 1
            Volume = 2
        End Enum

        ''' <summary>How person names are shown (the enterprise setting FirstLastNameOrderEnumID).</summary>
        Public Enum NameDisplaySequence
            FirstNameLastName = 0
            LastNameFirstName = 1
        End Enum

        ''' <summary>
        ''' The negative members lie outside the range 1 to 5 that the access levels use. NoAccess
        ''' (-2) is what the enterprise setting DefaultFormAccessRight reads while unset.
        ''' </summary>
        Public Enum FormAccessEnum
            NoDefault = -1
            NoAccess = -2
            [ReadOnly] = 1
            ViewOnly = 2
            FullAccess = 3
            HasReadWriteOnlyAccess = 4
            HasFullAccess = 5
        End Enum

        ''' <summary>
        ''' Has the same members and numbers as DatabaseEnum below; none of the code here converts
        ''' between the two.
        ''' </summary>
        Public Enum CheckDbTypeEnum
            Clinic = 0
            Binaries = 1
        End Enum

        Public Enum DatabaseEnum
            Clinic = 0
            Binaries = 1
        End Enum

        ''' <summary>
        ''' These are the results of Database.CheckDatabaseConnection. Failed covers a connection
        ''' string that cannot be used at all. ServerNotFound covers every SQL error other than a
        ''' failed login or a missing database.
        ''' </summary>
        Public Enum ConnectionStatusEnum
            Success = 0
            ServerNotFound = 1
            LoginFailed = 2
            DatabaseNotFound = 3
            Failed = 4
        End Enum

        Public Enum ApplicationTypeEnum
            Journal = 0
            Cashier = 1
            Service = 2
        End Enum

        ''' <summary>Which wait message shows while a form loads (the clinic setting LoadWaitMessage).</summary>
        Public Enum LoadWaitMessageType
            None = 0
            WaitForm = 1
            StatusBar = 2
        End Enum

        Public Enum ScreenPositions
            BottomRight = 0
            BottomLeft = 1
            TopRight = 2
            TopLeft = 3
        End Enum

    End Namespace

    Namespace Licensing

        ''' <summary>The mode the program runs in, as the program's licence check decided it.</summary>
        Public NotInheritable Class License
            Private Sub New()
            End Sub
            ''' <summary>
            ''' Shared by the whole process and Invalid from the start, so any code that reads it
            ''' before it is set sees Invalid.
            ''' </summary>
            Public Shared Property ProgramModus As Torritix.Common.DevTypes.ProgramModus = Torritix.Common.DevTypes.ProgramModus.Invalid
        End Class

    End Namespace

    Namespace Properties

        ''' <summary>Marks an entity property that is computed, not a column: it is left out of snapshots and copies.</summary>
        <AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)>
        Public Class CustomProperty
            Inherits Attribute
            Public Sub New(pName As String)
                Name = pName
            End Sub
            Public ReadOnly Property Name As String
        End Class

    End Namespace

    ''' <summary>Notifications between the parts of the program.</summary>
    Public NotInheritable Class Events

        Private Sub New()
        End Sub

        Public Class BillUpdasteEventArgs
            Inherits EventArgs
            Public Sub New(pBillId As Integer, pBillStatusEnumId As Integer, pBill As Object)
                BillId = pBillId
                BillStatusEnumId = pBillStatusEnumId
                Bill = pBill
            End Sub
            Public ReadOnly Property BillId As Integer
            Public ReadOnly Property BillStatusEnumId As Integer
            Public ReadOnly Property Bill As Object
        End Class

        ''' <summary>
        ''' These events are shared. A handler added here stays attached for the life of the process
        ''' until it is removed, and it keeps its target object alive for that long.
        ''' </summary>
        Public Shared Event BillWasUpdated As EventHandler(Of BillUpdasteEventArgs)
        Public Shared Event RadiologyStructureUpdated As EventHandler

        Public Shared Sub RaiseBillWasUpdatedNotification(pSender As Object, e As BillUpdasteEventArgs)
            ' Raised on the caller's thread, and the handlers finish before this returns. With no
            ' handler attached nothing happens.
            RaiseEvent BillWasUpdated(pSender, e)
        End Sub

        Public Shared Sub RaiseRadiologyStructureUpdatedNotification(pSender As Object, e As EventArgs)
            ' When e is Nothing, EventArgs.Empty is passed instead, so handlers never receive
            ' Nothing.
            RaiseEvent RadiologyStructureUpdated(pSender, If(e, EventArgs.Empty))
        End Sub

    End Class

    ''' <summary>The connection strings of the clinic and binaries databases, kept under HKCU\Software\TorriTix\Clinic.</summary>
    Public NotInheritable Class Database

        Private Sub New()
        End Sub

        Private Const ClinicValueName As String = "ClinicConnectionString"
        Private Const BinariesValueName As String = "BinariesConnectionString"

        ''' <summary>
        ''' Set only by SaveClinicConnectionString and UseClinicConnectionString and held in memory
        ''' for this process. While not empty, it wins over the value in the registry.
        ''' </summary>
        Private Shared m_ClinicConnectionString As String
        Private Shared m_BinariesConnectionString As String

        ''' <summary>The clinic connection string in use (set by SaveClinicConnectionString), else the saved one.</summary>
        Public Shared ReadOnly Property ExistingConnectionString As String
            Get
                ' While no string is in use, the registry is read again at every call. An empty
                ' result means no string is in use and none is saved.
                If Not String.IsNullOrEmpty(m_ClinicConnectionString) Then Return m_ClinicConnectionString
                Return GetClinicConnectionString()
            End Get
        End Property

        Public Shared Function GetClinicConnectionString() As String
            Return ReadValue(ClinicValueName)
        End Function

        Public Shared Function LoadBinariesConnectionString() As String
            ' Same order as for the clinic string: the in-memory string set by
            ' UseBinariesConnectionString first, else the saved one.
            ' SaveBinariesConnectionStringWithoutUsingIt writes only the registry and leaves the
            ' in-memory string unchanged.
            If Not String.IsNullOrEmpty(m_BinariesConnectionString) Then Return m_BinariesConnectionString
            Return ReadValue(BinariesValueName)
        End Function

        ''' <summary>Saves the clinic connection string and uses it; pCheck first tests that it opens.</summary>
        Public Shared Sub SaveClinicConnectionString(pConnectionString As String, pCheck As Boolean)
            ' When the check does not return Success, the method just returns: nothing is written,
            ' the string in use is unchanged, and the caller is not told.
            If pCheck AndAlso CheckDatabaseConnection(pConnectionString, Nothing) <> Enums.ConnectionStatusEnum.Success Then Return
            WriteValue(ClinicValueName, pConnectionString)
            m_ClinicConnectionString = pConnectionString
        End Sub

        Public Shared Sub SaveBinariesConnectionStringWithoutUsingIt(pConnectionString As String, pCheck As Boolean)
            ' Same check as for the clinic string. On success the string is only written to the
            ' registry; the in-memory binaries string keeps its value.
            If pCheck AndAlso CheckDatabaseConnection(pConnectionString, Nothing) <> Enums.ConnectionStatusEnum.Success Then Return
            WriteValue(BinariesValueName, pConnectionString)
        End Sub

        ''' <summary>Uses the clinic connection string without saving it.</summary>
        Public Shared Sub UseClinicConnectionString(pConnectionString As String)
            m_ClinicConnectionString = pConnectionString
        End Sub

        Public Shared Sub UseBinariesConnectionString(pConnectionString As String)
            m_BinariesConnectionString = pConnectionString
        End Sub

        ''' <summary>Opens the database once; pMessage gets the server's message when it fails.</summary>
        Public Shared Function CheckDatabaseConnection(pConnectionString As String, ByRef pMessage As String) As Enums.ConnectionStatusEnum
            Try
                Using cn As New SqlConnection(pConnectionString)
                    ' Opening and then disposing the connection is the whole test; no query runs.
                    ' Success therefore means only that the server accepted the login and opened
                    ' the database.
                    cn.Open()
                End Using
                pMessage = Nothing
                Return Enums.ConnectionStatusEnum.Success
            Catch ex As SqlException
                pMessage = ex.Message
                ' SQL Server error 18456 maps to LoginFailed and 4060 to DatabaseNotFound. Every
                ' other SqlException is reported as ServerNotFound.
                Select Case ex.Number
                    Case 18456 : Return Enums.ConnectionStatusEnum.LoginFailed
                    Case 4060 : Return Enums.ConnectionStatusEnum.DatabaseNotFound
                    Case Else : Return Enums.ConnectionStatusEnum.ServerNotFound
                End Select
            Catch ex As ArgumentException
                ' An ArgumentException comes from a connection string that cannot be parsed, such
                ' as one with an unknown keyword. Exceptions of other types are not caught here
                ' and reach the caller.
                pMessage = ex.Message
                Return Enums.ConnectionStatusEnum.Failed
            Catch ex As InvalidOperationException
                pMessage = ex.Message
                Return Enums.ConnectionStatusEnum.Failed
            End Try
        End Function

        Private Shared Function ReadValue(pName As String) As String
            Using key = Registry.CurrentUser.OpenSubKey(Settings.RegistryRoot)
                ' A missing key gives an empty string rather than Nothing. So does a value stored
                ' as a kind other than string, such as a DWORD.
                If key Is Nothing Then Return String.Empty
                Return If(TryCast(key.GetValue(pName), String), String.Empty)
            End Using
        End Function

        Private Shared Sub WriteValue(pName As String, pValue As String)
            ' CreateSubKey opens the key, or creates it along with its missing parents, so the
            ' first save also works on a fresh user profile.
            Using key = Registry.CurrentUser.CreateSubKey(Settings.RegistryRoot)
                ' Nothing is written as an empty string, which ReadValue later returns just as it
                ' would for a missing value.
                key.SetValue(pName, If(pValue, String.Empty), RegistryValueKind.String)
            End Using
        End Sub

    End Class

    ''' <summary>A language the program's texts are in: its two-letter code, its own name and the country it is set up for.</summary>
    Public Class UICulture
        Public Sub New(pCulture As CultureInfo)
            Culture = pCulture
        End Sub
        Public ReadOnly Property Culture As CultureInfo
        Public ReadOnly Property LanguageCode As String
            Get
                ' For the culture sv-SE, LanguageCode is "sv", Language is the native name of the
                ' neutral parent culture sv, and Country is the native name of the region SE.
                Return Culture.TwoLetterISOLanguageName
            End Get
        End Property
        Public ReadOnly Property Language As String
            Get
                Return Culture.Parent.NativeName
            End Get
        End Property
        Public ReadOnly Property Country As String
            Get
                ' RegionInfo needs the name of a specific culture such as sv-SE. A neutral name
                ' such as sv throws ArgumentException here.
                Return New RegionInfo(Culture.Name).NativeName
            End Get
        End Property
    End Class

    ''' <summary>The number prefixes of a department (tbl_Department.col_Prefix), read from the clinic database.</summary>
    Public Class NumberPrefix

        Protected Sub New()
        End Sub

        ''' <summary>
        ''' Journal and Visit return the same single prefix of the department; only their names
        ''' differ.
        ''' </summary>
        Public Shared Function Journal(pDepartmentId As Integer) As String
            Return DepartmentPrefix(pDepartmentId)
        End Function

        Public Shared Function Visit(pDepartmentId As Integer) As String
            Return DepartmentPrefix(pDepartmentId)
        End Function

        Private Shared Function DepartmentPrefix(pDepartmentId As Integer) As String
            ' Opens a new connection on every call, using the clinic string currently in effect.
            ' The department id is passed as a parameter, not pasted into the SQL text.
            Using cn As New SqlConnection(Database.ExistingConnectionString), cmd As New SqlCommand("SELECT col_Prefix FROM dbo.tbl_Department WHERE col_ID = @id", cn)
                cmd.Parameters.AddWithValue("@id", pDepartmentId)
                cn.Open()
                Dim value = cmd.ExecuteScalar()
                ' When no department row matches, the result is Nothing; a NULL column gives
                ' DBNull. Both come back as an empty string.
                Return If(value Is Nothing OrElse IsDBNull(value), String.Empty, CStr(value))
            End Using
        End Function

    End Class

    Public NotInheritable Class Utility

        Private Sub New()
        End Sub

        ''' <summary>The database server's clock (the clinic database); the local clock while no database is set up.</summary>
        Public Shared Function GetServerTime() As DateTime
            Dim cs = Database.ExistingConnectionString
            ' With no clinic string in use or saved there is no server to ask, so the local clock
            ' stands in.
            If String.IsNullOrEmpty(cs) Then Return DateTime.Now
            Using cn As New SqlConnection(cs), cmd As New SqlCommand("SELECT GETDATE()", cn)
                cn.Open()
                ' Each call is a round trip to the server, and a failure to connect or query is
                ' thrown to the caller.
                Return CDate(cmd.ExecuteScalar())
            End Using
        End Function

        ''' <summary>The age from the birth date until today: years and months, or weeks/days while young. Fish ages are given in months or years only.</summary>
        Public Shared Function GetAgeString(pDateOfBirth As DateTime, pIsFish As Boolean) As String
            Dim today = DateTime.Today
            If pDateOfBirth > today Then Return String.Empty
            ' Counts whole months. Born on the 20th of month 5, with today the 10th of month 3 of
            ' the next year: 12 + 3 - 5 = 10. Day 10 is before day 20, so one is taken off, giving
            ' 9.
            Dim months = (today.Year - pDateOfBirth.Year) * 12 + today.Month - pDateOfBirth.Month
            If today.Day < pDateOfBirth.Day Then months -= 1
            Dim years = months \ 12
            ' Fish skip the week and day steps. Under 12 whole months the age reads in months,
            ' from 12 on in whole years only, so 17 months reads as 1 year.
            If pIsFish Then
                If years > 0 Then Return String.Format("{0} {1}", years, Torritix.Common.Resources.GlossaryRes.Years.ToLower)
                Return String.Format("{0} {1}", months, Torritix.Common.Resources.GlossaryRes.Months.ToLower)
            End If
            ' Other animals show only years from 24 months on. From 3 to 23 months they show years
            ' and months, or months alone: 15 months gives 1 year 3 months, and 9 months gives 9
            ' months.
            If years >= 2 Then Return String.Format("{0} {1}", years, Torritix.Common.Resources.GlossaryRes.Years.ToLower)
            If months >= 3 Then
                If years > 0 Then Return String.Format("{0} {1} {2} {3}", years, Torritix.Common.Resources.GlossaryRes.Years.ToLower, months Mod 12, Torritix.Common.Resources.GlossaryRes.Months.ToLower)
                Return String.Format("{0} {1}", months, Torritix.Common.Resources.GlossaryRes.Months.ToLower)
            End If
            ' Under 3 months the age counts the days since the birth date. 20 days gives 20 \ 7 =
            ' 2 weeks; 13 days or fewer show as days.
            Dim days = CInt((today - pDateOfBirth.Date).TotalDays)
            If days >= 14 Then Return String.Format("{0} {1}", days \ 7, Torritix.Common.Resources.GlossaryRes.Weeks.ToLower)
            Return String.Format("{0} {1}", days, Torritix.Common.Resources.StringsRes.Days.ToLower)
        End Function

        ''' <summary>The physical address of the first network card that is up.</summary>
        Public Shared Function GetMacAddress() As String
            ' Interfaces are checked in the order the platform lists them. The first one that is
            ' up and not loopback is used, and its address is returned as hex digits with no
            ' separators. When none qualifies, the result is an empty string.
            For Each nic In Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
                If nic.OperationalStatus = Net.NetworkInformation.OperationalStatus.Up AndAlso nic.NetworkInterfaceType <> Net.NetworkInformation.NetworkInterfaceType.Loopback Then
                    Return nic.GetPhysicalAddress().ToString()
                End If
            Next
            Return String.Empty
        End Function

        ''' <summary>The user-interface languages the program has texts for.</summary>
        Public Shared Function InstalledUICultures() As List(Of UICulture)
            ' A fixed list of six specific cultures. A new language needs a specific culture name
            ' here, because UICulture.Country builds a RegionInfo from it.
            Return New String() {"en-GB", "sv-SE", "da-DK", "nb-NO", "fi-FI", "de-DE"}.Select(Function(c) New UICulture(CultureInfo.GetCultureInfo(c))).ToList()
        End Function

    End Class

End Namespace

Namespace Torritix.AppConfig

    ''' <summary>Contact types of users and departments (tbl_ContactType.col_ContactTypeEnumID).</summary>
    Public Enum ContactTypeEnumID
        ''' <summary>
        ''' Uses the same numbers as ContactTypeEnums below for email, phone and fax, and adds
        ''' UserMobile (171).
        ''' </summary>
        Emailadress = 170
        UserMobile = 171
        UserPhone = 172
        UserFax = 178
    End Enum

End Namespace

Namespace Torritix.AppConfig

    Public Module DateExtensions

        ''' <summary>The date in the short date form of the given enterprise country code.</summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function ToShortDateUsingCountryFormat(pDate As DateTime, pCountryCode As String) As String
            ' Only the short date pattern comes from the country's culture. The formatting itself
            ' uses the invariant culture, so a '/' in the pattern is written as '/' whatever the
            ' country's own separator is.
            Return pDate.ToString(Torritix.Utility.CountryCultureInfo.GetCurrentCultureInfo(pCountryCode).DateTimeFormat.ShortDatePattern, CultureInfo.InvariantCulture)
        End Function

    End Module

    ''' <summary>Contact types of a department (tbl_ContactType.col_ContactTypeEnumID).</summary>
    Public Enum ContactTypeEnums
        EMAIL = 170
        PHONE = 172
        FAX = 178
    End Enum

End Namespace

Namespace Torritix.AppConfig.My

    ''' <summary>The configuration's settings under the name the program's forms use (Imports Torritix.AppConfig.My: Settings.TestMode, Settings.Enterprise...).</summary>
    Public Module SettingsProperty

        Public ReadOnly Property Settings As Torritix.AppConfig.Settings
            Get
                Return Nothing
            End Get
        End Property

    End Module

End Namespace
