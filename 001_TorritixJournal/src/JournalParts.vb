Imports System.Data.SqlClient
Imports DevExpress.XtraReports.UI
Imports Torritix.Common.Bll

Namespace Global.Torritix.Utility
    ''' <summary>The program's texts for the grid's built-in strings.</summary>
    Public Class DevExpressGridLocalizer
        Inherits DevExpress.XtraGrid.Localization.GridLocalizer
    End Class

    ''' <summary>The program's texts for the editors' built-in strings.</summary>
    Public Class DevExpressLocalizer
        Inherits DevExpress.XtraEditors.Controls.Localizer
    End Class
End Namespace

Namespace Global.Torritix.Utility.Sql
    Public NotInheritable Class Utility
        Private Sub New()
        End Sub
        ''' <summary>Refreshes the statistics of the clinic database's indexes.</summary>
        Public Shared Sub DownloadIndexUpdates()
            ' sp_updatestats runs on the clinic connection for the tables of that database, under
            ' SqlCommand's default 30-second timeout.
            Using conn As New SqlConnection(Torritix.AppConfig.Database.ExistingConnectionString), cmd As New SqlCommand("EXEC sp_updatestats", conn)
                conn.Open()
                cmd.ExecuteNonQuery()
            End Using
        End Sub
    End Class
End Namespace

Namespace Global.Torritix.Binaries

    ''' <summary>The binaries connection string this part works with.</summary>
    Public NotInheritable Class SettingsEditor
        Private Sub New()
        End Sub
        Public Shared Sub Edit(pName As String, pValue As String)
            ' The name and value are passed to the data layer's editor unchanged.
            Global.TorriTix.Data.SettingsEditor.Edit(pName, pValue)
        End Sub
    End Class
End Namespace

