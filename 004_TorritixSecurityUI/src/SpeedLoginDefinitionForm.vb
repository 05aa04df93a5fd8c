Imports Torritix.Common.Bll
Imports Torritix.Data
Imports DevEx = DevExpress.XtraEditors
Public Class SpeedLoginDefinitionForm
    Private m_Context As TorriTixDataContext
    Private m_CurrentSpeedLoginCode As String

    ''' <summary>
    ''' Fecha 11/06/2025
    ''' </summary>
    Private Sub SpeedLoginDefinitionForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        BindControls()
    End Sub

    ''' <summary>
    ''' Fecha 11/06/2025
    ''' </summary>
    Private Sub BindControls()
        ' All lookups and the user rows share this one context, so a single SubmitChanges saves
        ' every change.
        m_Context = New TorriTixDataContext()
        bsAccountClient.DataSource = m_Context.tbl_AccountClients
        bsDepartment.DataSource = m_Context.tbl_Departments
        ' The query is limited to the signed-in user's rows, and they stay tracked by m_Context,
        ' so grid edits are saved by SubmitChanges.
        bsUserAccountClient.DataSource = From u In m_Context.tbl_UserAccountClients _
                    Where u.col_RefUserID = User.UserId

    End Sub

    ''' <summary>
    ''' Fecha 11/06/2025 Guardar cambios del context en la base de datos
    ''' </summary>
    Private Sub BarButtonItemSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemSave.ItemClick
        Me.Validate()
        ' CloseEditor pushes the value still in the cell editor into the row; without it the last
        ' typed code is not saved.
        GridViewUserAccountClient.CloseEditor()
        Try
            m_Context.SubmitChanges()
        Catch ex As Common.Bll.ValidationException
            DevEx.XtraMessageBox.Show(ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fecha 11/06/2025
    ''' Al actualizar la fila, guarda automáticamente los cambios en la base de datos.
    ''' </summary>
    Private Sub GridViewUserAccountClient_RowUpdated(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowObjectEventArgs) Handles GridViewUserAccountClient.RowUpdated
        Me.Validate()
        GridViewUserAccountClient.CloseEditor()
        Try
            m_Context.SubmitChanges()
        Catch ex As Common.Bll.ValidationException
            DevEx.XtraMessageBox.Show(ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fecha 11/06/2025 Controla el cambio de vista enfocada en el grid de cuentas del usuario.
    ''' </summary>
    Private Sub GridControlUserAccountClient_FocusedViewChanged(sender As Object, e As DevExpress.XtraGrid.ViewFocusEventArgs) Handles GridControlUserAccountClient.FocusedViewChanged
        Me.Validate()
        If e.PreviousView IsNot Nothing Then
            e.PreviousView.CloseEditor()
            ' Posting the row before focus leaves the view raises RowUpdated, which saves it.
            e.PreviousView.UpdateCurrentRow()
        End If
    End Sub

    ' Este evento se dispara cuando el control entra en foco; si el código de acceso rápido está vacío, propone el identificador del usuario.
    Private Sub RepositoryItemTextEditSpeedLogin_Enter(sender As Object, e As EventArgs) Handles RepositoryItemTextEditSpeedLogin.Enter
        Dim ctrl = CType(sender, DevEx.TextEdit)
        ' The user's id is proposed only for an empty code, so an existing code is never
        ' overwritten.
        If ctrl.Text = String.Empty Then
            ctrl.Text = User.UserId.ToString()
        End If
    End Sub
End Class
