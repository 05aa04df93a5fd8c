' Runs the customer search window. Each time a result row gains focus, LoadDetails copies that
' row's customer and animal into read-only preview editors. A double-click on the grid or on a
' preview editor opens the matching customer or animal form. When StartSearch has supplied a
' target control, a grid double-click instead writes the chosen record into that control and
' closes the form. StartSearch therefore has to be called before the form loads for its text to
' reach the search box. The column recorded on mouse down decides which form a grid double-click
' opens, and the repository's StopSearch flag is raised on close and on refresh.
Imports Torritix.Common.Resources
Imports Torritix.Data

Partial Public Class CustomerSearch
    Inherits Torritix.Journal.BaseForm

#Region "Member variables"


#End Region

#Region "Detailed view"
    ''' <summary>
    ''' Populate the detailed form with information from the focused row
    ''' </summary>
    Private Sub LoadDetails()
        ' The result is Nothing when no row is focused or the focused row is not a
        ' CustomerSearchResult; both cases leave customer and animal unset.
        Dim result As CustomerSearchResult = TryCast(SearchResultView.GetFocusedRow(), CustomerSearchResult)
        Dim customer As CustomerViewModel = Nothing
        Dim animal As AnimalViewModel = Nothing

        If result IsNot Nothing Then
            customer = result.Customer
            animal = result.Animal
            GridContacts.DataSource = result.ContactValues
        Else
            GridContacts.DataSource = Nothing
        End If

        ' Empty view models let the same assignments below overwrite every preview editor, so
        ' values from the previously focused row never remain on screen.
        If customer Is Nothing Then customer = New CustomerViewModel
        If animal Is Nothing Then animal = New AnimalViewModel

        'Customer
        txtCustomerNo.EditValue = customer.CustomerNumber
        txtCustomerRegistered.EditValue = customer.Registered
        txtCustomerLastUpdated.EditValue = customer.Updated
        txtCustomerComment.EditValue = customer.Comment
        txtCustomerFullName.EditValue = customer.FullName
        txtCustomerVisitAddress.EditValue = customer.VisitAddress
        txtCustomerLongAddress.EditValue = customer.Address
        txtCustomerPostalCode.EditValue = customer.PostCode
        txtCustomerBirthDate.EditValue = customer.DateOfBirth
        txtCustomerPersonalIdNo.EditValue = customer.PersonalNumber
        txtCustomerOrgNumber.EditValue = customer.OrgNumber
        txtCustomerType.EditValue = customer.CustomerType
        txtCustomerProducerNumber.EditValue = customer.ProducerNumber
        txtCustomerMainSpecies.EditValue = customer.MainSpecies
        txtCustomerInactivated.EditValue = customer.IsInActive

        'Animal
        txtAnimalName.EditValue = animal.Name
        txtAnimalSpecies.EditValue = animal.Species
        txtAnimalGeneder.EditValue = animal.Gender
        txtAnimalBirth_Day.EditValue = animal.BirthDate
        txtAnimalChipNo.EditValue = animal.ChipNo
        txtAnimalID.EditValue = animal.ID
        ' An ID of 0 is shown as an empty box instead of the digit 0.
        If animal.ID = 0 Then txtAnimalID.EditValue = String.Empty
        txtAnimalBreed.EditValue = animal.Breed
        txtAnimalColor.EditValue = animal.Color
        txtAnimalSentDB.EditValue = animal.SentDate
        txtAnimalOtherRegNo.EditValue = animal.RegNumber
        txtAnimalInsuranceNo.EditValue = animal.InsuranceNumber
        txtAnimalPassportNo.EditValue = animal.Passport
        txtAnimalInsuranceCompany.EditValue = animal.InsuranceCompany
        txtAnimalConfirmDb.EditValue = animal.ConfirmDb
        txtAnimalComment.EditValue = animal.Comment
        txtAnimalInactivatedDueTo.EditValue = animal.InactivatedDueTo
        txtAnimalInactivated.EditValue = animal.IsInActive

    End Sub

    ''' <summary>
    ''' Attached to every preview editor in CustomerSearch_Load; shows the editor's text as a hint
    ''' through the shared ToolTipController and shows nothing for empty or whitespace-only text.
    ''' </summary>
    Private Sub Edit_MouseEnter(sender As Object, e As EventArgs)
        Dim tmpText = TryCast(sender, DevExpress.XtraEditors.BaseEdit)
        If tmpText IsNot Nothing Then
            If Not String.IsNullOrWhiteSpace(tmpText.Text) Then
                ToolTipController.ShowHint(tmpText.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the hint on every leave, whether or not a hint was shown.
    ''' </summary>
    Private Sub Edit_MouseLeave(sender As Object, e As EventArgs)
        ToolTipController.HideHint()
    End Sub

    ''' <summary>
    ''' Chooses the form by the editor's name prefix: editors named txtCustomer... open the focused
    ''' row's customer, and every other preview editor opens its animal; OpenCustomerForm and
    ''' OpenAnimalForm ignore IDs of 0 or less.
    ''' </summary>
    Private Sub Edit_DoubleClick(sender As Object, e As EventArgs)
        Dim editor = CType(sender, DevExpress.XtraEditors.BaseEdit)
        Dim grid = TryCast(SearchResultView.GetFocusedRow, CustomerSearchResult)
        If editor IsNot Nothing AndAlso grid IsNot Nothing Then
            If editor.Name.StartsWith("txtCustomer") Then
                OpenCustomerForm(grid.Customer.ID)
            Else
                OpenAnimalForm(grid.Animal.ID)
            End If
        End If
    End Sub
#End Region

#Region "Lifetime events"
    Private Sub CustomerSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim tmp As DevExpress.XtraEditors.BaseEdit
        ' Focus starts in the search box.
        ActiveControl = TextEditSearch

        ' Without preset text, an empty search runs at once; with text from StartSearch, the text
        ' is only placed in the search box and Search is not called here.
        If String.IsNullOrEmpty(m_SearchText) Then
            Search(String.Empty)
        Else
            TextEditSearch.Text = m_SearchText
        End If

        'Preview-settings on detailed view
        For Each tmp In Me.GetAllChildren(Of DevExpress.XtraEditors.BaseEdit)(PanelPreview)
            tmp.ReadOnly = True
            tmp.TabStop = False
            tmp.ToolTipController = Me.ToolTipController
            AddHandler tmp.MouseEnter, AddressOf Edit_MouseEnter
            AddHandler tmp.MouseLeave, AddressOf Edit_MouseLeave
            AddHandler tmp.DoubleClick, AddressOf Edit_DoubleClick

            tmp.Tag = "ReadOnly"
            ' Resetting the focused appearance keeps a focused preview editor looking the same as
            ' the others.
            tmp.Properties.AppearanceFocused.Reset()
        Next

        'Set preferred layout depending on country configuration
        Select Case Torritix.AppConfig.Settings.Enterprise.CountryCode
            Case "se" 'Sweden
                colCustomerPersonalNumber.Visible = True
                colCustomerPersonalNumber.OptionsColumn.ShowInCustomizationForm = True

                lcAnimalConfirm.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                lcAnimalSent.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                lcPersonalNumber.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always

                ' SetLayoutOrder stacks each item directly below the one before it, so the array
                ' order here becomes the top-to-bottom order of the customer fields.
                SetLayoutOrder(New DevExpress.XtraLayout.LayoutControlItem() {lcCustomerName,
                                                                      lcCustomerDob, lcCustomerAddress,
                                                                      lcCustomerVisitAddress,
                                                                     lcCustomerPostalCode, lcCustomerType,
                                                                     lcPersonalNumber,
                                                                     lcCustomerOrgNumber, lcCustomerProducerNo, lcCustomerInactivated,
                                                                     lcCustomerNo, lcCustomerRegistered,
                                                                     lcCustomerLastUpdated})
                SetLayoutOrder(New DevExpress.XtraLayout.LayoutControlItem() {lcAnimalName,
                                                                              lcAnimalSpecies,
                                                                              lcAnimalBreed,
                                                                              lcAnimalGender,
                                                                              lcAnimalColor,
                                                                              lcAnimalBirthDate,
                                                                              lcAnimalChipNo,
                                                                              lcAnimalOtherRegNo,
                                                                              lcAnimalPassport,
                                                                              lcAnimalInsurance,
                                                                              lcAnimalInsuranceNo,
                                                                              lcAnimalInactivated
                                                                              })

            ' Norway and Denmark get the same settings: the personal number is hidden in both grid
            ' and preview, and the two database date fields are shown.
            Case "no"
                colCustomerPersonalNumber.Visible = False
                colCustomerPersonalNumber.OptionsColumn.ShowInCustomizationForm = False
                lcPersonalNumber.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                lcAnimalConfirm.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                lcAnimalSent.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            Case "dk"
                colCustomerPersonalNumber.Visible = False
                colCustomerPersonalNumber.OptionsColumn.ShowInCustomizationForm = False
                lcPersonalNumber.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                lcAnimalConfirm.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                lcAnimalSent.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        End Select

    End Sub

    ''' <summary>
    ''' The first item stays where it is as the anchor. Each later item is moved directly below the
    ''' previous one and made visible; for the 13 customer items that is 12 moves, and the first
    ''' item's visibility is left unchanged.
    ''' </summary>
    Private Sub SetLayoutOrder(items() As DevExpress.XtraLayout.LayoutControlItem)
        Dim current As DevExpress.XtraLayout.LayoutControlItem = items(0)
        For i As Integer = 1 To items.Length - 1
            Dim item As DevExpress.XtraLayout.LayoutControlItem = items(i)
            item.Move(current, DevExpress.XtraLayout.Utils.InsertType.Bottom)
            current = item
            item.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Next
    End Sub

    ''' <summary>
    ''' Works in two modes. With a target control from StartSearch, the selection is written into
    ''' that control and the form closes; without one, a customer or animal form opens.
    ''' </summary>
    Private Sub SearchResultView_DoubleClick(sender As Object, e As EventArgs) Handles SearchResultView.DoubleClick
        Dim result = TryCast(SearchResultView.GetFocusedRow, CustomerSearchResult)
        If result IsNot Nothing Then
            If m_SearchControl IsNot Nothing Then
                ' Maps a Nothing tag to an empty string so the tag comparisons below cannot fail
                ' on a missing tag.
                Dim tagString = Function(pTag As Object) If(pTag Is Nothing, String.Empty, pTag.ToString)
                Dim t = m_SearchControl.GetType
                ' Exact type equality is used, so a subclass of LookUpEdit matches none of these
                ' branches and only the Close below runs.
                If t = GetType(DevExpress.XtraEditors.LookUpEdit) Then
                    Dim e1 = CType(m_SearchControl, DevExpress.XtraEditors.LookUpEdit)
                    Dim str2 As String = tagString(e1.Tag)
                    If str2 = "Customer" Then
                        ' The kind of DataSource decides the EditValue. For DataSet and unknown
                        ' sources it is the plain ID; for a ShortCustomer list it is the matching
                        ' list item.
                        If TypeOf e1.Properties.DataSource Is DataSet Then
                            e1.EditValue = result.Customer.ID
                            e1.Text = result.Customer.FullName
                        ElseIf TypeOf e1.Properties.DataSource Is List(Of TorriTixDataContext.Customer.ShortCustomer) Then
                            e1.Text = result.Customer.FullName
                            ' FirstOrDefault yields Nothing when no item's col_ID equals the
                            ' customer ID, which clears the selection.
                            e1.EditValue = DirectCast(e1.Properties.DataSource, List(Of TorriTixDataContext.Customer.ShortCustomer)).FirstOrDefault(Function(c) c.col_ID = result.Customer.ID)
                        Else
                            e1.EditValue = result.Customer.ID
                            e1.Text = result.Customer.FullName
                        End If
                    ElseIf str2 = "Animal" Then
                        If TypeOf e1.Properties.DataSource Is DataSet Then
                            e1.EditValue = result.Animal.ID
                            e1.Text = result.Animal.Name
                        ElseIf TypeOf e1.Properties.DataSource Is List(Of ShortAnimal) Then
                            ' Unlike the other branches, this one sets no Text; only the matching
                            ' ShortAnimal item, or Nothing, is assigned.
                            e1.EditValue = DirectCast(e1.Properties.DataSource, List(Of ShortAnimal)).FirstOrDefault(Function(c) c.col_ID = result.Animal.ID)
                        Else
                            e1.EditValue = result.Animal.ID
                            e1.Text = result.Animal.Name
                        End If
                    End If
                    e1.Refresh()
                    e1.Focus()
                ElseIf t = GetType(DevExpress.XtraEditors.PopupContainerEdit) Then
                    Dim e1 = CType(m_SearchControl, DevExpress.XtraEditors.PopupContainerEdit)
                    Dim str2 As String = tagString(e1.Tag)
                    ' Only an "Animal" tag is handled for PopupContainerEdit; other tags leave the
                    ' control untouched.
                    If str2 = "Animal" Then
                        e1.Text = result.Animal.Name
                        e1.EditValue = result.Animal.ID
                    End If

                ElseIf t = GetType(Torritix.Controls.MultiColumnGridLookupEditBase.SearchableGridLookUpEdit) Then
                    Dim p = CType(m_SearchControl, Torritix.Controls.MultiColumnGridLookupEditBase.SearchableGridLookUpEdit)
                    ' This control always receives the customer ID, whatever its tag.
                    p.EditValue = result.Customer.ID
                End If
                ' The form closes whenever a target control was given, even if none of the type or
                ' tag branches matched.
                Me.Close()
            Else
                Dim ClickAnimal As Boolean = False
                ' A double-click on a column whose FieldName starts with "Animal" opens the
                ' animal. Any other column, or no recorded column, opens the customer.
                If m_ClickedColumn IsNot Nothing Then ClickAnimal = m_ClickedColumn.FieldName.StartsWith("Animal")
                If ClickAnimal Then
                    OpenAnimalForm(result.Animal.ID)
                Else
                    OpenCustomerForm(result.Customer.ID)
                End If
            End If
        End If

    End Sub

    Public Sub OpenCustomerForm(ByVal id As Integer)
        ' IDs of 0 or less, such as those of empty view models, navigate nowhere.
        If (id > 0) Then
            Interop.Interfaces.NavigateToRecord(Interop.EnumFormType.CustomerForm, id)
        End If
    End Sub

    Public Sub OpenAnimalForm(ByVal id As Integer)
        If (id > 0) Then
            Interop.Interfaces.NavigateToRecord(Interop.EnumFormType.AnimalForm, id)
        End If
    End Sub

