Imports System.Globalization
Imports Microsoft.Win32

Namespace Torritix.AppConfig

    ''' <summary>
    ''' The program's settings. Enterprise settings hold for the whole enterprise, clinic settings for this clinic, application
    ''' settings for this installation. They are kept under HKEY_CURRENT_USER\Software\TorriTix\Clinic\Settings\(Enterprise|Clinic|Application),
    ''' one string value per setting (invariant culture), and read back as saved.
    ''' </summary>
    Public NotInheritable Class Settings

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Database keeps its connection strings directly under this key, while the three setting
        ''' groups use subkeys below it.
        ''' </summary>
        Public Const RegistryRoot As String = "Software\TorriTix\Clinic"

        ''' <summary>
        ''' Each group is created once with the class and the same instance is always handed out. A
        ''' group caches no values; it holds only its store and the store's path.
        ''' </summary>
        Private Shared ReadOnly m_Enterprise As New EnterpriseSettings
        Private Shared ReadOnly m_Clinic As New ClinicSettings
        Private Shared ReadOnly m_Application As New ApplicationSettings

        Public Shared ReadOnly Property Enterprise As EnterpriseSettings
            Get
                Return m_Enterprise
            End Get
        End Property

        Public Shared ReadOnly Property Clinic As ClinicSettings
            Get
                Return m_Clinic
            End Get
        End Property

        Public Shared ReadOnly Property Application As ApplicationSettings
            Get
                Return m_Application
            End Get
        End Property

        ''' <summary>True when the program runs against a test database: the application setting TestMode, first read at start.</summary>
        Public Shared ReadOnly Property TestMode As Boolean
            Get
                ' The application store is read again at each call, so a value saved through
                ' Application.TestMode shows at the next read.
                Return m_Application.TestMode
            End Get
        End Property

        ''' <summary>True while the program is shutting down to start again.</summary>
        Public Shared Property ApplicationIsRestarting As Boolean

        ''' <summary>True once the enterprise settings have been read in.</summary>
        Public Shared ReadOnly Property EnterpriseDataDeserialized As Boolean
            Get
                ' Only EnterpriseSettings.DeserializeSettings sets this flag, and nothing here
                ' clears it. It is held in memory, so each new process starts with False.
                Return m_Enterprise.IsDeserialized
            End Get
        End Property

        ''' <summary>The settings are the same for every kind of program (journal, cashier...).</summary>
        Public Shared Sub SetApplication(pApplicationType As Enums.ApplicationTypeEnum)
        End Sub

        ''' <summary>The clinic settings are read from the registry at each use, so there is nothing read before to forget.</summary>
        Public Shared Sub ResetClinicProperties()
        End Sub

        ''' <summary>The name this computer has in the cash register table.</summary>
        Public Shared Function GetComputerNameForCashRegister() As String
            ' Read from Environment.MachineName at each call.
            Return Environment.MachineName
        End Function

        ''' <summary>
        ''' True when the given version (the latest one recorded for the enterprise) is not newer than the running program's version;
        ''' Nothing when the given version is missing or not a version.
        ''' </summary>
        Public Shared Function CompareSystemVersionToAppVersion(pSystemVersion As String) As Boolean?
            Dim systemVersion As Version = Nothing
            ' Blank text, or text that Version.TryParse rejects, gives Nothing, so callers have
            ' three outcomes to handle: True, False and Nothing.
            If String.IsNullOrWhiteSpace(pSystemVersion) OrElse Not Version.TryParse(pSystemVersion.Trim, systemVersion) Then Return Nothing
            Dim entry = Reflection.Assembly.GetEntryAssembly()
            ' GetEntryAssembly is Nothing when the process was not started from a managed
            ' executable; then the version of this library is used instead.
            Dim appVersion As Version = If(entry IsNot Nothing, entry.GetName().Version, GetType(Settings).Assembly.GetName().Version)
            Return systemVersion <= appVersion
        End Function

    End Class

    ''' <summary>Named values kept under one registry key.</summary>
    Public Class SettingsStore

        ''' <summary>
        ''' A path below HKEY_CURRENT_USER. Each group has its own path, so the same value name in
        ''' two groups stays apart, as LanguageCode does in the enterprise and application groups.
        ''' </summary>
        Private ReadOnly m_KeyPath As String

        Public Sub New(pKeyPath As String)
            m_KeyPath = pKeyPath
        End Sub

        Public Function GetValue(Of T)(pName As String, pDefault As T) As T
            Using key = Registry.CurrentUser.OpenSubKey(m_KeyPath)
                ' A missing key, a missing value, or a value not stored as a string all fall back
                ' to pDefault.
                Dim text = If(key Is Nothing, Nothing, TryCast(key.GetValue(pName), String))
                If text Is Nothing Then Return pDefault
                ' Text that is present but does not parse as T throws here instead of falling back
                ' to the default; "abc" read as Integer is one example.
                Return FromText(Of T)(text)
            End Using
        End Function

        Public Sub SetValue(Of T)(pName As String, pValue As T)
            Dim text = ToText(pValue)
            Using key = Registry.CurrentUser.CreateSubKey(m_KeyPath)
                If text Is Nothing Then
                    ' Nothing deletes the value instead of writing it, so the next GetValue
                    ' returns its default. The False argument means a value that is already
                    ' missing is not an error.
                    key.DeleteValue(pName, False)
                Else
                    key.SetValue(pName, text, RegistryValueKind.String)
                End If
            End Using
        End Sub

        Private Shared Function ToText(Of T)(pValue As T) As String
            Dim o As Object = pValue
            If o Is Nothing Then Return Nothing
            ' Date and Enum both implement IFormattable, so they must be tested before the general
            ' case. A Date is written in the round-trip "o" form, keeping its ticks and kind. An
            ' Enum is written as its number, so MedicinesPricedBy.Volume is saved as "2", not as
            ' its name.
            If TypeOf o Is Date Then Return DirectCast(o, Date).ToString("o", CultureInfo.InvariantCulture)
            If TypeOf o Is [Enum] Then Return Convert.ToInt64(o, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
            ' Numbers are written with the invariant culture, so 1.5 is saved as "1.5" even on a
            ' machine that uses a decimal comma, and reads back the same anywhere.
            If TypeOf o Is IFormattable Then Return DirectCast(o, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
            ' A string is returned unchanged. Boolean is not IFormattable, so it lands here and is
            ' written as "True" or "False".
            Return o.ToString()
        End Function

        Private Shared Function FromText(Of T)(pText As String) As T
            Dim target = GetType(T)
            ' A stored string is returned as it is, so a saved empty string reads back as empty,
            ' not as the default.
            If target Is GetType(String) Then Return CType(CObj(pText), T)
            ' RoundtripKind restores the kind written by the "o" form, so a UTC date reads back as
            ' UTC and a local date as local.
            If target Is GetType(Date) Then Return CType(CObj(Date.Parse(pText, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind)), T)
            ' The text is parsed as Long and mapped onto the enum. A number that matches no named
            ' member still converts and is returned as that number.
            If target.IsEnum Then Return CType([Enum].ToObject(target, Long.Parse(pText, CultureInfo.InvariantCulture)), T)
            ' Every other type goes through Convert.ChangeType with the invariant culture, so
            ' "True" becomes a Boolean and "1.5" a Decimal.
            Return CType(Convert.ChangeType(pText, target, CultureInfo.InvariantCulture), T)
        End Function

    End Class

    ''' <summary>Settings that hold for the whole enterprise.</summary>
    Public Class EnterpriseSettings

        Friend ReadOnly Store As New SettingsStore(Settings.RegistryRoot & "\Settings\Enterprise")
        Friend IsDeserialized As Boolean

        ''' <summary>The enterprise settings are read from the registry at each use; this marks them as read in.</summary>
        Public Sub DeserializeSettings(pForce As Boolean)
            ' pForce changes nothing: every call just sets the flag, because the getters below
            ' read the registry at each use anyway.
            IsDeserialized = True
        End Sub

        ''' <summary>Records that this computer uses a customer seat; CurrentCustomerSeats counts the computers recorded.</summary>
        Public Sub RegisterCustomerSeat(pMachineName As String, pMacAddress As String)
            ' The seats are kept as one string of machine/mac entries joined by ';', for example
            ' "PC1/A1;PC2/B2".
            Dim seats = Store.GetValue(Of String)("CustomerSeats", String.Empty)
            Dim entry = pMachineName & "/" & pMacAddress
            ' RemoveEmptyEntries turns an unset or empty value into an empty list rather than a
            ' list with one blank entry.
            Dim list = seats.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries).ToList()
            ' The duplicate test ignores case, so the same computer registered again with
            ' different letter case counts only once.
            If Not list.Contains(entry, StringComparer.OrdinalIgnoreCase) Then
                list.Add(entry)
                ' Written only when the entry is new, so a repeat registration leaves the stored
                ' list as it was.
                Store.SetValue("CustomerSeats", String.Join(";", list))
            End If
            ' Set on every call, whether the entry was new or not. Registering PC1/A1 against
            ' "PC1/A1;PC2/B2" keeps the count at 2; a third computer makes it 3.
            CurrentCustomerSeats = list.Count
        End Sub

        Public Property CountryCode As String
            Get
                ' Every property below follows this pattern. The getter reads the value of the
                ' same name, falling back to the given default while nothing is saved, and the
                ' setter writes at once. The name string must match on both sides, or the two
                ' would work on different values. CountryCode reads "se" only while unset; a saved
                ' empty string reads back as empty.
                Return Store.GetValue(Of String)("CountryCode", "se")
            End Get
            Set(value As String)
                Store.SetValue("CountryCode", value)
            End Set
        End Property

        Public Property LanguageCode As String
            Get
                ' The enterprise language reads "sv" while unset. ApplicationSettings has its own
                ' LanguageCode, which defaults to empty.
                Return Store.GetValue(Of String)("LanguageCode", "sv")
            End Get
            Set(value As String)
                Store.SetValue("LanguageCode", value)
            End Set
        End Property

        Public Property UseDiscretePrices As Boolean
            Get
                ' Every Boolean setting in these groups reads False while unset and is stored as
                ' the text "True" or "False".
                Return Store.GetValue(Of Boolean)("UseDiscretePrices", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("UseDiscretePrices", value)
            End Set
        End Property

        Public Property MedicinesArePricedBy As Enums.MedicinesPricedBy
            Get
                ' Saved as its number, so it reads as Package while unset.
                Return Store.GetValue(Of Enums.MedicinesPricedBy)("MedicinesArePricedBy", Enums.MedicinesPricedBy.Package)
            End Get
            Set(value As Enums.MedicinesPricedBy)
                Store.SetValue("MedicinesArePricedBy", value)
            End Set
        End Property

        Public Property MedicinePriceMarkup As Decimal
            Get
                ' Saved with the invariant culture, so the markup reads back the same under any
                ' regional setting.
                Return Store.GetValue(Of Decimal)("MedicinePriceMarkup", 0D)
            End Get
            Set(value As Decimal)
                Store.SetValue("MedicinePriceMarkup", value)
            End Set
        End Property

        Public Property MedicineQuantityDisplayInUnits As Boolean
            Get
                Return Store.GetValue(Of Boolean)("MedicineQuantityDisplayInUnits", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("MedicineQuantityDisplayInUnits", value)
            End Set
        End Property

        Public Property LastMedicineRegistryUpdate As Date
            Get
                ' Reads Date.MinValue until a date is saved, as every Date setting in these groups
                ' does.
                Return Store.GetValue(Of Date)("LastMedicineRegistryUpdate", Date.MinValue)
            End Get
            Set(value As Date)
                Store.SetValue("LastMedicineRegistryUpdate", value)
            End Set
        End Property

        Public Property ExpectedLifeTime As Integer
            Get
                ' Reads 0 while unset; the store keeps just the number, and its unit is not
                ' recorded anywhere in the code.
                Return Store.GetValue(Of Integer)("ExpectedLifeTime", 0)
            End Get
            Set(value As Integer)
                Store.SetValue("ExpectedLifeTime", value)
            End Set
        End Property

        Public Property FirstLastNameOrderEnumID As Integer
            Get
                ' The enum default widens to its number, 0. Any Integer can be saved and read
                ' back, while NameDisplaySequence names only 0 and 1.
                Return Store.GetValue(Of Integer)("FirstLastNameOrderEnumID", Enums.NameDisplaySequence.FirstNameLastName)
            End Get
            Set(value As Integer)
                Store.SetValue("FirstLastNameOrderEnumID", value)
            End Set
        End Property

        Public Property FiscalYearDay As Integer
            Get
                ' FiscalYearDay and FiscalYearMonth both read 1 while unset and are saved as two
                ' separate values.
                Return Store.GetValue(Of Integer)("FiscalYearDay", 1)
            End Get
            Set(value As Integer)
                Store.SetValue("FiscalYearDay", value)
            End Set
        End Property

        Public Property FiscalYearMonth As Integer
            Get
                Return Store.GetValue(Of Integer)("FiscalYearMonth", 1)
            End Get
            Set(value As Integer)
                Store.SetValue("FiscalYearMonth", value)
            End Set
        End Property

        Public Property MedicalRecordsDuration As Integer
            Get
                Return Store.GetValue(Of Integer)("MedicalRecordsDuration", 0)
            End Get
            Set(value As Integer)
                Store.SetValue("MedicalRecordsDuration", value)
            End Set
        End Property

        Public Property NoMonthCustomerRevenue As Integer
            Get
                ' Reads 0 while unset, as PercentTopCustomerRevenue below does.
                Return Store.GetValue(Of Integer)("NoMonthCustomerRevenue", 0)
            End Get
            Set(value As Integer)
                Store.SetValue("NoMonthCustomerRevenue", value)
            End Set
        End Property

        Public Property PercentTopCustomerRevenue As Integer
            Get
                Return Store.GetValue(Of Integer)("PercentTopCustomerRevenue", 0)
            End Get
            Set(value As Integer)
                Store.SetValue("PercentTopCustomerRevenue", value)
            End Set
        End Property

        Public Property UseEOCRates As Boolean
            Get
                Return Store.GetValue(Of Boolean)("UseEOCRates", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("UseEOCRates", value)
            End Set
        End Property

        Public Property UsePosModuleOption As Boolean
            Get
                Return Store.GetValue(Of Boolean)("UsePosModuleOption", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("UsePosModuleOption", value)
            End Set
        End Property

        Public Property LicenseKey As String
            Get
                ' Reads an empty string while unset, as LicensePackage below does.
                Return Store.GetValue(Of String)("LicenseKey", "")
            End Get
            Set(value As String)
                Store.SetValue("LicenseKey", value)
            End Set
        End Property

        Public Property LicensePackage As String
            Get
                Return Store.GetValue(Of String)("LicensePackage", "")
            End Get
            Set(value As String)
                Store.SetValue("LicensePackage", value)
            End Set
        End Property

        Public Property IsUsingSpeedLogin As Boolean
            Get
                Return Store.GetValue(Of Boolean)("IsUsingSpeedLogin", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("IsUsingSpeedLogin", value)
            End Set
        End Property

        Public Property IsUsingSSN As Boolean
            Get
                Return Store.GetValue(Of Boolean)("IsUsingSSN", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("IsUsingSSN", value)
            End Set
        End Property

        Public Property IsUsingLdap As Boolean
            Get
                Return Store.GetValue(Of Boolean)("IsUsingLdap", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("IsUsingLdap", value)
            End Set
        End Property

        Public Property IsUsingNewExportForm As Boolean
            Get
                Return Store.GetValue(Of Boolean)("IsUsingNewExportForm", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("IsUsingNewExportForm", value)
            End Set
        End Property

        Public Property DefaultFormAccessRight As Enums.FormAccessEnum
            Get
                ' Reads NoAccess (-2) while unset, one of the values below the range of real
                ' access levels.
                Return Store.GetValue(Of Enums.FormAccessEnum)("DefaultFormAccessRight", Enums.FormAccessEnum.NoAccess)
            End Get
            Set(value As Enums.FormAccessEnum)
                Store.SetValue("DefaultFormAccessRight", value)
            End Set
        End Property

        Public Property LatestProgramVersion As String
            Get
                ' Saved as plain text. Settings.CompareSystemVersionToAppVersion takes a version
                ' in this text form and returns Nothing for text it cannot parse.
                Return Store.GetValue(Of String)("LatestProgramVersion", "")
            End Get
            Set(value As String)
                Store.SetValue("LatestProgramVersion", value)
            End Set
        End Property

        Public Property UpdatesInterval_Hours As Integer
            Get
                ' Reads 24 while unset, and UpdatesIntervalNewVersionInDB_Minute below reads 60.
                ' The unit appears only in the names; the store keeps the plain number.
                Return Store.GetValue(Of Integer)("UpdatesInterval_Hours", 24)
            End Get
            Set(value As Integer)
                Store.SetValue("UpdatesInterval_Hours", value)
            End Set
        End Property

        Public Property UpdatesIntervalNewVersionInDB_Minute As Integer
            Get
                Return Store.GetValue(Of Integer)("UpdatesIntervalNewVersionInDB_Minute", 60)
            End Get
            Set(value As Integer)
                Store.SetValue("UpdatesIntervalNewVersionInDB_Minute", value)
            End Set
        End Property

        Public Property DesignatedUpdateCoordinators As String
            Get
                ' Reads an empty string while unset; the text is stored as given, with no parsing.
                Return Store.GetValue(Of String)("DesignatedUpdateCoordinators", "")
            End Get
            Set(value As String)
                Store.SetValue("DesignatedUpdateCoordinators", value)
            End Set
        End Property

        Public Property LastUpdateCheck As Date
            Get
                Return Store.GetValue(Of Date)("LastUpdateCheck", Date.MinValue)
            End Get
            Set(value As Date)
                Store.SetValue("LastUpdateCheck", value)
            End Set
        End Property

        Public Property LastCheckForGenericWSResults As Date
            Get
                Return Store.GetValue(Of Date)("LastCheckForGenericWSResults", Date.MinValue)
            End Get
            Set(value As Date)
                Store.SetValue("LastCheckForGenericWSResults", value)
            End Set
        End Property

        Public Property LastCheckForMedicineUpdate As Date
            Get
                Return Store.GetValue(Of Date)("LastCheckForMedicineUpdate", Date.MinValue)
            End Get
            Set(value As Date)
                Store.SetValue("LastCheckForMedicineUpdate", value)
            End Set
        End Property

        Public Property LastCheckForPyramidionService As Date
            Get
                Return Store.GetValue(Of Date)("LastCheckForPyramidionService", Date.MinValue)
            End Get
            Set(value As Date)
                Store.SetValue("LastCheckForPyramidionService", value)
            End Set
        End Property

        Public Property LastCheckForStatisticsAndAnalysis As Date
            Get
                Return Store.GetValue(Of Date)("LastCheckForStatisticsAndAnalysis", Date.MinValue)
            End Get
            Set(value As Date)
                Store.SetValue("LastCheckForStatisticsAndAnalysis", value)
            End Set
        End Property

        Public Property LastPdfFormUpdate As Date
            Get
                Return Store.GetValue(Of Date)("LastPdfFormUpdate", Date.MinValue)
            End Get
            Set(value As Date)
                Store.SetValue("LastPdfFormUpdate", value)
            End Set
        End Property

        Public Property LastSendGovernmentalReportsDate As Date
            Get
                Return Store.GetValue(Of Date)("LastSendGovernmentalReportsDate", Date.MinValue)
            End Get
            Set(value As Date)
                Store.SetValue("LastSendGovernmentalReportsDate", value)
            End Set
        End Property

        Public Property WsAskForDataDate As Date
            Get
                Return Store.GetValue(Of Date)("WsAskForDataDate", Date.MinValue)
            End Get
            Set(value As Date)
                Store.SetValue("WsAskForDataDate", value)
            End Set
        End Property

        Public Property WsAskForInsuranceDataDate As Date
            Get
                Return Store.GetValue(Of Date)("WsAskForInsuranceDataDate", Date.MinValue)
            End Get
            Set(value As Date)
                Store.SetValue("WsAskForInsuranceDataDate", value)
            End Set
        End Property

        Public Property CheckServicesInterval As Integer
            Get
                ' Reads 15 while unset.
                Return Store.GetValue(Of Integer)("CheckServicesInterval", 15)
            End Get
            Set(value As Integer)
                Store.SetValue("CheckServicesInterval", value)
            End Set
        End Property

        Public Property CheckForMedicineUpdateInterval As Integer
            Get
                ' Both this interval and CheckForPdfFormsUpdateInterval read 24 while unset.
                Return Store.GetValue(Of Integer)("CheckForMedicineUpdateInterval", 24)
            End Get
            Set(value As Integer)
                Store.SetValue("CheckForMedicineUpdateInterval", value)
            End Set
        End Property

        Public Property CheckForPdfFormsUpdateInterval As Integer
            Get
                Return Store.GetValue(Of Integer)("CheckForPdfFormsUpdateInterval", 24)
            End Get
            Set(value As Integer)
                Store.SetValue("CheckForPdfFormsUpdateInterval", value)
            End Set
        End Property

        Public Property ApplicationDownloadTimeOutInMinutes As Integer
            Get
                ' Reads 30 while unset.
                Return Store.GetValue(Of Integer)("ApplicationDownloadTimeOutInMinutes", 30)
            End Get
            Set(value As Integer)
                Store.SetValue("ApplicationDownloadTimeOutInMinutes", value)
            End Set
        End Property

        Public Property AutoCheckForMedicineUpdates As Boolean
            Get
                Return Store.GetValue(Of Boolean)("AutoCheckForMedicineUpdates", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("AutoCheckForMedicineUpdates", value)
            End Set
        End Property

        Public Property CurrentCustomerSeats As Integer
            Get
                ' RegisterCustomerSeat writes this as the number of entries in CustomerSeats.
                ' Setting it directly does not change that list, and the next registration
                ' overwrites it.
                Return Store.GetValue(Of Integer)("CurrentCustomerSeats", 0)
            End Get
            Set(value As Integer)
                Store.SetValue("CurrentCustomerSeats", value)
            End Set
        End Property

        Public Property SVFDiagnosesSubmitted As Boolean
            Get
                Return Store.GetValue(Of Boolean)("SVFDiagnosesSubmitted", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("SVFDiagnosesSubmitted", value)
            End Set
        End Property

        Public Property UseMultiThreadingConnection As Boolean
            Get
                Return Store.GetValue(Of Boolean)("UseMultiThreadingConnection", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("UseMultiThreadingConnection", value)
            End Set
        End Property

        Public Property UsePyramidionAnimalIdentityService As Boolean
            Get
                Return Store.GetValue(Of Boolean)("UsePyramidionAnimalIdentityService", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("UsePyramidionAnimalIdentityService", value)
            End Set
        End Property

        Public Property XtraReportWebServiceActive As Boolean
            Get
                Return Store.GetValue(Of Boolean)("XtraReportWebServiceActive", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("XtraReportWebServiceActive", value)
            End Set
        End Property

    End Class

    ''' <summary>Settings of this clinic.</summary>
    Public Class ClinicSettings

        ''' <summary>
        ''' Same store pattern as EnterpriseSettings, under the Clinic subkey.
        ''' </summary>
        Friend ReadOnly Store As New SettingsStore(Settings.RegistryRoot & "\Settings\Clinic")

        ''' <summary>
        ''' Setting names are looked up ignoring case. The first entry lists seven country codes;
        ''' the second lists only "no".
        ''' </summary>
        Private Shared ReadOnly CountriesOfSetting As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase) From {
            {"KlarnaPaymentAccountID", New String() {"se", "no", "fi", "dk", "de", "at", "nl"}},
            {"VippsPaymentAccountID", New String() {"no"}}}

        ''' <summary>True when the named setting applies in the enterprise's country (a setting tied to no country applies everywhere).</summary>
        Public Function IsAvaiableForCountry(pSettingName As String) As Boolean
            Dim countries As String() = Nothing
            If Not CountriesOfSetting.TryGetValue(pSettingName, countries) Then Return True
            ' Reads the enterprise CountryCode afresh and compares it ignoring case. With "DK" the
            ' first entry is available and the second is not; with "no" both are available.
            Return countries.Contains(Settings.Enterprise.CountryCode, StringComparer.OrdinalIgnoreCase)
        End Function

        ''' <summary>The price put on the bill for a prescription (MedicineRepository.ApplyPrescriptionFee).</summary>
        Public Property ApplyPrescriptionFee As Integer
            Get
                ' An Integer that reads 0 while unset.
                Return Store.GetValue(Of Integer)("ApplyPrescriptionFee", 0)
            End Get
            Set(value As Integer)
                Store.SetValue("ApplyPrescriptionFee", value)
            End Set
        End Property

        Public Property BackgroundPrintingActive As Boolean
            Get
                Return Store.GetValue(Of Boolean)("BackgroundPrintingActive", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("BackgroundPrintingActive", value)
            End Set
        End Property

        Public Property FlickerStopActivated As Boolean
            Get
                Return Store.GetValue(Of Boolean)("FlickerStopActivated", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("FlickerStopActivated", value)
            End Set
        End Property

        Public Property IsAskingForOpenBill As Boolean
            Get
                Return Store.GetValue(Of Boolean)("IsAskingForOpenBill", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("IsAskingForOpenBill", value)
            End Set
        End Property

        Public Property IsUsingOyatel As Boolean
            Get
                Return Store.GetValue(Of Boolean)("IsUsingOyatel", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("IsUsingOyatel", value)
            End Set
        End Property

        Public Property IsUsingZisson As Boolean
            Get
                Return Store.GetValue(Of Boolean)("IsUsingZisson", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("IsUsingZisson", value)
            End Set
        End Property

        Public Property KlarnaPaymentAccountID As Integer
            Get
                ' The account id reads 0 while unset. This getter does not call
                ' IsAvaiableForCountry, so it returns the saved id in any country.
                Return Store.GetValue(Of Integer)("KlarnaPaymentAccountID", 0)
            End Get
            Set(value As Integer)
                Store.SetValue("KlarnaPaymentAccountID", value)
            End Set
        End Property

        Public Property VippsPaymentAccountID As Integer
            Get
                Return Store.GetValue(Of Integer)("VippsPaymentAccountID", 0)
            End Get
            Set(value As Integer)
                Store.SetValue("VippsPaymentAccountID", value)
            End Set
        End Property

        Public Property LastCheckForLablinkResults As Date
            Get
                Return Store.GetValue(Of Date)("LastCheckForLablinkResults", Date.MinValue)
            End Get
            Set(value As Date)
                Store.SetValue("LastCheckForLablinkResults", value)
            End Set
        End Property

        Public Property LastCheckForRadiologyResults As Date
            Get
                Return Store.GetValue(Of Date)("LastCheckForRadiologyResults", Date.MinValue)
            End Get
            Set(value As Date)
                Store.SetValue("LastCheckForRadiologyResults", value)
            End Set
        End Property

        Public Property PyramidionDiagnosesStatisticsLastSent As Date
            Get
                Return Store.GetValue(Of Date)("PyramidionDiagnosesStatisticsLastSent", Date.MinValue)
            End Get
            Set(value As Date)
                Store.SetValue("PyramidionDiagnosesStatisticsLastSent", value)
            End Set
        End Property

        Public Property LoadWaitMessage As Integer
            Get
                ' Holds a LoadWaitMessageType as its number and reads 0 (None) while unset. Any
                ' saved Integer reads back, even one that no member has.
                Return Store.GetValue(Of Integer)("LoadWaitMessage", 0)
            End Get
            Set(value As Integer)
                Store.SetValue("LoadWaitMessage", value)
            End Set
        End Property

        Public Property LogPerfomanceInfo As Boolean
            Get
                Return Store.GetValue(Of Boolean)("LogPerfomanceInfo", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("LogPerfomanceInfo", value)
            End Set
        End Property

        Public Property RadiologyClinicSerieID As String
            Get
                ' A text id that reads empty while unset.
                Return Store.GetValue(Of String)("RadiologyClinicSerieID", "")
            End Get
            Set(value As String)
                Store.SetValue("RadiologyClinicSerieID", value)
            End Set
        End Property

        Public Property RestartApplicationOnLogout As Boolean
            Get
                Return Store.GetValue(Of Boolean)("RestartApplicationOnLogout", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("RestartApplicationOnLogout", value)
            End Set
        End Property

        Public Property RestoreFormsOnStart As Boolean
            Get
                Return Store.GetValue(Of Boolean)("RestoreFormsOnStart", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("RestoreFormsOnStart", value)
            End Set
        End Property

        Public Property UseOnlyInventoriedPrices As Boolean
            Get
                ' Reads False while unset, like the other Boolean clinic settings.
                Return Store.GetValue(Of Boolean)("UseOnlyInventoriedPrices", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("UseOnlyInventoriedPrices", value)
            End Set
        End Property

    End Class

    ''' <summary>Settings of this installation.</summary>
    Public Class ApplicationSettings

        ''' <summary>
        ''' Store for the Application subkey; this group's LanguageCode is kept apart from the
        ''' enterprise one.
        ''' </summary>
        Friend ReadOnly Store As New SettingsStore(Settings.RegistryRoot & "\Settings\Application")

        Public Property LanguageCode As String
            Get
                Return Store.GetValue(Of String)("LanguageCode", "")
            End Get
            Set(value As String)
                Store.SetValue("LanguageCode", value)
            End Set
        End Property

        ''' <summary>True to run against a test database (HKCU\Software\TorriTix\Clinic "TestModeLanbetixClinic ConnectionString" and its Binaries value).</summary>
        Public Property TestMode As Boolean
            Get
                ' Reads False while unset.
                Return Store.GetValue(Of Boolean)("TestMode", False)
            End Get
            Set(value As Boolean)
                Store.SetValue("TestMode", value)
            End Set
        End Property

    End Class

End Namespace
