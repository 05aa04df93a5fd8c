' Finds the customers due for anonymization and anonymizes a chosen set, using two SQL scripts
' stored in project resources. Four retention settings come from the enterprise configuration.
' They are loaded in the constructor and again at the start of each FindAll call, then passed as
' parameters to the selection script. Anonymize sends a list of customer Ids, together with the
' configured language code, in a single command.
Imports Torritix.Security.User
Imports System.Data.SqlClient
Imports Torritix
Imports Microsoft.VisualBasic

Public NotInheritable Class AnonymizationRepository
    ''' <summary>
    ''' The initial values 20, 10, 10 and 10 never reach the query, because the constructor replaces
    ''' all four with values from the configuration.
    ''' </summary>
    Public ReadOnly Property ExpectedLifeTime As Integer = 20
    Public ReadOnly Property MedicalRecordsDuration As Integer = 10
    Public ReadOnly Property FiscalYearMonth As Integer = 10
    Public ReadOnly Property FiscalYearDay As Integer = 10


    Public Sub New()
        ReloadSettings()
    End Sub

    Private Sub ReloadSettings()
        _ExpectedLifeTime = Torritix.AppConfig.Settings.Enterprise.ExpectedLifeTime
        _MedicalRecordsDuration = Torritix.AppConfig.Settings.Enterprise.MedicalRecordsDuration
        _FiscalYearMonth = Torritix.AppConfig.Settings.Enterprise.FiscalYearMonth
        _FiscalYearDay = Torritix.AppConfig.Settings.Enterprise.FiscalYearDay
    End Sub

    Public Function FindAll() As List(Of AnonymizationCustomer)
        ' The settings are read again on every call, so configuration changes made after
        ' construction take effect without creating a new instance.
        ReloadSettings()

        Using db As TorriTixDataContext = ContextFactory.GetDatabaseContext

            ' A separate SqlConnection is built from the data context's connection string so that
            ' the script can run through a plain ADO.NET adapter.
            Using observerConnection As New SqlConnection(db.Connection.ConnectionString)
                Using cmd = observerConnection.CreateCommand()
                    Using adapter = New SqlDataAdapter(cmd)
                        Using ds As DataSet = New DataSet()
                            observerConnection.Open()

                            cmd.CommandText = My.Resources.GetCustomersForAnonymization
                            cmd.CommandType = CommandType.Text

                            cmd.Parameters.AddWithValue("@expectedLifeTime", ExpectedLifeTime)
                            cmd.Parameters.AddWithValue("@medicalRecordsDuration", MedicalRecordsDuration)
                            cmd.Parameters.AddWithValue("@fiscalYearMonth", FiscalYearMonth)
                            cmd.Parameters.AddWithValue("@fiscalYearDay", FiscalYearDay)

                            ' Fill uses the connection that is already open and leaves it open;
                            ' the Using blocks close it.
                            adapter.Fill(ds)

                            ' Only the first result set is read.
                            Dim dt = ds.Tables(0)
                            Dim result As New List(Of AnonymizationCustomer)
                            For Each dr As DataRow In dt.Rows
                                Dim p As New AnonymizationCustomer

                                ' ID is read as a non-nullable Integer, so a NULL in that column
                                ' throws, while the string columns accept NULL.
                                p.Id = dr.Field(Of Integer)("ID")
                                p.Customer = dr.Field(Of String)("Customer")
                                p.FirstName = dr.Field(Of String)("FirstName")
                                p.LastName = dr.Field(Of String)("LastName")
                                p.Address = dr.Field(Of String)("Address")
                                p.City = dr.Field(Of String)("City")
                                p.PostalCode = dr.Field(Of String)("PostalCode")
                                p.ProducerNo = dr.Field(Of String)("ProducerNo")

                                ' These columns are nullable, so a customer with no medical
                                ' record, bill or appointment keeps Nothing instead of a zero
                                ' year.
                                p.LastMedicalYear = dr.Field(Of Integer?)("LastMedicalYear")
                                p.LastBillYear = dr.Field(Of Integer?)("LastBillYear")
                                p.LastAppointmentYear = dr.Field(Of Integer?)("LastAppointmentYear")
                                p.RegistrationDate = dr.Field(Of Date?)("RegistrationDate")

                                result.Add(p)
                            Next

                            Return result.ToList()
                        End Using
                    End Using
                End Using
            End Using
        End Using

    End Function

    Public Sub Anonymize(pCustomerIds As List(Of Integer))

        ' The Ids become one comma-separated string; for example, 12, 40 and 7 give "12,40,7".
        Dim sIds = String.Join(",", pCustomerIds)

        Using db As TorriTixDataContext = ContextFactory.GetDatabaseContext


            ' The Id string and the language code are passed to ExecuteCommand as command
            ' parameters, not concatenated into the SQL text.
            db.ExecuteCommand(My.Resources.AnonymizeCustomer, sIds, AppConfig.Settings.Enterprise.LanguageCode)

        End Using

    End Sub
End Class