Namespace Global.Torritix.Sql.Upgrade
    ''' <summary>The connection strings handed to the database upgrade; the program runs no upgrade here.</summary>
    Public NotInheritable Class SettingsEditor
        Private Sub New()
        End Sub
        ''' <summary>
        ''' Nothing is stored; UpgradeCommonJournalDatabaseTask.Start reads its connection strings
        ''' from the program's configuration instead.
        ''' </summary>
        Public Shared Sub Edit(pName As String, pValue As String)
        End Sub
    End Class
End Namespace

Namespace Global.Torritix.Reporter
    ''' <summary>The connection string handed to the report part; its reports read through Torritix.AppConfig.Database.</summary>
    Public NotInheritable Class SettingsEditor
        Private Sub New()
        End Sub
        ''' <summary>
        ''' Nothing is stored; ReportState and MacroService open their connections on the existing
        ''' clinic string.
        ''' </summary>
        Public Shared Sub Edit(pName As String, pValue As String)
        End Sub
    End Class

    ''' <summary>Page margins of a report per report, computer, user and country (dbo.tbl_ReportSetting).</summary>
    Public NotInheritable Class ReportState
        Private Sub New()
        End Sub

        Public Shared Sub ApplyReportState(pReport As XtraReport, pForDesign As Boolean)
            Using conn As New SqlConnection(Torritix.AppConfig.Database.ExistingConnectionString),
                  cmd As New SqlCommand("SELECT TOP (1) col_LeftMargin, col_RightMargin, col_TopMargin, col_BottomMargin FROM dbo.tbl_ReportSetting WHERE col_RptName = @name AND col_RptComputerName = @computer AND col_UserID = @user ORDER BY col_ID DESC", conn)
                ' The key is the report's class name, so all instances of one class, such as every
                ' VarReport whatever its layout, share one margin setting. TOP (1) with ORDER BY
                ' col_ID DESC picks the newest matching row.
                cmd.Parameters.AddWithValue("@name", pReport.GetType().Name)
                ' The computer and user are part of the match, so one report can keep different
                ' margins per computer and per user; the country column is not part of the match.
                cmd.Parameters.AddWithValue("@computer", Torritix.Common.StdLib.GetComputerName())
                cmd.Parameters.AddWithValue("@user", Torritix.Security.User.UserId)
                conn.Open()
                Using r = cmd.ExecuteReader()
                    ' No matching row leaves the report's margins as they were; the columns are
                    ' read in the left, right, top, bottom order that Margins takes.
                    If r.Read() Then pReport.PrintingSystem.PageMargins = New Drawing.Printing.Margins(r.GetInt32(0), r.GetInt32(1), r.GetInt32(2), r.GetInt32(3))
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' A new row is always inserted rather than an existing one updated, and ApplyReportState's
        ''' ordering picks the newest, so the last save wins.
        ''' </summary>
        Public Shared Sub SetReportState(pSetting As Torritix.Security.Data.tbl_ReportSetting)
            Using conn As New SqlConnection(Torritix.AppConfig.Database.ExistingConnectionString),
                  cmd As New SqlCommand("INSERT INTO dbo.tbl_ReportSetting (col_LeftMargin, col_RightMargin, col_TopMargin, col_BottomMargin, col_RptComputerName, col_RptName, col_UserID, col_RptCountryCode) VALUES (@l, @r, @t, @b, @computer, @name, @user, @country)", conn)
                cmd.Parameters.AddWithValue("@l", pSetting.col_LeftMargin)
                cmd.Parameters.AddWithValue("@r", pSetting.col_RightMargin)
                cmd.Parameters.AddWithValue("@t", pSetting.col_TopMargin)
                cmd.Parameters.AddWithValue("@b", pSetting.col_BottomMargin)
                cmd.Parameters.AddWithValue("@computer", pSetting.col_RptComputerName)
                cmd.Parameters.AddWithValue("@name", pSetting.col_RptName)
                cmd.Parameters.AddWithValue("@user", pSetting.col_UserID)
                ' CObj lets If mix the String with DBNull, so a missing country is stored as NULL;
                ' a parameter whose value is Nothing would not be sent at all.
                cmd.Parameters.AddWithValue("@country", If(CObj(pSetting.col_RptCountryCode), DBNull.Value))
                conn.Open()
                cmd.ExecuteNonQuery()
            End Using
        End Sub
    End Class

    ''' <summary>A report whose layout is stored in dbo.tbl_ReportLayout (or compiled into the program).</summary>
    Public Class VarReport
        Inherits XtraReport
        Public Sub New(pReportName As String, pLayoutType As ReportLayoutType, pParameter As ReportParameter)
        End Sub

        Public Sub LoadVarReport(pReportName As String, pReportLayoutId As Integer, pDataSet As ReportLayoutDataSet, pForDesign As Boolean, pLanguageCode As String, pIsSubReport As Boolean)
        End Sub
    End Class

    ''' <summary>The letter head of a report (the account's or department's address block and the recipient).</summary>
    Public Class VarReportRichTextHeader
        Inherits XtraReport
        Public Enum RecipientType
            Customer = 0
            Receiver = 1
        End Enum

        Public Sub New(pAccountClientId As Integer, pUseAccountHeader As Boolean, pDepartmentId As Integer, pAnimalId As Integer, pShowRecipient As Boolean, pCustomerId As Integer, pTitle As String)
        End Sub

        Public Sub New(pAccountClientId As Integer, pRecipientId As Integer, pRecipientType As RecipientType, pStatus As String, pAttention As String, pDepartmentId As Integer)
        End Sub
    End Class

    Public Class VarReportRichTextFooter
        Inherits XtraReport
        Public Sub New(pAccountClientId As Integer, pUseAccountHeader As Boolean, pDepartmentId As Integer, pAnimalId As Integer, pShowRecipient As Boolean)
        End Sub
    End Class
End Namespace

Namespace Global.Torritix.Backup
    ''' <summary>One database the backup saves: its name and its server.</summary>
    Public Class BackupParameter
        ''' <summary>
        ''' Only the database and server names are kept.
        ''' </summary>
        Public Sub New(pDatabaseName As String, pDescription As String, pServerName As String, pConnectionString As String, pIsClinicDatabase As Boolean)
            DatabaseName = pDatabaseName
            ServerName = pServerName
        End Sub
        Public ReadOnly Property DatabaseName As String
        Public ReadOnly Property ServerName As String
    End Class
End Namespace

Namespace Global.Torritix.Security.Data
    Public Class tbl_ReportSetting
        Public Property col_LeftMargin As Integer
        Public Property col_RightMargin As Integer
        Public Property col_TopMargin As Integer
        Public Property col_BottomMargin As Integer
        Public Property col_RptComputerName As String
        Public Property col_RptName As String
        Public Property col_UserID As Integer
        Public Property col_RptCountryCode As String
    End Class
End Namespace

Namespace Global.Torritix.Journal.Reports
    ''' <summary>The preview's "send by e-mail" command: the report as a PDF to the recipients.</summary>
    Public Class SendReportByEmailCommandHandler
        Public Property Title As String
        Public Property SenderEmail As String
        Public Property RecipientEmails As List(Of Torritix.Common.Bll.EmailAddressInfo)
    End Class
