' Maintains addresses: a grid lists them, editors show the focused one, and two detail grids show
' its contacts and its contact log. Load wires a RootAdapter over the address grid with both
' detail adapters, binds the detail columns to view properties and fills the list. Focusing a row
' copies that AddressView into the editors and makes it m_CurrentModel. Saving copies the editors
' back into the model before the repository stores it. Typing in the search box runs an
' AddressSearch whose completion callback hands the result to the UI thread. New, Save, Delete,
' GetID and the log double-click all act on m_CurrentModel.
Imports CommonJournalGui
Imports Torritix.Journal
Imports Torritix.Common
Imports Torritix.Common.Bll
Imports Torritix.Common.Resources
Imports CommonRes
Imports Torritix.Utility
Imports DevExpress.XtraGrid.Columns
Imports System.ComponentModel
Imports Torritix.Data
Imports DevExpress.Data
Public Class AddressForm
    Implements IPVForm

    Private m_AddressRepository As New AddressRepository
    ''' <summary>
    ''' The finder is built over the same repository instance that the root adapter uses.
    ''' </summary>
    Private m_Finder As New AddressSearch(m_AddressRepository)
    ''' <summary>
    ''' The address being edited. It stays Nothing until a row is focused or New is pressed, so each
    ''' method that uses it checks for Nothing first.
    ''' </summary>
    Private m_CurrentModel As AddressView
    Private WithEvents m_ContactType As New TorriTixLookUpEditController
    Private WithEvents m_ZipCodeLookUpEditController As New TorriTixLookUpEditController
    Private WithEvents m_ContactLogHelper As TorriTixXtraGridHelper

    Private m_AddressAdapter As RootAdapter(Of AddressView)

    Private Sub AddressForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'Init Specialcontrols
        m_ContactLogHelper = New TorriTixXtraGridHelper(gridContactLog, gvContactLog)

        'Init Adapter
        m_AddressAdapter = New RootAdapter(Of AddressView)(gvAddress, m_AddressRepository)
        ' Contacts are fetched from the repository only while the model's Contacts list is empty,
        ' and the fetched list is stored on the model. Later loads reuse it, so unsaved contact
        ' edits stay with the model. An address with zero contacts is fetched again on each load.
        m_AddressAdapter.AddDetail(New DetailAdapter(Of AddressView, ContactView)(gvContactTypes, Function(m) New AddressContactRepository(m),
                                                                                  Function(model, repository)
                                                                                      If model.Contacts.Count = 0 Then model.Contacts = repository.FindAll
                                                                                      Return model.Contacts
                                                                                  End Function))
        ' The contact log is read from the repository on every load, with no caching on the model.
        Dim vContactLogDetail As New DetailAdapter(Of AddressView, ContactLogView)(gvContactLog, Function(m) New AddressContactLogRepository(m), Function(model, repository) repository.FindAll)
        m_AddressAdapter.AddDetail(vContactLogDetail)

        'Init searchComboBox
        SetPostalCodeLookUpProperties()

        'Init mapping GridView
        col_ContactTypeID.FieldName = MemberInfo.GetPropertyName(Function(c As ContactView) c.ContactTypeID)
        ' Field names come from lambdas rather than literals, so renaming a ContactView property
        ' keeps the column bound or fails at compile time.
        col_ContactValue.FieldName = MemberInfo.GetPropertyName(Function(c As ContactView) c.Value)
        col_Comment.FieldName = MemberInfo.GetPropertyName(Function(c As ContactView) c.Comment)
        col_IsDefaultContactValue.FieldName = MemberInfo.GetPropertyName(Function(c As ContactView) c.DefaultValue)
        col_IsUsingSms.FieldName = MemberInfo.GetPropertyName(Function(c As ContactView) c.UseSMS)

        'Setup columnMapping for contactCombobox
        m_ContactType.Init(riContactTyp, TorriTixLookupEditType.ContactType, Nothing, True, False, True, Nothing, Nothing, False)

        colContactLogDate.FieldName = MemberInfo.GetPropertyName(Function(c As ContactLogView) c.DateCreated)
        colContactLogType.FieldName = MemberInfo.GetPropertyName(Function(c As ContactLogView) c.ContactType)
        colContactLogValue.FieldName = MemberInfo.GetPropertyName(Function(c As ContactLogView) c.Value)
        colContactLogSubject.FieldName = MemberInfo.GetPropertyName(Function(c As ContactLogView) c.Subject)
        colContactLogText.FieldName = MemberInfo.GetPropertyName(Function(c As ContactLogView) c.Text)

        ' Bind GridControl
        AddressList = m_AddressRepository.FindAll
        ' The log grid is only for viewing; entries are opened through the double-click handler
        ' instead.
        gvContactLog.OptionsBehavior.ReadOnly = True
    End Sub

    'Properties
    Private Property AddressList() As List(Of AddressView)
        Get
            ' Yields Nothing if the grid's DataSource is anything other than a List(Of
            ' AddressView).
            Return TryCast(gridAddress.DataSource, List(Of AddressView))
        End Get
        Set(value As List(Of AddressView))
            gridAddress.DataSource = value
        End Set
    End Property

    'Methods
    Private Sub TextEditSearch_EditValueChanged(sender As Object, e As EventArgs) Handles TextEditSearch.EditValueChanged
        ' A search starts on every change of the text, not only on Enter.
        Search(TextEditSearch.Text)
    End Sub

    Private Sub Search(ByVal pValue As String)
        'Do search
        m_Finder.OnCompleted = Sub()
                                   ' BeginInvoke needs a live window handle, so a search that
                                   ' finishes after the form closed, or before its handle exists,
                                   ' is dropped.
                                   If Not Me.IsDisposed AndAlso Me.IsHandleCreated Then
                                       Me.BeginInvoke(Sub()
                                                          ' A stopped search may still complete. Its result is
                                                          ' ignored so it cannot overwrite the list.
                                                          If Not m_Finder.SearchWasStopped Then
                                                              AddressList = m_Finder.Result
                                                              txtResults.Caption = String.Format(GlossaryRes.CustomerSearchResultCount, m_Finder.Result.Count)
                                                          End If
                                                      End Sub)
                                   End If
                               End Sub
        ' The callback is assigned before the search starts, so it is already in place when the
        ' search completes.
        m_Finder.StartSearch(pValue)
    End Sub

    Private Sub gvAddress_FocusedRowObjectChanged(sender As System.Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowObjectChangedEventArgs) Handles gvAddress.FocusedRowObjectChanged
        ' GetFocusedRow may return Nothing, for example when the grid is empty, and the TryCast
        ' then leaves vModel Nothing.
        Dim vModel = TryCast(gvAddress.GetFocusedRow, AddressView)

        If vModel IsNot Nothing Then
            LoadModel(vModel)
        End If
    End Sub

    ''' <summary>
    ''' Only overwrites the editors and the current model. Nothing is saved or copied back here.
    ''' </summary>
    Private Sub LoadModel(ByVal vModel As AddressView)
        m_CurrentModel = vModel
        txtName.EditValue = vModel.Name
        txtComment.EditValue = vModel.Comment
        txtAddress.EditValue = vModel.VisitAddress
        SearchableGridLookUpEditPostalCode.EditValue = vModel.ZipCodeID
        txtInactive.EditValue = vModel.Inactive
    End Sub


    ''' <summary>
    ''' Empty editors become defaults: "" for the text fields, 0 for Inactive and Nothing for the
    ''' zip code.
    ''' </summary>
    Private Sub UpdateModel()

        If m_CurrentModel IsNot Nothing Then
            m_CurrentModel.Name = txtName.AsString("")
            m_CurrentModel.Comment = txtComment.AsString("")
            m_CurrentModel.VisitAddress = txtAddress.AsString("")
            m_CurrentModel.ZipCodeID = SearchableGridLookUpEditPostalCode.AsNullableInteger
            m_CurrentModel.Inactive = txtInactive.AsInteger(0)

        End If
    End Sub

    Private Sub AddNew()
        m_CurrentModel = New AddressView()
        ' ID 0 marks an address that has not been stored yet, which GetID reports as well.
        m_CurrentModel.ID = 0
        LoadModel(m_CurrentModel)

        ' Registering the new model with the adapter makes it part of the edited data.
        m_AddressAdapter.Add(m_CurrentModel)
    End Sub

    ''' <summary>
    ''' pFromSaveButton is True only from the toolbar. SaveRec passes False, so there a
    ''' ContactDuplicateException is swallowed without a message.
    ''' </summary>
    Private Sub Save(Optional ByVal pFromSaveButton As Boolean = False)
        Try
            If m_CurrentModel IsNot Nothing Then
                UpdateModel()
                m_AddressRepository.Save(m_CurrentModel)
            End If
        Catch ex As ContactDuplicateException
            'Push message only when the user press the save button.
            If pFromSaveButton Then ShowError(ex.Message)
        Catch ex As Exception
            ' Any other failure is shown to the user whatever triggered the save.
            ShowError(ex.Message)
        End Try
        
    End Sub

    Private Sub Delete()
        If m_CurrentModel IsNot Nothing Then
            If ShowConfirm(My.Resources.MessageDeleteAddress) Then
                m_AddressRepository.Delete(m_CurrentModel)
                ' Searching with an empty term reloads the list after the delete. m_CurrentModel
                ' still refers to the deleted address.
                Search("")
            End If
        End If

    End Sub

    Private Sub SetPostalCodeLookUpProperties()

        ' Init ZipCodeSearchableComboBox
        Using dc As New TorriTixDataContext
            ' Zip codes are ordered by col_ZipCode, while the popup shows the col_ZipCodeCity
            ' field.
            bsPostalCode.DataSource = From z In dc.tbl_ZipCodes Order By z.col_ZipCode
        End Using

        SearchableGridLookUpEditPostalCode.Properties.View.Columns.Clear()
        SearchableGridLookUpEditPostalCode.Properties.BeginUpdate()
        Try
            Dim cZipCode As GridColumn = SearchableGridLookUpEditPostalCode.Properties.View.Columns.AddField("col_ZipCodeCity")
            cZipCode.VisibleIndex = 0
            cZipCode.Width = 150
            cZipCode.Caption = GlossaryRes.ZipCode
            ' Custom sort mode lets the grid hand ordering of this column to a custom comparison
            ' instead of the plain value order.
            cZipCode.SortMode = DevExpress.XtraGrid.ColumnSortMode.Custom
            cZipCode.SortOrder = ColumnSortOrder.Ascending

            With SearchableGridLookUpEditPostalCode
                ' The popup is as wide as the editor minus a scrollbar width, and 200 pixels tall.
                .Properties.PopupFormSize = New Size(SearchableGridLookUpEditPostalCode.Width - SystemInformation.VerticalScrollBarWidth, 200)
                .Properties.ShowFooter = False
            End With
        Finally
            ' EndUpdate sits in Finally so the editor leaves update mode even if column setup
            ' throws.
            SearchableGridLookUpEditPostalCode.Properties.EndUpdate()
        End Try


    End Sub


