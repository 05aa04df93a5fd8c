Imports System.ComponentModel
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports Torritix.Common
Imports Torritix.Common.Bll
Imports Torritix.Common.DevTypes
Imports Torritix.Common.Resources
Imports Torritix.Data
Imports Torritix.Utility

Public Class ConsentDetailsForm
    Inherits Journal.BaseForm

    Private mClientId As Integer
    Private mCustomerConsents As List(Of CustomerConsent)
    Private mConsents As New ConsentList


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    Public Sub New(pClientId As Integer)

        ' This call is required by the designer.
        InitializeComponent()
        mClientId = pClientId
    End Sub

#Region "  Private Methods  "

    Private Sub ConsentDetailsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A client Id above zero opens one customer's responses. The parameterless constructor
        ' leaves it at zero, which opens consent maintenance.
        If mClientId > 0 Then
            LoadCustomerData(mClientId)
            SuppressFormReloadOnF5 = True
        Else
            LoadDesignMode()
        End If
    End Sub

    Private Sub LoadDesignMode()
        ' Field names must match the Consent property names or the columns stay empty.
        GridColumnTitle.FieldName = "Title"
        GridColumnContent.FieldName = "Content"
        GridColumnAcceptancePrompt.FieldName = "AcceptancePrompt"
        GridColumnActive.FieldName = "Active"
        GridColumnIsUsed.FieldName = "IsUsed"

        ' The service results are copied into a ConsentList so the grid can add rows to them.
        mConsents.AddRange(ConsentService.Instance.GetConsents().ToList())
        GridControlConsents.DataSource = mConsents

        ' These columns apply only to customer responses, so they are hidden and kept out of the
        ' customization form.
        GridColumnResponseType.OptionsColumn.ShowInCustomizationForm = False
        GridColumnSigned.OptionsColumn.ShowInCustomizationForm = False
        GridColumnModified.OptionsColumn.ShowInCustomizationForm = False
        GridColumnUser.OptionsColumn.ShowInCustomizationForm = False

        GridColumnResponseType.Visible = False
        GridColumnSigned.Visible = False
        GridColumnModified.Visible = False
        GridColumnUser.Visible = False
        GridColumnIsUsed.OptionsColumn.ReadOnly = True
        GridColumnIsUsed.OptionsColumn.AllowEdit = False
        GridViewConsents.OptionsCustomization.AllowQuickHideColumns = False

        ' Non-administrators can only view consent texts. IsUsed is read-only for everyone.
        If Not User.IsSystemAdministrator Then
            BarButtonItemAdd.Visibility = BarItemVisibility.Never
            BarButtonItemDelete.Visibility = BarItemVisibility.Never
            GridColumnActive.OptionsColumn.ReadOnly = True

            GridColumnContent.OptionsColumn.ReadOnly = True
            GridColumnTitle.OptionsColumn.ReadOnly = True
            GridColumnAcceptancePrompt.OptionsColumn.ReadOnly = True
        End If

        GridViewConsents.OptionsBehavior.EditingMode = GridEditingMode.Inplace
    End Sub

    Private Sub LoadCustomerData(pClientId As Integer)
        ' Field names must match the CustomerConsent property names.
        GridColumnTitle.FieldName = "Title"
        GridColumnAcceptancePrompt.FieldName = "AcceptancePrompt"
        GridColumnContent.FieldName = "Content"
        GridColumnResponseType.FieldName = "Response"
        GridColumnSigned.FieldName = "DateSigned"
        GridColumnModified.FieldName = "DateModified"
        GridColumnUser.FieldName = "User"
        GridColumnActive.FieldName = "Active"

        ' The lookup stores the enum Key and shows its resource text Value.
        RepositoryItemLookUpEditResponseTypes.DataSource = ResourceEnumConverter.GetEnumValues(GetType(ConsentResponse))
        RepositoryItemLookUpEditResponseTypes.DisplayMember = "Value"
        RepositoryItemLookUpEditResponseTypes.ValueMember = "Key"

        RepositoryItemLookUpEditResponseSource.DataSource = ResourceEnumConverter.GetEnumValues(GetType(ConsentSource))
        RepositoryItemLookUpEditResponseSource.DisplayMember = "Value"
        RepositoryItemLookUpEditResponseSource.ValueMember = "Key"

        mCustomerConsents = ConsentService.Instance.GetCustomerConsents(pClientId)
        ' Shows every active consent, and an inactive one only if this customer signed it. The
        ' grid gets a filtered copy, but printing uses mCustomerConsents, so the report also lists
        ' inactive unsigned consents.
        GridControlConsents.DataSource = mCustomerConsents.Where(Function(consent) (consent.Active Or (Not consent.Active AndAlso consent.DateSigned IsNot Nothing))).ToList

        GridColumnTitle.OptionsColumn.ReadOnly = True
        GridColumnAcceptancePrompt.OptionsColumn.ReadOnly = True
        GridColumnContent.OptionsColumn.ReadOnly = True
        GridColumnModified.OptionsColumn.ReadOnly = True
        GridColumnUser.OptionsColumn.ReadOnly = True

        GridColumnTitle.OptionsColumn.AllowEdit = False
        GridColumnAcceptancePrompt.OptionsColumn.AllowEdit = False
        GridColumnContent.OptionsColumn.AllowEdit = False
        GridColumnModified.OptionsColumn.AllowEdit = False
        GridColumnUser.OptionsColumn.AllowEdit = False

        ' The grey marks read-only columns, in the same shade used for locked cells of used
        ' consents.
        GridColumnTitle.AppearanceCell.BackColor = Color.FromArgb(241, 241, 241)
        GridColumnAcceptancePrompt.AppearanceCell.BackColor = Color.FromArgb(241, 241, 241)
        GridColumnContent.AppearanceCell.BackColor = Color.FromArgb(241, 241, 241)
        GridColumnModified.AppearanceCell.BackColor = Color.FromArgb(241, 241, 241)
        GridColumnUser.AppearanceCell.BackColor = Color.FromArgb(241, 241, 241)

        ' Whether a consent is active is decided in the maintenance view, not per customer.
        GridColumnActive.OptionsColumn.ReadOnly = True
        GridColumnActive.OptionsColumn.AllowEdit = False

        GridColumnIsUsed.Visible = False
        GridColumnIsUsed.OptionsColumn.ShowInCustomizationForm = False

        GridViewConsents.OptionsSelection.EnableAppearanceFocusedCell = False
        GridViewConsents.OptionsCustomization.AllowQuickHideColumns = False
    End Sub

    Private Sub BarButtonItemClose_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemClose.ItemClick
        Close()
    End Sub

    Private Sub BarButtonItemPrintConsents_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemPrintConsents.ItemClick
        ' Commits a value still open in a cell so the report includes it.
        GridViewConsents.PostEditor()

        Main.ShowWaitForm(Me)
        Try
            Dim report = New Journal.Reports.ConsentDetailsReport
            If mClientId > 0 Then
                report.DataSource = mCustomerConsents
            Else
                report.DataSource = mConsents
            End If

            Dim reportJob As New Torritix.Printing.PrintJob(report, Me, Me.Text, Nothing, Nothing, 0, True, 1, True, False, False)
            reportJob.Preview()
        Finally
            ' The wait form is hidden even if building or previewing the report fails.
            Main.HideWaitForm()
        End Try
    End Sub

    ''' <summary>
    ''' The sender is the in-place LookUpEdit, not the repository item. A row without an Id has no
    ''' stored response yet, so it is inserted for this customer; otherwise only its response is
    ''' updated.
    ''' </summary>
    Private Sub RepositoryItemLookUpEditResponseTypes_EditValueChanged(sender As Object, e As EventArgs) Handles RepositoryItemLookUpEditResponseTypes.EditValueChanged
        Dim lookUp As DevExpress.XtraEditors.LookUpEdit = DirectCast(sender, DevExpress.XtraEditors.LookUpEdit)
        Dim selectedResponseType As Integer = lookUp.AsInteger(0)
        Dim row = GridViewConsents.GetRow(GridViewConsents.FocusedRowHandle)
        If row IsNot Nothing AndAlso TypeOf row Is CustomerConsent Then
            Dim clientConsent As CustomerConsent = CType(row, CustomerConsent)
            If clientConsent.Id.HasValue Then
                UpdateCustomerConsent(clientConsent.Id.Value, selectedResponseType)
            Else
                clientConsent.Response = selectedResponseType
                clientConsent.CustomerId = mClientId
                InsertCustomerConsent(clientConsent)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Integer from the lookup is converted implicitly to ConsentResponse.
    ''' </summary>
    Private Sub UpdateCustomerConsent(pClientConsentId As Integer, pResponse As ConsentResponse)
        ConsentService.Instance.UpdateCustomerConsent(pClientConsentId, pResponse)
        ' Reloading rebinds the grid to freshly fetched rows after each save, so later edits are
        ' not made against the old list.
        LoadCustomerData(mClientId)
    End Sub

    Private Sub InsertCustomerConsent(pCustomerConsent As CustomerConsent)
        ConsentService.Instance.InsertCustomerConsent(pCustomerConsent)
        LoadCustomerData(mClientId)
    End Sub

    ''' <summary>
    ''' This runs only after ValidateRow has accepted the row. An Id above zero means the consent is
    ''' already stored.
    ''' </summary>
    Private Sub GridViewConsents_RowUpdated(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowObjectEventArgs) Handles GridViewConsents.RowUpdated
        If e.Row IsNot Nothing AndAlso TypeOf e.Row Is Consent Then
            Dim updatedConsent As Consent = CType(e.Row, Consent)
            If updatedConsent.IsValid Then
                If updatedConsent.Id > 0 Then
                    ConsentService.Instance.UpdateConsent(updatedConsent)
                Else
                    ' Writing the new Id back makes the next edit of this row take the update
                    ' branch instead of inserting a second copy.
                    updatedConsent.Id = ConsentService.Instance.InsertConsent(updatedConsent)
                End If
            End If
        End If
    End Sub

    Private Sub BarButtonItemAdd_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemAdd.ItemClick
        GridViewConsents.AddNewRow()
    End Sub

    Private Sub BarButtonItemDelete_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemDelete.ItemClick
        DeleteRow()
    End Sub

    Private Sub DeleteRow()
        ' The Delete key reaches here as well as the hidden button, so the administrator check
        ' must stay.
        If Not User.IsSystemAdministrator Then Exit Sub
        Dim focusedConsent = TryCast(GridViewConsents.GetFocusedRow, Consent)
        ' Consents in use are never deleted. The record is removed from the service before the
        ' grid row, and Cancel is the default button.
        If focusedConsent IsNot Nothing AndAlso Not focusedConsent.IsUsed Then
            Dim result As DialogResult = XtraMessageBox.Show(StringsRes.DeleteItem, StringsRes.ConfirmDelete, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If result = Windows.Forms.DialogResult.OK Then
                ConsentService.Instance.DeleteConsent(focusedConsent.Id)
                GridViewConsents.DeleteRow(GridViewConsents.FocusedRowHandle)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Errors are cleared first so a field fixed since the last attempt stops showing its error.
    ''' All three text fields are required.
    ''' </summary>
    Private Sub GridViewConsents_ValidateRow(sender As Object, e As DevExpress.XtraGrid.Views.Base.ValidateRowEventArgs) Handles GridViewConsents.ValidateRow
        If e.Row IsNot Nothing AndAlso TypeOf e.Row Is Consent Then
            Dim rowConsent As Consent = CType(e.Row, Consent)
            Dim view = CType(sender, GridView)
            view.ClearColumnErrors()

            If String.IsNullOrEmpty(rowConsent.Title) Then
                e.Valid = False
                view.SetColumnError(GridColumnTitle, ErrorsRes.ValueRequired)
            End If

            If String.IsNullOrEmpty(rowConsent.AcceptancePrompt) Then
                e.Valid = False
                view.SetColumnError(GridColumnAcceptancePrompt, ErrorsRes.ValueRequired)
            End If
            If String.IsNullOrEmpty(rowConsent.Content) Then
                e.Valid = False
                view.SetColumnError(GridColumnContent, ErrorsRes.ValueRequired)
            End If
        End If
    End Sub

    ''' <summary>
    ''' NoAction suppresses the grid's own error message, so the column errors set in ValidateRow
    ''' are what the user sees.
    ''' </summary>
    Private Sub GridViewConsents_InvalidRowException(sender As Object, e As DevExpress.XtraGrid.Views.Base.InvalidRowExceptionEventArgs) Handles GridViewConsents.InvalidRowException
        e.ExceptionMode = DevExpress.XtraEditors.Controls.ExceptionMode.NoAction
    End Sub

    Private Sub GridViewConsents_InvalidValueException(sender As Object, e As DevExpress.XtraEditors.Controls.InvalidValueExceptionEventArgs) Handles GridViewConsents.InvalidValueException
        e.ExceptionMode = DevExpress.XtraEditors.Controls.ExceptionMode.NoAction
    End Sub

    ''' <summary>
    ''' A Consent that fails IsValid is removed as soon as it gets focus, so such rows do not stay
    ''' in the list.
    ''' </summary>
    Private Sub GridViewConsents_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridViewConsents.FocusedRowChanged
        Dim focusedConsent = TryCast(GridViewConsents.GetFocusedRow, Consent)
        If focusedConsent IsNot Nothing AndAlso Not focusedConsent.IsValid Then
            RemoveInvalidRow(e.FocusedRowHandle)
        End If
    End Sub

    Private Sub RemoveInvalidRow(pRowHandle As Integer)
        GridViewConsents.DeleteRow(pRowHandle)
    End Sub

    Private Sub GridControlConsents_KeyDown(sender As Object, e As KeyEventArgs) Handles GridControlConsents.KeyDown
        If e.KeyCode = Keys.Delete Then
            DeleteRow()
        End If
    End Sub

    ''' <summary>
    ''' A used consent may only have its Active flag changed. Every other column of that row refuses
    ''' to open an editor.
    ''' </summary>
    Private Sub GridViewConsents_ShowingEditor(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles GridViewConsents.ShowingEditor
        Dim focusedConsent = TryCast(GridViewConsents.GetFocusedRow, Consent)
        If (focusedConsent IsNot Nothing AndAlso focusedConsent.IsUsed) And Not GridViewConsents.FocusedColumn.FieldName = "Active" Then
            e.Cancel = True
        End If
    End Sub

    Private Sub GridViewConsents_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridViewConsents.RowCellStyle
        Dim view = TryCast(sender, GridView)

        'set BackColor of all fields in used consent record to a different color to indicate it is not editable
        If TypeOf view.GetRow(e.RowHandle) Is Consent Then
            ' This shading marks the columns that ShowingEditor locks for used consents. Keep both
            ' in step.
            If CType(view.GetRow(e.RowHandle), Consent).IsUsed And (e.Column.FieldName = "Title" Or e.Column.FieldName = "AcceptancePrompt" Or _
                                   e.Column.FieldName = "Content" Or e.Column.FieldName = "IsUsed") Then
                e.Appearance.BackColor = Color.FromArgb(241, 241, 241)
                e.Appearance.BackColor2 = Color.FromArgb(241, 241, 241)
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The grid needs IBindingList so that AddNewRow can create rows through AddNew. Sorting and
    ''' searching report False, so the members that throw are not called by binding. ListChanged is
    ''' never raised, so changes made outside the grid are not shown.
    ''' </summary>
    Friend Class ConsentList
        Inherits List(Of Consent)
        Implements IBindingList

        Public Sub New()
            MyBase.New()

        End Sub

#Region " IBindingList Interface Implementation "

        Public ReadOnly Property AllowNew() As Boolean Implements IBindingList.AllowNew
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property AllowEdit() As Boolean Implements IBindingList.AllowEdit
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property AllowRemove() As Boolean Implements IBindingList.AllowRemove
            Get
                Return True
            End Get
        End Property

        Public Event ListChanged As ListChangedEventHandler Implements IBindingList.ListChanged

        Public ReadOnly Property SupportsChangeNotification() As Boolean Implements IBindingList.SupportsChangeNotification
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property SupportsSearching() As Boolean Implements IBindingList.SupportsSearching
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property SupportsSorting() As Boolean Implements IBindingList.SupportsSorting
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property IsSorted() As Boolean Implements IBindingList.IsSorted
            Get
                Throw New NotImplementedException
            End Get
        End Property

        Public ReadOnly Property SortProperty() As PropertyDescriptor Implements IBindingList.SortProperty
            Get
                Throw New NotImplementedException
            End Get
        End Property

        Public ReadOnly Property SortDirection() As ListSortDirection Implements IBindingList.SortDirection
            Get
                Return ListSortDirection.Ascending
            End Get
        End Property

        Public Sub AddIndex(ByVal [property] As PropertyDescriptor) Implements IBindingList.AddIndex
            Throw New NotImplementedException
        End Sub

        Public Sub ApplySort(ByVal [property] As PropertyDescriptor, ByVal direction As ListSortDirection) Implements IBindingList.ApplySort
            Throw New NotImplementedException
        End Sub

        Public Sub RemoveIndex(ByVal [property] As PropertyDescriptor) Implements IBindingList.RemoveIndex
            Throw New NotImplementedException
        End Sub

        Public Sub RemoveSort() Implements IBindingList.RemoveSort
            Throw New NotImplementedException
        End Sub

        ''' <summary>
        ''' Appends an empty Consent. RowUpdated inserts it once it passes validation, because its
        ''' Id is not above zero.
        ''' </summary>
        Public Function AddNew() As Object Implements IBindingList.AddNew
            Dim newConsent As New Consent()
            MyBase.Add(newConsent)
            Return newConsent
        End Function

        Public Overloads Function Find(ByVal [property] As PropertyDescriptor, ByVal key As Object) As Integer Implements IBindingList.Find
            Throw New NotImplementedException
        End Function

#End Region

    End Class


End Class