End Namespace

Namespace Global.Torritix.Journal.Bll

    Public Enum TitelDataEnum
        DepartmentHeader = 0
        AccountHeader = 1
    End Enum

    Public Class ReminderDataSet
        Inherits DataSet
        Public Class tbl_ReminderPrintRow
            Public Property col_ReminderID As Integer
            Public Property col_CustomerID As Integer?
            ''' <summary>
            ''' True when the customer id has no value, following the typed-DataSet naming.
            ''' </summary>
            Public ReadOnly Property Iscol_CustomerIDNull As Boolean
                Get
                    Return Not col_CustomerID.HasValue
                End Get
            End Property
        End Class
        ''' <summary>
        ''' A plain list of rows, created empty with the data set, rather than a DataTable in its
        ''' Tables collection.
        ''' </summary>
        Public ReadOnly Property tbl_ReminderPrint As New List(Of tbl_ReminderPrintRow)
    End Class

    Public Class JournalSummaryReportDataSet
        Inherits DataSet
        Public Class tbl_JournalSummaryReportRow
            Public Property col_ReceiverID As Integer?
            Public Property col_OwnerID As Integer?
            Public Property col_StatusEnumName As String
            Public Property col_ReceiverAttention As String
            ''' <summary>
            ''' True when no receiver id is set; Iscol_OwnerIDNull below does the same for the
            ''' owner.
            ''' </summary>
            Public ReadOnly Property Iscol_ReceiverIDNull As Boolean
                Get
                    Return Not col_ReceiverID.HasValue
                End Get
            End Property
            Public ReadOnly Property Iscol_OwnerIDNull As Boolean
                Get
                    Return Not col_OwnerID.HasValue
                End Get
            End Property
        End Class
    End Class

    Public Class ReminderReportParameter
        Inherits ReportParameter
        ''' <summary>
        ''' Each parameter starts with its own empty data set.
        ''' </summary>
        Public Property ReminderDataSet As New ReminderDataSet
    End Class

    Public Class JournalSummaryReportParameter
        Inherits ReportParameter
        Public Property JournalSummary As JournalSummaryReportDataSet.tbl_JournalSummaryReportRow
    End Class

    Public Class ReceiptReportParameter
        Inherits ReportParameter
        ''' <summary>
        ''' The list starts empty, so it is never Nothing on a new parameter.
        ''' </summary>
        Public Property BillIds As New List(Of Integer)
    End Class

    Public Class BillReminderDebtCollectionReportParameter
        Inherits ReportParameter
        Public Property BillId As Integer
    End Class

End Namespace

Namespace Global.Torritix.TaskManager
    ''' <summary>The task manager part: it adds no forms to the registry.</summary>
    Public Class TaskManagerModule
        Implements Torritix.Interop.IModule
        Public Sub Register(app As Torritix.Interop.IApplicationContext) Implements Torritix.Interop.IModule.Register
        End Sub
    End Class