#Region "Handlers"
    Private Sub barNew_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barNew.ItemClick
        AddNew()
    End Sub
    Private Sub barSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' True lets duplicate-contact errors reach the user.
        Save(True)
    End Sub
    Private Sub barDelete_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barDelete.ItemClick
        Delete()
    End Sub
    Private Sub m_ContactLogHelper_DoubleClick(sender As Object, rowHandle As Integer, column As GridColumn) Handles m_ContactLogHelper.DoubleClick
        Dim vModel = TryCast(gvContactLog.GetFocusedRow, ContactLogView)

        If m_CurrentModel IsNot Nothing And vModel IsNot Nothing Then
            ' The dialog gets both the address ID and the log entry ID, plus the address name.
            ContactLogDialog.Show(Me, m_CurrentModel.ID, vModel.ID, m_CurrentModel.Name)
        End If
    End Sub

#End Region

#Region "IPVForm Interface"

    ''' <summary>
    ''' The form keeps no cached query for the host to refresh.
    ''' </summary>
    Public Sub Requery() Implements IPVForm.Requery
        'Nothing to requery
    End Sub

    Public Sub CloseForm() Implements IPVForm.CloseForm
        Me.Close()
    End Sub

    Public Sub GotoRec(pId As Long) Implements IPVForm.GotoRec

    End Sub

    Public Sub SaveRec() Implements IPVForm.SaveRec
        ' A host-driven save passes no flag, so duplicate-contact errors stay silent.
        Save()
    End Sub

    Public Function GetID() As Long Implements IPVForm.GetID
        If m_CurrentModel IsNot Nothing Then
            Return m_CurrentModel.ID
        Else
            ' 0 means no address is selected, the same value a new unsaved address carries.
            Return 0
        End If

    End Function

    Public Sub FormValue(ByRef pValues() As Object, Optional pSetValue As Boolean = True) Implements IPVForm.FormValue

    End Sub
#End Region
End Class
