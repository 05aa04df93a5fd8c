Imports System.Data.SqlClient
Imports Torritix.AppConfig.Enums

''' <summary>Edits one connection string by its parts and tests it.</summary>
Public Class ConnectionDevExForm
    Inherits DevExpress.XtraEditors.XtraForm

    Private ReadOnly mServer As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly mDatabase As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly mUser As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly mPassword As New TextBox With {.Dock = DockStyle.Top, .UseSystemPasswordChar = True}
    Private ReadOnly mStatus As New Label With {.Dock = DockStyle.Top, .AutoSize = False, .Height = 36}
    Private mBuilder As New SqlConnectionStringBuilder

    Public Sub New()
        Text = "Database connection"
        Size = New Size(460, 300)
        StartPosition = FormStartPosition.CenterParent
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        Dim ok As New Button With {.Text = "OK"}
        Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
        Dim test As New Button With {.Text = "Test"}
        AddHandler ok.Click, Sub()
                                 If TestConnection() Then DialogResult = DialogResult.OK
                             End Sub
        AddHandler test.Click, Sub() TestConnection()
        buttons.Controls.AddRange(New Control() {cancel, ok, test})
        Controls.Add(buttons)
        For Each pair In {Tuple.Create("Password", CType(mPassword, Control)), Tuple.Create("User", CType(mUser, Control)), Tuple.Create("Database", CType(mDatabase, Control)), Tuple.Create("Server", CType(mServer, Control))}
            Controls.Add(pair.Item2)
            Controls.Add(New Label With {.Text = pair.Item1, .Dock = DockStyle.Top, .Height = 18})
        Next
        Controls.Add(mStatus)
        mStatus.BringToFront()
        buttons.SendToBack()
        CancelButton = cancel
    End Sub

    Public Property ConnectionString As String
        Get
            mBuilder.DataSource = mServer.Text
            mBuilder.InitialCatalog = mDatabase.Text
            mBuilder.UserID = mUser.Text
            mBuilder.Password = mPassword.Text
            Return mBuilder.ConnectionString
        End Get
        Set(value As String)
            mBuilder = New SqlConnectionStringBuilder(value)
            mServer.Text = mBuilder.DataSource
            mDatabase.Text = mBuilder.InitialCatalog
            mUser.Text = mBuilder.UserID
            mPassword.Text = mBuilder.Password
        End Set
    End Property

    Private Function TestConnection() As Boolean
        Dim message As String = Nothing
        Dim ok = Torritix.AppConfig.Database.CheckDatabaseConnection(ConnectionString, message) = ConnectionStatusEnum.Success
        mStatus.Text = If(ok, "Connection succeeded", If(message, "Connection failed"))
        Return ok
    End Function
End Class

''' <summary>Changes the clinic and binaries connection strings the program uses outside test mode.</summary>
Public Class ChangeConnectionForm
    Inherits Torritix.Journal.BaseForm

    Private ReadOnly mClinic As New TextBox With {.Dock = DockStyle.Top, .ReadOnly = True}
    Private ReadOnly mBinaries As New TextBox With {.Dock = DockStyle.Top, .ReadOnly = True}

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
        AddHandler editClinic.Click, Sub() Edit(mClinic)
        AddHandler editBinaries.Click, Sub() Edit(mBinaries)
        buttons.Controls.AddRange(New Control() {cancel, ok, editBinaries, editClinic})
        Controls.Add(buttons)
        Controls.Add(mBinaries)
        Controls.Add(New Label With {.Text = "Binaries database", .Dock = DockStyle.Top, .Height = 18})
        Controls.Add(mClinic)
        Controls.Add(New Label With {.Text = "Clinic database", .Dock = DockStyle.Top, .Height = 18})
        CancelButton = cancel
        mClinic.Text = Torritix.AppConfig.Database.GetClinicConnectionString()
        mBinaries.Text = Torritix.AppConfig.Database.LoadBinariesConnectionString()
    End Sub

    Private Sub Edit(pBox As TextBox)
        Using f As New ConnectionDevExForm
            If pBox.Text <> "NotDefined" Then f.ConnectionString = pBox.Text
            If f.ShowDialog(Me) = DialogResult.OK Then pBox.Text = f.ConnectionString
        End Using
    End Sub

    Private Sub Ok_Click(sender As Object, e As EventArgs)
        Dim message As String = Nothing
        If Torritix.AppConfig.Database.CheckDatabaseConnection(mClinic.Text, message) <> ConnectionStatusEnum.Success OrElse
           Torritix.AppConfig.Database.CheckDatabaseConnection(mBinaries.Text, message) <> ConnectionStatusEnum.Success Then
            DevExpress.XtraEditors.XtraMessageBox.Show(If(message, "Connection failed"), Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Torritix.AppConfig.Database.SaveClinicConnectionString(mClinic.Text, False)
        Torritix.AppConfig.Database.SaveBinariesConnectionStringWithoutUsingIt(mBinaries.Text, False)
        ConfigureConnections.UseClinicConnectionString(mClinic.Text)
        ConfigureConnections.UseBinariesConnectionString(mBinaries.Text)
        DialogResult = DialogResult.OK
    End Sub
End Class
