Imports System.Data.SqlClient
Imports TorriTix.Data

Namespace Global.Lanbetix.Exporter

    Public Enum ExportActive
        ''' <summary>
        ''' The ToString names "Aktiv" and "Inaktiv" are the texts stored in the settings XML.
        ''' </summary>
        Aktiv = 0
        Inaktiv = 1
    End Enum

    ''' <summary>An account client's automated run of an export definition (tbl_AccountClientAutomatedExportSettings.col_Settings).</summary>
    Public Class AutomatedExportSettings
        Public Property ExportActive As ExportActive = ExportActive.Inaktiv
        ''' <summary>
        ''' The default is written in the current culture's date format, so the default text can
        ''' differ between machines.
        ''' </summary>
        Public Property ExportDateRun As String = Date.MinValue.ToString()
        ''' <summary>
        ''' Each pair holds the From and To texts of one ExportTime element.
        ''' </summary>
        Public Property ExportTimes As New List(Of Tuple(Of Object, Object))

        Friend Shared Function FromXml(pXml As String) As AutomatedExportSettings
            Dim result As New AutomatedExportSettings
            ' Null or empty XML, as from a missing settings row, gives inactive settings with no
            ' times.
            If String.IsNullOrEmpty(pXml) Then Return result
            Dim x = XElement.Parse(pXml)
            ' Anything but "Aktiv", including a missing element, reads as Inaktiv.
            result.ExportActive = If(CStr(x.Element("ExportActive")) = "Aktiv", ExportActive.Aktiv, ExportActive.Inaktiv)
            ' A missing ExportDateRun element keeps the default.
            result.ExportDateRun = If(CStr(x.Element("ExportDateRun")), result.ExportDateRun)
            For Each t In x.Elements("ExportTime")
                ' A missing attribute gives Nothing for that half of the pair.
                result.ExportTimes.Add(Tuple.Create(Of Object, Object)(CStr(t.Attribute("From")), CStr(t.Attribute("To"))))
            Next
            Return result
        End Function

        Friend Function ToXml() As String
            ' For example, active settings with one time give a Settings element holding
            ' ExportActive "Aktiv", the ExportDateRun text and an ExportTime with From="08:00"
            ' To="09:00", the shape FromXml reads back. Both values of each pair must be set,
            ' because XAttribute takes no null value.
            Return New XElement("Settings", New XElement("ExportActive", ExportActive.ToString()), New XElement("ExportDateRun", ExportDateRun),
                                ExportTimes.Select(Function(t) New XElement("ExportTime", New XAttribute("From", t.Item1), New XAttribute("To", t.Item2)))).ToString()
        End Function
    End Class

    Public Class ExportDefinitionService
        Friend Shared Function Scalar(pSql As String, ParamArray pParameters() As Tuple(Of String, Object)) As Object
            ' Each call opens its own connection on the clinic string and closes it on return.
            Using conn As New SqlConnection(Torritix.AppConfig.Database.ExistingConnectionString), cmd As New SqlCommand(pSql, conn)
                For Each p In pParameters
                    ' AddWithValue infers each parameter's SQL type from its .NET value.
                    cmd.Parameters.AddWithValue(p.Item1, p.Item2)
                Next
                conn.Open()
                ' This is also used for statements: an UPDATE or INSERT returns no rows, and
                ' ExecuteScalar then returns Nothing.
                Return cmd.ExecuteScalar()
            End Using
        End Function

        ''' <summary>Bills up to this date are closed for the accounts: the newest accounts export's date (before any, the earliest date SQL Server takes).</summary>
        Public Function GetAccountingLockDate() As Date
            Dim v = Scalar("SELECT MAX(col_RDate) FROM dbo.tbl_AccountsExport")
            ' MAX over an empty table still returns one row whose value is NULL, which arrives as
            ' DBNull.
            Return If(v Is Nothing OrElse IsDBNull(v), SqlTypes.SqlDateTime.MinValue.Value, CDate(v))
        End Function

        Public Function GetAutomatedExportDefinitions(pExportType As String) As List(Of tbl_ExportDefinition)
            Using dc As New TorriTixDataContext
                ' ToList runs the query before End Using disposes the context; a deferred query
                ' could not run after that.
                Return dc.GetTable(Of tbl_ExportDefinition)().Where(Function(d) d.col_ExportCategory = pExportType).ToList()
            End Using
        End Function

        Public Function GetAccountSetting(pAccountClientId As Integer, pDefinition As tbl_ExportDefinition) As String
            ' Convert.ToString turns both Nothing (no row) and DBNull into an empty string.
            Return Convert.ToString(Scalar("SELECT col_Settings FROM dbo.tbl_AccountClientExportSettings WHERE col_AccountClientID = @a AND col_ExportDefinitionID = @d",
                                           Tuple.Create(Of String, Object)("@a", pAccountClientId), Tuple.Create(Of String, Object)("@d", pDefinition.col_ID)))
        End Function

        Public Function GetAutomatedExportSettings(pAccountClientId As Integer, pDefinition As tbl_ExportDefinition) As AutomatedExportSettings
            ' No row yields an empty string, and FromXml then gives the default, inactive
            ' settings.
            Return AutomatedExportSettings.FromXml(Convert.ToString(Scalar("SELECT col_Settings FROM dbo.tbl_AccountClientAutomatedExportSettings WHERE col_AccountClientID = @a AND col_ExportDefinitionID = @d",
                                           Tuple.Create(Of String, Object)("@a", pAccountClientId), Tuple.Create(Of String, Object)("@d", pDefinition.col_ID))))
        End Function

        Public Sub UpdateAutomatedSettings(pSettings As AutomatedExportSettings, pAccountClientId As Integer, pDefinitionId As Integer)
            ' Only an existing row is changed; when none matches, nothing is stored.
            Scalar("UPDATE dbo.tbl_AccountClientAutomatedExportSettings SET col_Settings = @s WHERE col_AccountClientID = @a AND col_ExportDefinitionID = @d",
                   Tuple.Create(Of String, Object)("@s", pSettings.ToXml()), Tuple.Create(Of String, Object)("@a", pAccountClientId), Tuple.Create(Of String, Object)("@d", pDefinitionId))
        End Sub
    End Class

    ''' <summary>Runs an export definition's queries over a period (@From, @To, @LockDate).</summary>
    Public Class Exporter
        Public Property ExportDefinition As tbl_ExportDefinition

        Private Function Run(pSql As String, pLockDate As Date, pFrom As Date, pTo As Date) As DataTable
            Dim table As New DataTable
            ' A blank query yields an empty table without opening a connection.
            If String.IsNullOrWhiteSpace(pSql) Then Return table
            Using conn As New SqlConnection(Torritix.AppConfig.Database.ExistingConnectionString), cmd As New SqlCommand(pSql, conn)
                ' All three parameters are always sent, whether or not the query names them.
                cmd.Parameters.AddWithValue("@From", pFrom)
                cmd.Parameters.AddWithValue("@To", pTo)
                cmd.Parameters.AddWithValue("@LockDate", pLockDate)
                Using adapter As New SqlDataAdapter(cmd)
                    ' Fill opens and closes the connection itself.
                    adapter.Fill(table)
                End Using
            End Using
            Return table
        End Function

        Public Sub SetAutomatedRows(pSettings As AutomatedExportSettings, pLockDate As Date, pFrom As Date, pTo As Date)
            ' The query runs for its effect on the database; the rows it returns are not kept.
            Run(ExportDefinition.col_PreExportSearchQuery, pLockDate, pFrom, pTo)
        End Sub

        Public Sub ExecuteValidationQueryAutomated(pLockDate As Date, pFrom As Date, pTo As Date)
            Dim invalid = Run(ExportDefinition.col_ValidationQuery, pLockDate, pFrom, pTo)
            ' Any returned row counts as a failure: 3 rows give "<export name>: 3 rows fail
            ' validation". A blank validation query returns no rows and so passes.
            If invalid.Rows.Count > 0 Then Throw New InvalidOperationException(ExportDefinition.col_ExportName & ": " & invalid.Rows.Count & " rows fail validation")
        End Sub

        ''' <summary>Runs the export query and keeps the run: a tbl_Export row with the exported rows, and an accounts export dated the period's end (the next run's lock date).</summary>
        Public Function AutomatedExport(pSettings As AutomatedExportSettings, pAccountSettings As String, pLockDate As Date, pFrom As Date, pTo As Date, pDefinitionId As Integer) As DataTable
            Dim data = Run(ExportDefinition.col_ExportQuery, pLockDate, pFrom, pTo)
            Dim rows As New DataSet
            ' The copy goes into the DataSet for GetXml, so the returned table stays separate from
            ' it.
            rows.Tables.Add(data.Copy())
            ' Both INSERTs go in one command on one connection; the data is stored as the
            ' DataSet's XML, and @LockDate is bound to pTo, not to pLockDate.
            ExportDefinitionService.Scalar("INSERT INTO dbo.tbl_Export (col_ExportDefinitionID, col_Name, col_UserID, col_ExportDate, col_ExportedData, col_AccountClientID, col_ModeRunning, col_IsSynced) " &
                                           "VALUES (@Definition, @Name, @User, @Date, @Data, @AccountClient, 0, @Synced); INSERT INTO dbo.tbl_AccountsExport (col_RDate) VALUES (@LockDate)",
                                           Tuple.Create(Of String, Object)("@Definition", pDefinitionId), Tuple.Create(Of String, Object)("@Name", ExportDefinition.col_ExportName),
                                           Tuple.Create(Of String, Object)("@User", Torritix.Security.User.UserId), Tuple.Create(Of String, Object)("@Date", Date.Now),
                                           Tuple.Create(Of String, Object)("@Data", rows.GetXml()), Tuple.Create(Of String, Object)("@AccountClient", Torritix.Security.User.AccountClientId),
                                           Tuple.Create(Of String, Object)("@Synced", False), Tuple.Create(Of String, Object)("@LockDate", pTo))
            Return data
        End Function
    End Class

    Public NotInheritable Class Factory
        Private Sub New()
        End Sub
        ''' <summary>
        ''' There is one shared instance, but each property read below builds a new object, so an
        ''' ExportDefinition set on one Exporter is not seen by the next GetExporter.
        ''' </summary>
        Public Shared ReadOnly Property Instance As New Factory
        Public ReadOnly Property GetExporter As Exporter
            Get
                Return New Exporter
            End Get
        End Property
        Public ReadOnly Property GetExportDefinitionService As ExportDefinitionService
            Get
                Return New ExportDefinitionService
            End Get
        End Property
    End Class

End Namespace
