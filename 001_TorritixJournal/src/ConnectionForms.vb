Imports System.Data.SqlClient
Imports Torritix.AppConfig.Enums

''' <summary>Edits one connection string by its parts and tests it.</summary>
Public Class ConnectionDevExForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Each part of the connection string has its own box, and the ConnectionString getter joins
    ''' the boxes into m_Builder on every read.
    ''' </summary>
    Private ReadOnly m_Server As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly m_Database As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly m_User As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly m_Password As New TextBox With {.Dock = DockStyle.Top, .UseSystemPasswordChar = True}
    Private ReadOnly m_Status As New Label With {.Dock = DockStyle.Top, .AutoSize = False, .Height = 36}
    ''' <summary>
    ''' Replaced on every ConnectionString set and kept between reads, so keywords that have no box,
    ''' such as a timeout, survive editing.
    ''' </summary>
    Private m_Builder As New SqlConnectionStringBuilder

    Public Sub New()
        Text = "Database connection"
        Size = New Size(460, 300)
        StartPosition = FormStartPosition.CenterParent
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        Dim ok As New Button With {.Text = "OK"}
        Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
        Dim test As New Button With {.Text = "Test"}
        ' OK has no DialogResult of its own, so the dialog stays open until the test succeeds;
        ' setting DialogResult then closes the modal form.
        AddHandler ok.Click, Sub()
                                 If TestConnection() Then DialogResult = DialogResult.OK
                             End Sub
        ' Test only updates the status label and never closes the dialog.
        AddHandler test.Click, Sub() TestConnection()
        ' With RightToLeft flow the first control added sits rightmost, so Cancel is at the right,
        ' then OK, then Test to its left.
        buttons.Controls.AddRange(New Control() {cancel, ok, test})
        Controls.Add(buttons)
        ' Top-docked controls added later dock first, so adding them in reverse puts each label
        ' above its box, with Server at the top and Password at the bottom.
        For Each pair In {Tuple.Create("Password", CType(m_Password, Control)), Tuple.Create("User", CType(m_User, Control)), Tuple.Create("Database", CType(m_Database, Control)), Tuple.Create("Server", CType(m_Server, Control))}
            Controls.Add(pair.Item2)
            Controls.Add(New Label With {.Text = pair.Item1, .Dock = DockStyle.Top, .Height = 18})
        Next
        Controls.Add(m_Status)
        ' BringToFront makes the status label dock last among the Top controls, below the Password
        ' box; SendToBack makes the button bar dock first, at the bottom edge.
        m_Status.BringToFront()
        buttons.SendToBack()
        CancelButton = cancel
    End Sub

    Public Property ConnectionString As String
        Get
            m_Builder.DataSource = m_Server.Text
            m_Builder.InitialCatalog = m_Database.Text
            m_Builder.UserID = m_User.Text
            m_Builder.Password = m_Password.Text
            ' A user given signs in with it (the default test-mode string has Windows sign-in); none, with Windows sign-in.
            m_Builder.IntegratedSecurity = m_User.Text = ""
            Return m_Builder.ConnectionString
        End Get
        Set(value As String)
            ' Taken part by part: a keyword Mono's SqlClient does not take (Asynchronous Processing, which the default
            ' test-mode string holds) is dropped.
            m_Builder = New SqlConnectionStringBuilder
            ' DbConnectionStringBuilder parses any keyword without checking it, so each keyword
            ' can be offered to the SqlClient builder one at a time.
            Dim parts As New Global.System.Data.Common.DbConnectionStringBuilder With {.ConnectionString = value}
            For Each key As String In parts.Keys
                Try
                    ' The SqlClient builder's indexer throws for a keyword it does not take; that
                    ' one keyword is caught and dropped, and the rest are still copied.
                    m_Builder(key) = parts(key)
                Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is NotSupportedException
                End Try
            Next
            ' The boxes are filled from the builder rather than the raw string, so synonyms such
            ' as "Server" and "Data Source" both land in the server box.
            m_Server.Text = m_Builder.DataSource
            m_Database.Text = m_Builder.InitialCatalog
            m_User.Text = m_Builder.UserID
            m_Password.Text = m_Builder.Password
        End Set
    End Property

    Private Function TestConnection() As Boolean
        Dim message As String = Nothing
        Dim ok = Torritix.AppConfig.Database.CheckDatabaseConnection(ConnectionString, message) = ConnectionStatusEnum.Success
        ' A failed check that returns no message falls back to the generic text.
        m_Status.Text = If(ok, "Connection succeeded", If(message, "Connection failed"))
        Return ok
    End Function
End Class

''' <summary>Changes the clinic and binaries connection strings the program uses outside test mode.</summary>
Public Class ChangeConnectionForm
    Inherits Torritix.Journal.BaseForm

    ''' <summary>
    ''' Both boxes are read-only, so the strings change only through the Edit dialog.
    ''' </summary>
    Private ReadOnly m_Clinic As New TextBox With {.Dock = DockStyle.Top, .ReadOnly = True}
    Private ReadOnly m_Binaries As New TextBox With {.Dock = DockStyle.Top, .ReadOnly = True}

    Public Sub New()
        Text = "Change database connection"
        Size = New Size(560, 220)
        StartPosition = FormStartPosition.CenterScreen
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        Dim ok As New Button With {.Text = "OK"}
        Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
        Dim editClinic As New Button With {.Text = "Clinic...", .AutoSize = True}
        Dim editBinaries As New Button With {.Text = "Binaries...", .AutoSize = True}
        AddHandler ok.Click, AddressOf Ok_Click
        AddHandler editClinic.Click, Sub() Edit(m_Clinic)
        AddHandler editBinaries.Click, Sub() Edit(m_Binaries)
        ' Right to left, Cancel sits rightmost, then OK, then Binaries..., with Clinic...
        ' leftmost.
        buttons.Controls.AddRange(New Control() {cancel, ok, editBinaries, editClinic})
        Controls.Add(buttons)
        ' The controls are added in reverse for the same docking reason, so the clinic label and
        ' box sit above the binaries ones.
        Controls.Add(m_Binaries)
        Controls.Add(New Label With {.Text = "Binaries database", .Dock = DockStyle.Top, .Height = 18})
        Controls.Add(m_Clinic)
        Controls.Add(New Label With {.Text = "Clinic database", .Dock = DockStyle.Top, .Height = 18})
        CancelButton = cancel
        m_Clinic.Text = Torritix.AppConfig.Database.GetClinicConnectionString()
        m_Binaries.Text = Torritix.AppConfig.Database.LoadBinariesConnectionString()
    End Sub

    Private Sub Edit(pBox As TextBox)
        Using f As New ConnectionDevExForm
            ' The "NotDefined" text is not handed to the dialog, which then starts with empty
            ' boxes.
            If pBox.Text <> "NotDefined" Then f.ConnectionString = pBox.Text
            ' A cancelled dialog leaves the box unchanged.
            If f.ShowDialog(Me) = DialogResult.OK Then pBox.Text = f.ConnectionString
        End Using
    End Sub

    Private Sub Ok_Click(sender As Object, e As EventArgs)
        Dim message As String = Nothing
        ' OrElse stops at the first failure, so when the clinic check fails the binaries string is
        ' not tested and the message shown is the clinic's.
        If Torritix.AppConfig.Database.CheckDatabaseConnection(m_Clinic.Text, message) <> ConnectionStatusEnum.Success OrElse
           Torritix.AppConfig.Database.CheckDatabaseConnection(m_Binaries.Text, message) <> ConnectionStatusEnum.Success Then
            DevExpress.XtraEditors.XtraMessageBox.Show(If(message, "Connection failed"), Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        ' Both strings are saved before either is put to use, and only after both passed the test.
        Torritix.AppConfig.Database.SaveClinicConnectionString(m_Clinic.Text, False)
        Torritix.AppConfig.Database.SaveBinariesConnectionStringWithoutUsingIt(m_Binaries.Text, False)
        ConfigureConnections.UseClinicConnectionString(m_Clinic.Text)
        ConfigureConnections.UseBinariesConnectionString(m_Binaries.Text)
        DialogResult = DialogResult.OK
    End Sub
End Class
