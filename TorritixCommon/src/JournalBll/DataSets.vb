Imports System.Data.SqlClient

Namespace Torritix.Journal.Bll

    ''' <summary>Opens connections to the clinic and binaries databases the program uses.</summary>
    Friend NotInheritable Class Connections
        Private Sub New()
        End Sub
        ''' <summary>
        ''' Each call returns a new connection that is not yet open. The caller opens it and must
        ''' dispose of it.
        ''' </summary>
        Friend Shared Function Clinic() As SqlConnection
            Return New SqlConnection(Torritix.AppConfig.Database.ExistingConnectionString)
        End Function
        ''' <summary>
        ''' Like Clinic, but on the binaries database, which holds the tbl_Media documents.
        ''' </summary>
        Friend Shared Function Binaries() As SqlConnection
            Return New SqlConnection(Torritix.AppConfig.Database.LoadBinariesConnectionString())
        End Function
    End Class

    ''' <summary>The treatments and examinations of one medical record, read and written with ADO.NET.</summary>
    Public Class JournalDataSet
        Inherits DataSet

        ''' <summary>
        ''' These are the columns both entry tables share. Each query appends its own type column
        ''' after them, matching the column layout of JournalEntryDataTable.
        ''' </summary>
        Private Const EntryColumns As String = "col_ID, col_JournalID, col_ResponsibleUserID, col_UserID, col_Comment, col_Date, col_DepartmentID, col_RDate, col_CreatedByID"

        ''' <summary>
        ''' The two tables are created once here and kept for the life of the data set. Fill only
        ''' clears and reloads them.
        ''' </summary>
        Public Sub New()
            DataSetName = "JournalDataSet"
            tbl_JournalTreatment = New tbl_JournalTreatmentDataTable()
            tbl_JournalInvestigate = New tbl_JournalInvestigateDataTable()
            Tables.Add(tbl_JournalTreatment)
            Tables.Add(tbl_JournalInvestigate)
        End Sub

        Public ReadOnly Property tbl_JournalTreatment As tbl_JournalTreatmentDataTable
        Public ReadOnly Property tbl_JournalInvestigate As tbl_JournalInvestigateDataTable

        ''' <summary>Reads the treatments and examinations of the medical record (pIncludePending: also the pending ones).</summary>
        Public Sub FillByJournalID(pJournalId As Integer, pIncludePending As Boolean, pTransaction As SqlTransaction)
            ' ISNULL counts a null col_Pending as not pending, so such rows are read even when
            ' pending rows are excluded.
            Dim pendingFilter = If(pIncludePending, "", " AND ISNULL(col_Pending, 0) = 0")
            ' With a transaction, cn is Nothing and the transaction's connection is used, so Using
            ' neither closes nor disposes it. Without one, a fresh clinic connection is used and
            ' disposed at the end.
            Using cn = If(pTransaction IsNot Nothing, Nothing, Connections.Clinic())
                Dim connection = If(pTransaction IsNot Nothing, pTransaction.Connection, cn)
                For Each item In New Tuple(Of DataTable, String)() {
                        Tuple.Create(Of DataTable, String)(tbl_JournalTreatment, "SELECT " & EntryColumns & ", col_TreatmentType FROM dbo.tbl_JournalTreatment WHERE col_JournalID = @id" & pendingFilter),
                        Tuple.Create(Of DataTable, String)(tbl_JournalInvestigate, "SELECT " & EntryColumns & ", col_InvestigateType FROM dbo.tbl_JournalInvestigate WHERE col_JournalID = @id" & pendingFilter)}
                    ' The command joins pTransaction when one is given. On a closed connection,
                    ' Fill opens it and closes it again itself.
                    Using cmd As New SqlCommand(item.Item2, connection, pTransaction), adapter As New SqlDataAdapter(cmd)
                        cmd.Parameters.AddWithValue("@id", pJournalId)
                        ' Clearing first makes a second call replace rows instead of adding
                        ' duplicates.
                        item.Item1.Clear()
                        adapter.Fill(item.Item1)
                    End Using
                Next
            End Using
            ' AcceptChanges marks all read rows Unchanged. WriteRow then writes only the rows
            ' edited after this call.
            AcceptChanges()
        End Sub

        ''' <summary>Writes the treatment row (insert, change or delete); a new row gets its database id.</summary>
        Public Sub UpdateJournalTreatment(pRow As tbl_JournalTreatmentRow, pTransaction As SqlTransaction, pSkipChangeLog As Boolean)
            WriteRow(pRow, "dbo.tbl_JournalTreatment", "col_TreatmentType", pTransaction)
        End Sub

        ''' <summary>Writes the examination row (insert, change or delete); a new row gets its database id.</summary>
        Public Sub UpdateJournalInvestigate(pRow As tbl_JournalInvestigateRow)
            ' Examination rows are always written on their own connection, outside any
            ' transaction.
            WriteRow(pRow, "dbo.tbl_JournalInvestigate", "col_InvestigateType", Nothing)
        End Sub

        ''' <summary>
        ''' The row's RowState selects INSERT, UPDATE or DELETE. Unchanged and Detached rows run no
        ''' SQL and only get AcceptChanges. The same transaction and connection rules as
        ''' FillByJournalID apply.
        ''' </summary>
        Private Shared Sub WriteRow(pRow As DataRow, pTable As String, pTypeColumn As String, pTransaction As SqlTransaction)
            Using cn = If(pTransaction IsNot Nothing, Nothing, Connections.Clinic())
                Dim connection = If(pTransaction IsNot Nothing, pTransaction.Connection, cn)
                ' A connection that is already open, as a transaction's usually is, is not opened
                ' again.
                If connection.State <> ConnectionState.Open Then connection.Open()
                Select Case pRow.RowState
                    Case DataRowState.Added
                        ' col_CreatedByID is filled from the same @user value as col_UserID.
                        ' SCOPE_IDENTITY returns the identity created by this INSERT, which
                        ' ExecuteScalar then reads.
                        Using cmd As New SqlCommand("INSERT INTO " & pTable & " (col_JournalID, col_ResponsibleUserID, col_UserID, col_Comment, col_Date, col_DepartmentID, col_RDate, col_CreatedByID, " & pTypeColumn & ") " &
                                                    "VALUES (@journal, @responsible, @user, @comment, @date, @department, @rdate, @user, @type); SELECT CAST(SCOPE_IDENTITY() AS INT)", connection, pTransaction)
                            AddValues(cmd, pRow, pTypeColumn)
                            Dim id = CInt(cmd.ExecuteScalar())
                            ' This makes sure the key column accepts the value, so the database id
                            ' replaces the temporary negative id the table gave the new row.
                            pRow.Table.Columns("col_ID").ReadOnly = False
                            pRow("col_ID") = id
                        End Using
                    ' The UPDATE leaves col_JournalID and col_CreatedByID unchanged. It finds the
                    ' row by its current col_ID.
                    Case DataRowState.Modified
                        Using cmd As New SqlCommand("UPDATE " & pTable & " SET col_ResponsibleUserID = @responsible, col_UserID = @user, col_Comment = @comment, col_Date = @date, " &
                                                    "col_DepartmentID = @department, col_RDate = @rdate, " & pTypeColumn & " = @type WHERE col_ID = @id", connection, pTransaction)
                            AddValues(cmd, pRow, pTypeColumn)
                            cmd.Parameters.AddWithValue("@id", pRow("col_ID"))
                            cmd.ExecuteNonQuery()
                        End Using
                    Case DataRowState.Deleted
                        Using cmd As New SqlCommand("DELETE FROM " & pTable & " WHERE col_ID = @id", connection, pTransaction)
                            ' A deleted row's current values can no longer be read, so its id
                            ' comes from the Original version.
                            cmd.Parameters.AddWithValue("@id", pRow("col_ID", DataRowVersion.Original))
                            cmd.ExecuteNonQuery()
                        End Using
                End Select
                ' After the write, an added or modified row becomes Unchanged, and a deleted row
                ' is removed from its table. A second call therefore writes nothing.
                pRow.AcceptChanges()
            End Using
        End Sub

        ''' <summary>
        ''' Values are passed exactly as the row holds them. A DBNull becomes a SQL NULL, and the
        ''' parameter types follow the .NET types of the values.
        ''' </summary>
        Private Shared Sub AddValues(pCmd As SqlCommand, pRow As DataRow, pTypeColumn As String)
            pCmd.Parameters.AddWithValue("@journal", pRow("col_JournalID"))
            pCmd.Parameters.AddWithValue("@responsible", pRow("col_ResponsibleUserID"))
            pCmd.Parameters.AddWithValue("@user", pRow("col_UserID"))
            pCmd.Parameters.AddWithValue("@comment", pRow("col_Comment"))
            pCmd.Parameters.AddWithValue("@date", pRow("col_Date"))
            pCmd.Parameters.AddWithValue("@department", pRow("col_DepartmentID"))
            pCmd.Parameters.AddWithValue("@rdate", pRow("col_RDate"))
            pCmd.Parameters.AddWithValue("@type", pRow(pTypeColumn))
        End Sub

        ''' <summary>The columns both entry tables share; col_CollectionJournalIDUB is not stored (the collection the entry came from).</summary>
        Public MustInherit Class JournalEntryDataTable
            Inherits DataTable

            ''' <summary>
            ''' Both typed tables build the same columns through this constructor. Only the table
            ''' name and the type column differ.
            ''' </summary>
            Protected Sub New(pName As String, pTypeColumn As String)
                MyBase.New(pName)
                Dim id = Columns.Add("col_ID", GetType(Integer))
                ' New rows get the temporary ids -1, -2, -3 and so on until WriteRow stores the
                ' real database id.
                id.AutoIncrement = True
                id.AutoIncrementSeed = -1
                id.AutoIncrementStep = -1
                PrimaryKey = New DataColumn() {id}
                Columns.Add("col_JournalID", GetType(Integer))
                Columns.Add("col_ResponsibleUserID", GetType(Integer))
                Columns.Add("col_UserID", GetType(Integer))
                Columns.Add("col_Comment", GetType(String))
                Columns.Add("col_Date", GetType(DateTime))
                Columns.Add("col_DepartmentID", GetType(Integer))
                Columns.Add("col_RDate", GetType(DateTime))
                Columns.Add("col_CreatedByID", GetType(Integer))
                Columns.Add(pTypeColumn, GetType(String))
                ' This column is not in EntryColumns, so it stays null after a fill, and WriteRow
                ' never writes it.
                Columns.Add("col_CollectionJournalIDUB", GetType(String))
            End Sub

        End Class

        Public Class tbl_JournalTreatmentDataTable
            Inherits JournalEntryDataTable

            Public Sub New()
                MyBase.New("tbl_JournalTreatment", "col_TreatmentType")
            End Sub

            ''' <summary>
            ''' Together with GetRowType, this makes NewRow and Fill create tbl_JournalTreatmentRow
            ''' objects, so callers can cast the table's rows to that type.
            ''' </summary>
            Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
                Return New tbl_JournalTreatmentRow(builder)
            End Function

            Protected Overrides Function GetRowType() As Type
                Return GetType(tbl_JournalTreatmentRow)
            End Function

        End Class

        Public Class tbl_JournalInvestigateDataTable
            Inherits JournalEntryDataTable

            Public Sub New()
                MyBase.New("tbl_JournalInvestigate", "col_InvestigateType")
            End Sub

            ''' <summary>
            ''' This does the same for examination rows, creating tbl_JournalInvestigateRow objects.
            ''' </summary>
            Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
                Return New tbl_JournalInvestigateRow(builder)
            End Function

            Protected Overrides Function GetRowType() As Type
                Return GetType(tbl_JournalInvestigateRow)
            End Function

        End Class

        ''' <summary>
        ''' The integer and date properties convert the cell directly, so reading one that holds
        ''' DBNull throws. Only the string properties map DBNull to Nothing, and Nothing back to
        ''' DBNull when set.
        ''' </summary>
        Public MustInherit Class JournalEntryRow
            Inherits DataRow

            Protected Sub New(builder As DataRowBuilder)
                MyBase.New(builder)
            End Sub

            Public Property col_ID As Integer
                Get
                    Return CInt(Me("col_ID"))
                End Get
                Set(value As Integer)
                    Me("col_ID") = value
                End Set
            End Property
            Public Property col_JournalID As Integer
                Get
                    Return CInt(Me("col_JournalID"))
                End Get
                Set(value As Integer)
                    Me("col_JournalID") = value
                End Set
            End Property
            Public Property col_ResponsibleUserID As Integer
                Get
                    Return CInt(Me("col_ResponsibleUserID"))
                End Get
                Set(value As Integer)
                    Me("col_ResponsibleUserID") = value
                End Set
            End Property
            Public Property col_UserID As Integer
                Get
                    Return CInt(Me("col_UserID"))
                End Get
                Set(value As Integer)
                    Me("col_UserID") = value
                End Set
            End Property
            Public Property col_Comment As String
                Get
                    Return If(IsNull("col_Comment"), Nothing, CStr(Me("col_Comment")))
                End Get
                Set(value As String)
                    Me("col_Comment") = If(value, CObj(DBNull.Value))
                End Set
            End Property
            Public Property col_Date As DateTime
                Get
                    Return CDate(Me("col_Date"))
                End Get
                Set(value As DateTime)
                    Me("col_Date") = value
                End Set
            End Property
            Public Property col_DepartmentID As Integer
                Get
                    Return CInt(Me("col_DepartmentID"))
                End Get
                Set(value As Integer)
                    Me("col_DepartmentID") = value
                End Set
            End Property
            Public Property col_RDate As DateTime
                Get
                    Return CDate(Me("col_RDate"))
                End Get
                Set(value As DateTime)
                    Me("col_RDate") = value
                End Set
            End Property
            Public Property col_CollectionJournalIDUB As String
                Get
                    Return If(IsNull("col_CollectionJournalIDUB"), Nothing, CStr(Me("col_CollectionJournalIDUB")))
                End Get
                Set(value As String)
                    Me("col_CollectionJournalIDUB") = If(value, CObj(DBNull.Value))
                End Set
            End Property

        End Class

        Public Class tbl_JournalTreatmentRow
            Inherits JournalEntryRow
            Friend Sub New(builder As DataRowBuilder)
                MyBase.New(builder)
            End Sub
            Public Property col_TreatmentType As String
                Get
                    Return If(IsNull("col_TreatmentType"), Nothing, CStr(Me("col_TreatmentType")))
                End Get
                Set(value As String)
                    Me("col_TreatmentType") = If(value, CObj(DBNull.Value))
                End Set
            End Property
        End Class

        Public Class tbl_JournalInvestigateRow
            Inherits JournalEntryRow
            Friend Sub New(builder As DataRowBuilder)
                MyBase.New(builder)
            End Sub
            Public Property col_InvestigateType As String
                Get
                    Return If(IsNull("col_InvestigateType"), Nothing, CStr(Me("col_InvestigateType")))
                End Get
                Set(value As String)
                    Me("col_InvestigateType") = If(value, CObj(DBNull.Value))
                End Set
            End Property
        End Class

    End Class

    ''' <summary>The animal sexes (tbl_AnimalSex.col_pvRef: "Male", "Female", "Neutered male", "Spayed female"...), read once per program run.</summary>
    Public Class AnimalSexDataSet
        Implements IDisposable

        ''' <summary>
        ''' The sex texts are cached for the whole program and shared by all instances. The cache
        ''' stays Nothing until the first fill.
        ''' </summary>
        Private Shared s_Sexes As Dictionary(Of Integer, String)
        Private Shared ReadOnly s_Lock As New Object

        ''' <summary>Reads the sexes the first time it is called in the program run.</summary>
        Public Sub FillNotTranslatedOnlyOnceForSexChecks()
            SyncLock s_Lock
                ' Once the cache is filled, later calls return at once without touching the
                ' database.
                If s_Sexes IsNot Nothing Then Return
                Dim sexes As New Dictionary(Of Integer, String)
                Using cn = Connections.Clinic(), cmd As New SqlCommand("SELECT col_ID, col_pvRef FROM dbo.tbl_AnimalSex", cn)
                    cn.Open()
                    Using r = cmd.ExecuteReader()
                        While r.Read()
                            ' A null col_pvRef is stored as an empty string, so that sex matches
                            ' none of the checks.
                            sexes(r.GetInt32(0)) = If(r.IsDBNull(1), String.Empty, r.GetString(1))
                        End While
                    End Using
                End Using
                ' The cache is set only after the whole table has been read. RefOf, which reads it
                ' without the lock, therefore sees either no dictionary or a complete one.
                s_Sexes = sexes
            End SyncLock
        End Sub

        ''' <summary>
        ''' This gives the lower-case text of the sex, or an empty string when the id is null,
        ''' unknown or the cache has not been filled yet. In those cases all three checks return
        ''' False.
        ''' </summary>
        Private Shared Function RefOf(pSexId As Integer?) As String
            Dim text As String = Nothing
            If pSexId.HasValue AndAlso s_Sexes IsNot Nothing AndAlso s_Sexes.TryGetValue(pSexId.Value, text) Then Return text.ToLowerInvariant()
            Return String.Empty
        End Function

        Public Function IsFemale(pSexId As Integer?) As Boolean
            Dim r = RefOf(pSexId)
            ' For example, "Spayed female" becomes "spayed female", which is both female and
            ' neutered.
            Return r.Contains("female") OrElse r.Contains("spayed")
        End Function

        Public Function IsMale(pSexId As Integer?) As Boolean
            Dim r = RefOf(pSexId)
            ' IsFemale is checked first because "female" contains "male". Without that check,
            ' "Female" would also count as male. "Neutered male" gives True here.
            Return Not IsFemale(pSexId) AndAlso (r.Contains("male") OrElse r.Contains("castrate"))
        End Function

        Public Function IsNeutered(pSexId As Integer?) As Boolean
            Dim r = RefOf(pSexId)
            ' These are substring checks on the lower-case text, so "Neutered male", "Spayed
            ' female" and any text containing "castrate" or "steril" count as neutered.
            Return r.Contains("neuter") OrElse r.Contains("castrate") OrElse r.Contains("spayed") OrElse r.Contains("steril")
        End Function

        ''' <summary>
        ''' There is nothing to release, because the cache is shared and outlives each instance.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

    ''' <summary>The connection settings of the journal's data sets, set by the program after it chose its database.</summary>
    Public NotInheritable Class SettingsEditor
        Private Sub New()
        End Sub
        ''' <summary>
        ''' This forwards the setting unchanged to the program-wide settings editor.
        ''' </summary>
        Public Shared Sub Edit(pName As String, pValue As String)
            Torritix.AppConfig.SettingsEditor.Edit(pName, pValue)
        End Sub
    End Class

    ''' <summary>Bills as the journal looks them up.</summary>
    Public NotInheritable Class BillDataSet

        Private Sub New()
        End Sub

        ''' <summary>The customer's open bills (status Opprettet) at the account client, created on or before the day (newest first).</summary>
        Public Shared Function GetCustomersOpenBillIDs(pCustomerId As Integer, pAccountClientId As Integer, Optional pDate As DateTime? = Nothing) As List(Of Integer)
            Dim result As New List(Of Integer)
            ' The date filter is added only when a date is given. Without one, all of the
            ' customer's open bills at the account client are returned.
            Using cn = Connections.Clinic(), cmd As New SqlCommand(
                    "SELECT col_ID FROM dbo.tbl_Bill WHERE col_CustomerID = @customer AND col_AccountClientID = @client AND col_BillStatusEnumID = @open" &
                    If(pDate.HasValue, " AND col_CreatedDate < @before", "") & " ORDER BY col_ID DESC", cn)
                cmd.Parameters.AddWithValue("@customer", pCustomerId)
                cmd.Parameters.AddWithValue("@client", pAccountClientId)
                cmd.Parameters.AddWithValue("@open", CInt(Torritix.Common.DevTypes.BillStatus.Opprettet))
                ' The bound is midnight after the given day, so the whole day is included. For
                ' example, a date at 14:30 gives a limit of 00:00 the next day, so a bill created
                ' at 23:59 that day still counts.
                If pDate.HasValue Then cmd.Parameters.AddWithValue("@before", pDate.Value.Date.AddDays(1))
                cn.Open()
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        result.Add(r.GetInt32(0))
                    End While
                End Using
            End Using
            Return result
        End Function

    End Class

End Namespace

Namespace Torritix.Common.Bll

    ''' <summary>Documents kept in the binaries database (tbl_Media).</summary>
    Public Class BinariesMediaDataSet
        Implements IDisposable

        Public Class tbl_MediaRow
            Public Property col_ID As Integer
            Public Property col_Content As Byte()
        End Class

        ''' <summary>The document, or Nothing when there is none with that id.</summary>
        Public Function GetMediaRowById(pId As Integer) As tbl_MediaRow
            ' This reads from the binaries database. Only the first row with the id is used.
            Using cn = Torritix.Journal.Bll.Connections.Binaries(), cmd As New SqlCommand("SELECT col_ID, col_Content FROM dbo.tbl_Media WHERE col_ID = @id", cn)
                cmd.Parameters.AddWithValue("@id", pId)
                cn.Open()
                Using r = cmd.ExecuteReader()
                    If Not r.Read() Then Return Nothing
                    ' A null col_Content gives an empty byte array, so callers can tell an empty
                    ' document (empty content) from a missing one (Nothing).
                    Return New tbl_MediaRow With {.col_ID = r.GetInt32(0), .col_Content = If(r.IsDBNull(1), New Byte() {}, CType(r.GetValue(1), Byte()))}
                End Using
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