#Region "Trigger search filtering"
    ''' <summary>
    ''' Start search process from other forms. Use this method instead of "search"
    ''' </summary>
    ''' <param name="pSearch">Search text to filter</param>
    ''' <param name="pControl">Search filtering can be applied on a DevExpress Controls throug their tag values</param>
    Public Sub StartSearch(ByVal pSearch As String, ByVal pControl As Control)
        ' Only stores the values. The text is applied in CustomerSearch_Load, and the control is
        ' used on a grid double-click.
        m_SearchControl = pControl
        m_SearchText = pSearch
    End Sub

#End Region

#End Region

    Private Sub CustomerSearch_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Raises the stop flag on the repository so a search still running does not continue after
        ' the form is gone.
        m_CustomerSearch.StopSearch = True
    End Sub

    Private Sub SearchResultView_FocusedRowObjectChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowObjectChangedEventArgs) Handles SearchResultView.FocusedRowObjectChanged
        LoadDetails()
    End Sub


    Private Sub btnRefresh_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnRefresh.ItemClick
        ' The old repository is told to stop and is replaced by a new instance, which then serves
        ' a fresh search of the current box text.
        m_CustomerSearch.StopSearch = True
        m_CustomerSearch = New CustomerSearchRepository
        Search(TextEditSearch.Text)
    End Sub

    Private Sub SearchResultView_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles SearchResultView.MouseDown
        ' The hit column is Nothing when the press lands outside any column, which makes the
        ' following double-click open the customer form.
        Dim hti = DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView).CalcHitInfo(e.Location)
        m_ClickedColumn = hti.Column
    End Sub


    Private Sub btnPrint_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnPrint.ItemClick
        Dim printer As New Printing.PrintJob(Me.GridControlSearchResults, Me, Me.Text, Nothing, Nothing, True, 1, True)
        ' Opens a print preview of the results grid.
        printer.Preview()
    End Sub

    ''' <summary>
    ''' Depth-first walk with an explicit stack. It yields every descendant of type T at any depth,
    ''' but not the root itself; a matching container is both yielded and searched further. Siblings
    ''' are yielded in collection order, but their subtrees are visited last-pushed first.
    ''' </summary>
    Private Iterator Function GetAllChildren(Of T As Control)(root As Control) As IEnumerable(Of T)
        Dim stack As New Stack(Of Control)
        stack.Push(root)
        While stack.Any()
            Dim current As Control = stack.Pop()
            For Each child As Control In current.Controls
                stack.Push(child)
                If TypeOf child Is T Then
                    Yield DirectCast(child, T)
                End If
            Next
        End While
    End Function
End Class