End Namespace

Namespace Global.Lanbetix.Insemination
    Public Class InseminationModule
        Implements Torritix.Interop.IModule
        Public Sub Register(app As Torritix.Interop.IApplicationContext) Implements Torritix.Interop.IModule.Register
        End Sub
    End Class
End Namespace

Namespace Global.Lanbetix.Practice
    Public Class PracticeModule
        Implements Torritix.Interop.IModule
        Public Sub Register(app As Torritix.Interop.IApplicationContext) Implements Torritix.Interop.IModule.Register
        End Sub
    End Class
End Namespace

Namespace Global.Torritix.Medicine.Services
    ''' <summary>What the other parts ask of the medicine register (Interfaces.MedicineService).</summary>
    Public Class MedicineServiceInterface
    End Class
End Namespace

Namespace Global.Torritix.Inventory.ApplicationServices.Transaction
    ''' <summary>A stock transaction that could not be completed.</summary>
    Public Class TransactionException
        Inherits Exception
        Public Sub New(pMessage As String)
            MyBase.New(pMessage)
        End Sub
    End Class
End Namespace

Namespace Global.Torritix.Security.UI
    ''' <summary>Sign-in by smart card: the card reader reports a card put in or taken out.</summary>
    Public NotInheritable Class SmartCardAccess
        Private Sub New()
        End Sub
        ''' <summary>
        ''' Handlers attach to these shared events on the class, not on an instance; nothing in this
        ''' class raises them.
        ''' </summary>
        Public Shared Event LogOutUser()
        Public Shared Event UserLoggedIn()

        ''' <summary>The session no longer follows the card.</summary>
        Public Shared Sub DetachSmartCard()
            ' Only the flag on the shared user is cleared; neither event is raised and the user is
            ' not signed out.
            Torritix.Security.User.UserLoggedInBySmartCard = False
        End Sub
    End Class
End Namespace

Namespace Global.Torritix.Communication.Zisson
    Partial Public Class ZissonJoin
        ''' <summary>Ends the user's connection to the telephony web service.</summary>
        Public Sub DisonnectZissonWebService(pUserName As String)
            ConnectedUser = Nothing
        End Sub
        Public Property ConnectedUser As String
    End Class
End Namespace

Namespace Global.Lanbetix.Macro
    Public NotInheritable Class MacroService
        Private Sub New()
        End Sub
        ''' <summary>
        ''' Shared across the whole process, and Nothing until the first call fills it.
        ''' </summary>
        Private Shared m_Cache As List(Of String)
        ''' <summary>Names of the patient-record macros (dbo.tbl_Macro), read once.</summary>
        Public Shared Function GetMacrosCache() As List(Of String)
            ' The query runs only on the first call; later calls return the same list, so macros
            ' added to the table afterwards are not seen until the process restarts.
            If m_Cache Is Nothing Then
                Dim names As New List(Of String)
                Using conn As New SqlConnection(Torritix.AppConfig.Database.ExistingConnectionString), cmd As New SqlCommand("SELECT col_Name FROM dbo.tbl_Macro ORDER BY col_Name", conn)
                    conn.Open()
                    Using r = cmd.ExecuteReader()
                        While r.Read()
                            ' Rows arrive in the order the database's collation gives col_Name.
                            names.Add(r.GetString(0))
                        End While
                    End Using
                End Using
                m_Cache = names
            End If
            ' Every caller gets the same list instance, so a caller that changes it changes it for
            ' all callers.
            Return m_Cache
        End Function
    End Class
End Namespace
