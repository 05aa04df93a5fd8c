' Lets the user view, edit and delete stored connection strings for the clinic and binaries
' databases, each list shown in its own grid and tied to an application version. Load binds each
' grid through its binding source to the list from
' TestModeConnection.GetConnectionStringsForDatabase. Edits typed into a cell are saved on
' RowUpdated, while the cell's button opens a connection dialog and saves what it returns. After
' each successful save, ApplyChangesIfCurrentlyRunningVersion switches the live connection when
' the row's major and minor version match the running assembly. The Delete key removes the focused
' row after confirmation and reloads that list from storage.
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports Torritix.AppConfig.Enums
Imports Torritix.Common.Bll
Imports Torritix.Common.DevTypes
Imports Torritix.Common.SqlSmo
Public Class TestModeConnectionForm : Inherits BaseForm : Implements IPVForm
    Public Event ConnectionsChanged As EventHandler

    Private m_IsDesignMode As Boolean = False
    Public Sub New()
        InitializeComponent()
        ' True only while the form is hosted by the Windows Forms designer, where runtime data
        ' access should not run.
        m_IsDesignMode = LicenseManager.UsageMode = LicenseUsageMode.Designtime
    End Sub

    ''' <summary>
    ''' Both grids show each TestModeConnection through the Key and ConnectionString properties.
    ''' Each grid is bound to a binding source, so the edit and delete handlers can read the focused
    ''' row from bsClinic or bsBinaries. Calling this again reloads both lists from storage.
    ''' </summary>
    Public Sub InitBindings()
        colClinicValueName.FieldName = "Key"
        colClinicValue.FieldName = "ConnectionString"
        bsClinic.DataSource = TestModeConnection.GetConnectionStringsForDatabase(DatabaseEnum.Clinic)
        ClinicDatabaseGridControl.DataSource = bsClinic

        colBinariesValueName.FieldName = "Key"
        colBinariesValue.FieldName = "ConnectionString"
        bsBinaries.DataSource = TestModeConnection.GetConnectionStringsForDatabase(DatabaseEnum.Binaries)
        BinariesDatabaseGridControl.DataSource = bsBinaries
    End Sub

    Private Sub TestModeConnectionForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Runs on every close, whether from the Close button or the window frame.
        If Main IsNot Nothing Then
            Main.LicenseCheckAndProgramModus(True)
        End If
    End Sub

    Private Sub TestModeConnectionForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitBindings()
    End Sub

    Private Sub CloseSimpleButton_Click(sender As Object, e As EventArgs) Handles CloseSimpleButton.Click
        Me.Close()
    End Sub

    Private Sub EditNormalConnectionsSimpleButton_Click(sender As Object, e As EventArgs) Handles EditNormalConnectionsSimpleButton.Click
        ' Opens modally with this form as owner, so this form stays blocked until that dialog
        ' closes.
        Dim loConnectionForm As New ChangeConnectionForm
        loConnectionForm.ShowDialog(Me)
    End Sub

    Public Sub CloseForm() Implements IPVForm.CloseForm

    End Sub

    Public Sub FormValue(ByRef pValues() As Object, Optional pSetValue As Boolean = True) Implements IPVForm.FormValue

    End Sub

    Public Function GetID() As Long Implements IPVForm.GetID
        ' Nothing converts to 0 for a Long, so callers always get 0.
        Return Nothing
    End Function

    Public Sub GotoRec(pId As Long) Implements IPVForm.GotoRec

    End Sub

    Public Sub Requery() Implements IPVForm.Requery

    End Sub

    Public Sub SaveRec() Implements IPVForm.SaveRec

    End Sub

    Private Sub ClinicDatabaseGridView_CustomColumnSort(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnSortEventArgs) Handles ClinicDatabaseGridView.CustomColumnSort
        ' Both row indexes refer to the underlying list, not to visible positions, so the rows are
        ' read from the data source itself.
        Dim loFirstRowConnection As TestModeConnection = TryCast(bsClinic.DataSource, IEnumerable(Of TestModeConnection)).ElementAtOrDefault(e.ListSourceRowIndex1)
        Dim loSecondRowConnection As TestModeConnection = TryCast(bsClinic.DataSource, IEnumerable(Of TestModeConnection)).ElementAtOrDefault(e.ListSourceRowIndex2)
        e.Handled = True
        ' Ignores which column was clicked and reverses CompareTo. If CompareTo returns 1 for rows
        ' A and B, the result is -1, so A sorts before B.
        e.Result = loFirstRowConnection.CompareTo(loSecondRowConnection) * -1
    End Sub

    Private Sub BinariesDatabaseGridView_CustomColumnSort(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnSortEventArgs) Handles BinariesDatabaseGridView.CustomColumnSort
        Dim loFirstRowConnection As TestModeConnection = TryCast(bsBinaries.DataSource, IEnumerable(Of TestModeConnection)).ElementAtOrDefault(e.ListSourceRowIndex1)
        Dim loSecondRowConnection As TestModeConnection = TryCast(bsBinaries.DataSource, IEnumerable(Of TestModeConnection)).ElementAtOrDefault(e.ListSourceRowIndex2)
        e.Handled = True
        e.Result = loFirstRowConnection.CompareTo(loSecondRowConnection) * -1
    End Sub

    ''' <summary>
    ''' One handler serves both grids, because a saved row carries its own database. Exceptions from
    ''' Save or from switching the live connection are reported instead of escaping the grid.
    ''' </summary>
    Private Sub DatabaseGridView_RowUpdated(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowObjectEventArgs) Handles ClinicDatabaseGridView.RowUpdated, BinariesDatabaseGridView.RowUpdated
        Dim testMode As TestModeConnection = CType(e.Row, TestModeConnection)

        Try
            If Not testMode.Save() Then
                XtraMessageBox.Show("There was an error saving the connection string.")
            Else
                ' Only a successful save may change the running connection.
                ApplyChangesIfCurrentlyRunningVersion(testMode)
            End If
        Catch ex As Exception
            ExceptionHandler.ShowMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Attached to the active cell editor at run time by ClinicDatabaseGridView_ShownEditor, not
    ''' through a Handles clause.
    ''' </summary>
    Private Sub ClinicConnectionStringRepositoryItemButtonEdit_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs)
        Dim loConnectionForm As New ConnectionDevExForm
        Dim loCurrentItem As TestModeConnection = CType(bsClinic.Current, TestModeConnection)

        'If they are modifying an existing connection string...default what is there.
        If loCurrentItem IsNot Nothing AndAlso Not String.IsNullOrEmpty(loCurrentItem.ConnectionString) Then
            loConnectionForm.ConnectionString = loCurrentItem.ConnectionString
        End If

        ' With no current row (the button of an empty list's new-item row) no dialog opens: no
        ' row would take its string.
        If loCurrentItem IsNot Nothing AndAlso loConnectionForm.ShowDialog(Me) = DialogResult.OK Then
            loCurrentItem.ConnectionString = loConnectionForm.ConnectionString

            ' If the save fails, the new string still stays on the row object until the list is
            ' reloaded.
            If Not loCurrentItem.Save Then
                XtraMessageBox.Show("There was an error saving the connection string.")
            Else
                ApplyChangesIfCurrentlyRunningVersion(loCurrentItem)
            End If

            ' RefreshData redraws the grid from the binding source. RefreshRow then updates the
            ' focused row, whose property was changed directly on the object.
            ClinicDatabaseGridView.RefreshData()
            ClinicDatabaseGridView.RefreshRow(ClinicDatabaseGridView.FocusedRowHandle)
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the clinic handler for the binaries grid and is wired up by
    ''' BinariesDatabaseGridView_ShownEditor.
    ''' </summary>
    Private Sub BinariesConnectionStringRepositoryItemButtonEdit_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs)
        Dim loConnectionForm As New ConnectionDevExForm
        Dim loCurrentItem As TestModeConnection = CType(bsBinaries.Current, TestModeConnection)

        'If they are modifying an existing connection string...default what is there.
        If loCurrentItem IsNot Nothing AndAlso Not String.IsNullOrEmpty(loCurrentItem.ConnectionString) Then
            loConnectionForm.ConnectionString = loCurrentItem.ConnectionString
        End If

        If loCurrentItem IsNot Nothing AndAlso loConnectionForm.ShowDialog(Me) = DialogResult.OK Then
            loCurrentItem.ConnectionString = loConnectionForm.ConnectionString

            If Not loCurrentItem.Save Then
                XtraMessageBox.Show("There was an error saving the connection string.")
            Else
                ApplyChangesIfCurrentlyRunningVersion(loCurrentItem)
            End If
            BinariesDatabaseGridView.RefreshData()
            BinariesDatabaseGridView.RefreshRow(BinariesDatabaseGridView.FocusedRowHandle)
        End If
    End Sub

    Private Sub ApplyChangesIfCurrentlyRunningVersion(pTestModeConnection As TestModeConnection)
        If pTestModeConnection.Version IsNot Nothing AndAlso pTestModeConnection.Database.HasValue Then
            Dim loCurrentVersion As Version = My.Application.Info.Version

            If loCurrentVersion.Major = pTestModeConnection.Version.Major AndAlso _
                loCurrentVersion.Minor = pTestModeConnection.Version.Minor Then

                If pTestModeConnection.Database = Torritix.Common.DevTypes.Database.Clinic Then
                    ' Only a clinic change refreshes the version data shown on the owning Main
                    ' form. If this form was opened without that owner, the refresh is skipped.
                    ConfigureConnections.UseClinicConnectionString(pTestModeConnection.ConnectionString)
                    If TypeOf Owner Is Main Then
                        CType(Owner, Main).DisplayVersionData()
                    End If
                ElseIf pTestModeConnection.Database = Torritix.Common.DevTypes.Database.Binaries Then
                    ConfigureConnections.UseBinariesConnectionString(pTestModeConnection.ConnectionString)
                End If
            End If
        End If

    End Sub

    Private Sub ClinicDatabaseGridView_ShownEditor(sender As Object, e As EventArgs) Handles ClinicDatabaseGridView.ShownEditor
        If TypeOf ClinicDatabaseGridView.ActiveEditor Is DevExpress.XtraEditors.ButtonEdit Then
            Dim loEdit As DevExpress.XtraEditors.ButtonEdit = CType(ClinicDatabaseGridView.ActiveEditor, DevExpress.XtraEditors.ButtonEdit)
            ' Removing the handler before adding it keeps exactly one subscription on the editor.
            ' Otherwise showing the same editor again would stack handlers, and one click would
            ' open the dialog several times. RemoveHandler does nothing when no handler is
            ' attached.
            RemoveHandler loEdit.ButtonClick, AddressOf ClinicConnectionStringRepositoryItemButtonEdit_ButtonClick
            AddHandler loEdit.ButtonClick, AddressOf ClinicConnectionStringRepositoryItemButtonEdit_ButtonClick
        End If
    End Sub
    Private Sub BinariesDatabaseGridView_ShownEditor(sender As Object, e As EventArgs) Handles BinariesDatabaseGridView.ShownEditor
        If TypeOf BinariesDatabaseGridView.ActiveEditor Is DevExpress.XtraEditors.ButtonEdit Then
            Dim loEdit As DevExpress.XtraEditors.ButtonEdit = CType(BinariesDatabaseGridView.ActiveEditor, DevExpress.XtraEditors.ButtonEdit)
            RemoveHandler loEdit.ButtonClick, AddressOf BinariesConnectionStringRepositoryItemButtonEdit_ButtonClick
            AddHandler loEdit.ButtonClick, AddressOf BinariesConnectionStringRepositoryItemButtonEdit_ButtonClick
        End If
    End Sub


    Private Sub ClinicDatabaseGridControl_KeyDown(sender As Object, e As KeyEventArgs) Handles ClinicDatabaseGridControl.KeyDown
        ' Only a row with a non-empty Key can be deleted, which leaves out an empty new-item row.
        ' The confirmation defaults to No.
        If e.KeyCode = Keys.Delete Then
            Dim loItemToDelete As TestModeConnection = CType(bsClinic.Current, TestModeConnection)
            If loItemToDelete IsNot Nothing AndAlso Not String.IsNullOrEmpty(loItemToDelete.Key) Then
                If XtraMessageBox.Show("Are you sure you want to delete the " & loItemToDelete.Key & "?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    If loItemToDelete.Delete = True Then
                        ' Reloads the whole list from storage instead of removing the row locally,
                        ' so the grid shows what was actually kept.
                        bsClinic.DataSource = TestModeConnection.GetConnectionStringsForDatabase(DatabaseEnum.Clinic)
                    Else
                        XtraMessageBox.Show("Failed to delete the connection string.")
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub BinariesDatabaseGridControl_KeyDown(sender As Object, e As KeyEventArgs) Handles BinariesDatabaseGridControl.KeyDown
        If e.KeyCode = Keys.Delete Then
            Dim loItemToDelete As TestModeConnection = CType(bsBinaries.Current, TestModeConnection)
            If loItemToDelete IsNot Nothing AndAlso Not String.IsNullOrEmpty(loItemToDelete.Key) Then
                If XtraMessageBox.Show("Are you sure you want to delete the " & loItemToDelete.Key & "?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    If loItemToDelete.Delete = True Then
                        ' Reloads the binaries list from storage after a successful delete, as the
                        ' clinic handler does.
                        bsBinaries.DataSource = TestModeConnection.GetConnectionStringsForDatabase(DatabaseEnum.Binaries)
                    Else
                        XtraMessageBox.Show("Failed to delete the connection string.")
                    End If
                End If
            End If
        End If
    End Sub

    Public Function GetClinicConnectionStringForCurrentVersion() As String
        Return GetConnectionStringForCurrentVersion(DatabaseEnum.Clinic)
    End Function

    Public Function GetBinariesConnectionStringForCurrentVersion() As String
        Return GetConnectionStringForCurrentVersion(DatabaseEnum.Binaries)
    End Function

    ''' <summary>
    ''' Returns the first row, in the order the list is loaded, whose major and minor version match
    ''' the running assembly. Rows without a version are skipped. If the application is 5.2.x and
    ''' the rows are 5.1 and 5.2, the 5.2 string is returned.
    ''' </summary>
    Public Function GetConnectionStringForCurrentVersion(pDatabase As DatabaseEnum) As String
        Dim loCurrentVersion As Version = My.Application.Info.Version
        For Each loConnection As TestModeConnection In TestModeConnection.GetConnectionStringsForDatabase(pDatabase)
            If loConnection.Version IsNot Nothing AndAlso
                loConnection.Version.Major = loCurrentVersion.Major AndAlso
                loConnection.Version.Minor = loCurrentVersion.Minor Then
                Return loConnection.ConnectionString
            End If
        Next

        ' No row matches the running version, or the list is empty.
        Return Nothing
    End Function

End Class
