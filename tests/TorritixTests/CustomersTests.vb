Imports System.Reflection
Imports System.Windows.Forms
Imports TorriTix.Data
Imports Torritix.Customers
Imports Xunit

''' <summary>
''' The customer and animal screens (002) against the seeded clinic database, signed in as admin. Each test writes its
''' own customers (names starting "Zq") and removes them again.
''' </summary>
Public Class CustomersTests
    Implements IDisposable

    ''' <summary>
    ''' Ids of every row this test created in tbl_Customer, including addresses, which the address
    ''' tests show are stored there too. Dispose deletes these rows and their dependent rows.
    ''' </summary>
    Private ReadOnly m_Ids As New List(Of Integer)

    ''' <summary>
    ''' xUnit creates a new instance for each test, so this sign-in as user 1 runs before every test
    ''' and Dispose runs after it. Layouts is only assigned when it is Nothing, so an existing
    ''' object is kept.
    ''' </summary>
    Public Sub New()
        JournalTests.UseStandIn()
        Torritix.Security.User.SignIn(1, "admin", "Administrator", 1, "Torritix Djurklinik AB", 1, "Smådjur", 1, "Torritix Djurklinik")
        If Torritix.Security.User.Layouts Is Nothing Then Torritix.Security.User.Layouts = New Torritix.Security.UserLayouts
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' For each id the dependent rows go first: owner changes, animals, contacts and the
        ' contact log, then the customer row itself. Owner changes are matched on either owner
        ' column, so a move between two test customers is removed with whichever of them comes
        ' first.
        Using db As New TorriTixDataContext
            For Each id In m_Ids
                db.ExecuteCommand("DELETE FROM tbl_AnimalOwnerChange WHERE col_NewOwnerID = {0} OR col_PreviousOwnerID = {0}", id)
                db.ExecuteCommand("DELETE FROM tbl_Animal WHERE col_CustomerID = {0}", id)
                db.ExecuteCommand("DELETE FROM tbl_ContactCustomer WHERE col_CustomerID = {0}", id)
                db.ExecuteCommand("DELETE FROM tbl_CustomerContactLog WHERE col_CustomerID = {0}", id)
                db.ExecuteCommand("DELETE FROM tbl_Customer WHERE col_ID = {0}", id)
            Next
        End Using
        ' Sign-out clears the static session, so the next test is signed in only by its own
        ' constructor.
        Torritix.Security.User.SignOut()
    End Sub

    ''' <summary>
    ''' Inserts a customer named "last, first" at the fixed address "Zqgatan 1", with one animal per
    ''' extra name and one contact of type 2. The id that SubmitChanges fills in is recorded for
    ''' cleanup before it is returned.
    ''' </summary>
    Private Function NewCustomer(pFirst As String, pLast As String, ParamArray pAnimals As String()) As Integer
        Using db As New TorriTixDataContext
            Dim c As New tbl_Customer With {.col_Customer = pLast & ", " & pFirst, .col_FirstName = pFirst, .col_LastName = pLast, .col_Address = "Zqgatan 1", .col_RDate = Date.Now}
            For Each name In pAnimals
                c.tbl_Animals.Add(New tbl_Animal With {.col_Name = name})
            Next
            ' & binds more loosely than Mod, so the tick remainder is computed first. For
            ' "Zqsearch" (length 8) this gives "+46708" followed by the tick count modulo 100000.
            c.tbl_ContactCustomers.Add(New tbl_ContactCustomer With {.col_ContactTypeID = 2, .col_ContactValue = "+4670" & pFirst.Length & Now.Ticks Mod 100000})
            db.tbl_Customers.InsertOnSubmit(c)
            db.SubmitChanges()
            m_Ids.Add(c.col_ID)
            Return c.col_ID
        End Using
    End Function

    ''' <summary>
    ''' Walks from the runtime type up through each base type, using DeclaredOnly so private members
    ''' declared on a base class are found too. At each level a field wins over a property of the
    ''' same name. When no type in the chain has the name, the result is Nothing.
    ''' </summary>
    Private Shared Function Member(pObject As Object, pName As String) As Object
        Dim t = pObject.GetType()
        While t IsNot Nothing
            Dim f = t.GetField(pName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return f.GetValue(pObject)
            Dim p = t.GetProperty(pName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return p.GetValue(pObject, Nothing)
            t = t.BaseType
        End While
        Return Nothing
    End Function

    ''' <summary>
    ''' Only non-public instance fields of the runtime type itself are searched, with no base types.
    ''' An unknown name makes GetField return Nothing, and SetValue then throws
    ''' NullReferenceException.
    ''' </summary>
    Private Shared Sub SetMember(pObject As Object, pName As String, pValue As Object)
        pObject.GetType().GetField(pName, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(pObject, pValue)
    End Sub

    ''' <summary>
    ''' The method is resolved on the runtime type by name alone. The ParamArray becomes the
    ''' argument array passed to Invoke.
    ''' </summary>
    Private Shared Sub Invoke(pObject As Object, pName As String, ParamArray pArgs As Object())
        pObject.GetType().GetMethod(pName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(pObject, pArgs)
    End Sub

    ''' <summary>A left click in the middle of a cell of the grid: press, release, click.</summary>
    Private Shared Sub ClickCell(pGrid As DataGridView, pColumn As Integer, pRow As Integer)
        ' GetCellDisplayRectangle gives client coordinates of the shown part of the cell, so the
        ' cell must be on screen; a cell out of view yields an empty rectangle. The protected
        ' handlers are called directly in the order a real click raises them, with no window
        ' messages involved.
        Dim cell = pGrid.GetCellDisplayRectangle(pColumn, pRow, False)
        Dim click As New MouseEventArgs(MouseButtons.Left, 1, cell.X + cell.Width \ 2, cell.Y + cell.Height \ 2, 0)
        For Each name In {"OnMouseDown", "OnMouseUp", "OnMouseClick"}
            GetType(DataGridView).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pGrid, {click})
        Next
    End Sub

    ''' <summary>
    ''' Runs the message loop until pDone holds or 20 seconds pass, sleeping 20 ms each round. On
    ''' timeout it returns quietly and leaves the failure to the assertion that follows.
    ''' </summary>
    Private Shared Sub PumpUntil(pDone As Func(Of Boolean))
        Dim until = Date.Now.AddSeconds(20)
        While Not pDone() AndAlso Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    <Fact>
    Public Sub SearchFindsAnimalAndPickerWritesCustomerBack()
        ' The search text is the animal name in lower case, so the match ignores case. The target
        ' editor is tagged "Customer" and receives the picked customer's id.
        Dim id = NewCustomer("Zqsearch", "Zqowner", "Zqfidox")
        Dim target As New DevExpress.XtraEditors.LookUpEdit With {.Tag = "Customer"}
        Using f As New CustomerSearch
            f.StartSearch("zqfidox", target)
            f.Show()
            Dim view = CType(Member(f, "SearchResultView"), DevExpress.XtraGrid.Views.Grid.GridView)
            ' Results appear only after the message loop has run, so the test pumps until the view
            ' has rows before checking that there is exactly one.
            PumpUntil(Function() view.RowCount > 0)
            Assert.Equal(1, view.RowCount)
            Assert.Equal("Zqfidox", view.GetRow(0).AnimalName)
            Assert.Equal(id, view.GetRow(0).Customer.ID)
            ' The double-click handler is called directly with the form as sender. It writes the
            ' focused result's customer id into the editor given to StartSearch.
            Invoke(f, "SearchResultView_DoubleClick", f, EventArgs.Empty)
            Assert.Equal(id, target.EditValue)
        End Using
    End Sub

    <Fact>
    Public Sub CustomerFormOpensAtRecordAndSavesNewCustomer()
        Dim id = NewCustomer("Zqform", "Zqkund", "Zqcat")
        Using f As New CustomerForm
            ' GotoRec is called before Show, so the form opens at that record. GetID returns a
            ' Long, hence the CLng on the expected value.
            f.GotoRec(id)
            f.Show()
            Application.DoEvents()
            Assert.Equal(CLng(id), f.GetID())
            Dim bs = CType(Member(f, "bsCustomer"), BindingSource)
            Assert.Equal("Zqform", CType(bs.Current, tbl_Customer).col_FirstName)

            ' New makes a fresh customer the binding source's current item. The last name is set
            ' on the entity directly, while the first name goes through its editor so data binding
            ' writes it back. Save must fill in the id, and the ID editor must show it.
            CType(Member(f, "BarButtonItemNew"), DevExpress.XtraBars.BarButtonItem).PerformClick()
            Dim created = CType(bs.Current, tbl_Customer)
            created.col_LastName = "Zqperson"
            CType(Member(f, "Col_FirstNameTextEdit"), DevExpress.XtraEditors.TextEdit).EditValue = "Zqnew"
            CType(Member(f, "BarButtonItemSave"), DevExpress.XtraBars.BarButtonItem).PerformClick()
            Assert.True(created.col_ID > 0)
            Assert.Equal(created.col_ID, CInt(CType(Member(f, "Col_IDTextEdit"), DevExpress.XtraEditors.BaseEdit).EditValue))
            ' Only saved rows have an id, so the new customer is registered for cleanup after the
            ' save.
            m_Ids.Add(created.col_ID)
        End Using
        Using db As New TorriTixDataContext
            ' A fresh data context reads the stored row, so the check sees the database rather
            ' than the form's cached entity.
            Assert.Equal("Zqnew", db.tbl_Customers.Single(Function(c) c.col_ID = m_Ids.Last).col_FirstName)
        End Using
    End Sub

    <Fact>
    Public Sub NewCustomerShowsTheNameItBuildsAndTabbingThroughKeepsIt()
        Using f As New CustomerForm
            f.Show()
            ' The form opens on a new customer.
            Dim created = CType(CType(Member(f, "bsCustomer"), BindingSource).Current, tbl_Customer)
            ' Typed and left with Tab, field by field, through the Customer field to the next.
            For Each field In {"Col_FirstNameTextEdit:Zqanna", "Col_LastNameTextEdit:Zqverify", "Col_CustomerTextEdit", "Col_BirthDateDateEdit"}
                ' Each entry is an editor name, optionally followed by ":" and text to type.
                ' Focusing the next editor leaves the previous one, as Tab would. Text goes into
                ' the editor's inner TextBox, not EditValue, so it passes through the editor as
                ' typing does.
                Dim parts = field.Split(":"c)
                Dim edit = CType(Member(f, parts(0)), DevExpress.XtraEditors.BaseEdit)
                edit.Focus()
                If parts.Length > 1 Then CType(Member(edit, "Box"), TextBox).Text = parts(1)
            Next
            ' Leaving the last-name field builds the Customer field from the names. Passing
            ' through the Customer editor without typing must leave that value both in the entity
            ' and in the editor.
            Assert.Contains("Zqverify", created.col_Customer)
            Assert.Equal(created.col_Customer, CType(Member(f, "Col_CustomerTextEdit"), DevExpress.XtraEditors.BaseEdit).EditValue)
            CType(Member(f, "BarButtonItemSave"), DevExpress.XtraBars.BarButtonItem).PerformClick()
            Assert.True(created.col_ID > 0)
            m_Ids.Add(created.col_ID)
        End Using
    End Sub

    <Fact>
    Public Sub PreferredVetOfACustomerFoundInTheFindBoxIsSavedAndCleared()
        Dim id = NewCustomer("Zqvet", "Zqpreferred")
        Using f As New CustomerForm
            f.GotoRec(id)
            f.Show()
            ' Found again as typed in the find box: the first key drops the box's list, the text searches, the row is picked.
            Dim find = CType(Member(f, "SearchableGridLookUpEditCustomerSearch"), DevExpress.XtraEditors.GridLookUpEdit)
            ' The key press opens the find box's list. The typed text then filters it, and setting
            ' EditValue to the focused row picks that customer, which moves the form's binding
            ' source to it.
            find.Focus()
            Invoke(find, "OnKeyDown", New KeyEventArgs(Keys.Z))
            CType(Member(find, "Box"), TextBox).Text = "Zqpreferred"
            find.EditValue = find.Properties.View.GetFocusedRow()
            Assert.Equal(id, CType(CType(Member(f, "bsCustomer"), BindingSource).Current, tbl_Customer).col_ID)
            Dim vet = CType(Member(f, "Col_StdUserIDLookUpEdit"), DevExpress.XtraEditors.LookUpEdit)
            ' Typing "Adm" and saving stores vet id 1. An empty text then saves Nothing, so
            ' clearing the editor clears the stored vet. Validate must pass in both rounds, and
            ' each round is checked against a fresh context.
            For Each typed In {"Adm", ""}
                vet.Focus()
                CType(Member(vet, "Box"), TextBox).Text = typed
                Assert.True(f.Validate())
                CType(Member(f, "BarButtonItemSave"), DevExpress.XtraBars.BarButtonItem).PerformClick()
                Using db As New TorriTixDataContext
                    Assert.Equal(If(typed = "", Nothing, CType(1, Integer?)), db.tbl_Customers.Single(Function(c) c.col_ID = id).col_StdUserID)
                End Using
            Next
        End Using
    End Sub

    <Fact>
    Public Sub TabInTheContactsGridStaysInTheRowsItMovesThroughAndANewContactKeepsItsValue()
        Dim id = NewCustomer("Zqtab", "Zqcontacts")
        Using db As New TorriTixDataContext
            ' A type 1 contact is added beside the type 2 one that NewCustomer makes, so the grid
            ' has rows 0 and 1 when the form opens.
            db.tbl_ContactCustomers.InsertOnSubmit(New tbl_ContactCustomer With {.tbl_Customer = db.tbl_Customers.Single(Function(c) c.col_ID = id), .col_ContactTypeID = 1, .col_ContactValue = "zqtab" & id & "@example.se"})
            db.SubmitChanges()
        End Using
        Dim before As List(Of String)
        Using f As New CustomerForm
            f.GotoRec(id)
            f.Show()
            Dim view = CType(Member(f, "GridViewContactDetails"), DevExpress.XtraGrid.Views.Grid.GridView)
            ' The two existing values are captured in row order so the last check can require them
            ' unchanged, with the new one added after them.
            before = Enumerable.Range(0, 2).Select(Function(h) CStr(view.GetRowCellValue(h, "col_ContactValue"))).ToList()
            ' From the first name, a left click on the second contact's Value cell (the press selects the grid), then Tab after Tab.
            CType(Member(f, "Col_FirstNameTextEdit"), Control).Focus()
            ' The click and key handlers act on the single visible DataGridView found among the
            ' grid control's child controls.
            Dim grid = JournalTests.Descendants(CType(Member(f, "GridControlContactsCustomer"), Control)).OfType(Of DataGridView).Single(Function(g) g.Visible)
            grid.Focus()
            ClickCell(grid, grid.Columns("gcContactValue").Index, 1)
            ' Tab is sent to the active cell editor, which exists only while a cell is being
            ' edited. The click on row 1's Value cell opens it.
            Dim tab = Sub() Invoke(view.ActiveEditor, "OnKeyDown", New KeyEventArgs(Keys.Tab))
            ' Each entry is "row handle column". From row 1's Value cell, Tab reaches the SMS flag
            ' and then Comment, then moves to the new-item row's contact type cell instead of
            ' wrapping within row 1.
            For Each expected In {"1 col_IsUsingSMS", "1 col_Comment", DevExpress.XtraGrid.GridControl.NewItemRowHandle & " tbl_ContactType"}
                tab()
                Assert.Equal(expected, view.FocusedRowHandle & " " & view.FocusedColumn.FieldName)
            Next
            ' A type picked from the list, Tab, a value typed, Save.
            view.ActiveEditor.EditValue = CType(Member(f, "bsContactType"), BindingSource).Cast(Of tbl_ContactType).Single(Function(t) t.col_ID = 3)
            tab()
            Assert.Equal("col_ContactValue", view.FocusedColumn.FieldName)
            ' "08" followed by the customer id gives a value that only this customer's contact can
            ' hold.
            CType(Member(view.ActiveEditor, "Box"), TextBox).Text = "08" & id
            CType(Member(f, "BarButtonItemSave"), DevExpress.XtraBars.BarButtonItem).PerformClick()
            ' Tab from the last cell of the new-item row leaves the grid for the next control.
            view.FocusedRowHandle = DevExpress.XtraGrid.GridControl.NewItemRowHandle
            view.FocusedColumn = view.Columns("col_Comment")
            tab()
            Assert.False(grid.ContainsFocus)
        End Using
        Using db As New TorriTixDataContext
            ' Ordered by id, the stored values must be the two originals followed by the typed
            ' one, so the save neither altered nor duplicated the existing contacts.
            Dim saved = db.tbl_ContactCustomers.Where(Function(c) c.col_CustomerID = id).OrderBy(Function(c) c.col_ID).Select(Function(c) c.col_ContactValue).ToList()
            Assert.Equal(before.Concat({"08" & id}), saved)
        End Using
    End Sub

    <Fact>
    Public Sub TabFromTheFirstCellOfTheAnimalsGridOpensTheSameAnimalsName()
        Dim id = NewCustomer("Zqtab", "Zqanimals", "Zqrex", "Zqfia")
        Using f As New CustomerForm
            f.GotoRec(id)
            f.Show()
            ' Entering the grid focuses the first cell of the first row (Reg No, read-only: no editor); Tab is then taken by the grid.
            Dim view = CType(Member(f, "GridViewAnimals"), DevExpress.XtraGrid.Views.Grid.GridView)
            Dim grid = JournalTests.Descendants(view.GridControl).OfType(Of DataGridView).Single(Function(g) g.Visible)
            grid.Focus()
            ' ProcessDialogKey is the path Tab takes through a form. Here it must move from row
            ' 0's Reg No cell to the Name cell of the same row and open its editor with focus.
            grid.GetType().GetMethod("ProcessDialogKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {Keys.Tab})
            Assert.Equal("0 col_Name", view.FocusedRowHandle & " " & view.FocusedColumn.FieldName)
            Assert.True(view.ActiveEditor.ContainsFocus)
        End Using
    End Sub

    <Fact>
    Public Sub F4DownAndEnterInTheContactTypeCellStoresTheHighlightedType()
        Dim id = NewCustomer("Zqkeys", "Zqlookup")
        Using f As New CustomerForm
            f.GotoRec(id)
            f.Show()
            ' The customer's Mobil contact: its Contact Type cell's editor, F4 opens the list with Mobil highlighted.
            Dim view = CType(Member(f, "GridViewContactDetails"), DevExpress.XtraGrid.Views.Grid.GridView)
            ' Finds the first row whose contact type is 2, the mobile contact that NewCustomer
            ' adds.
            Dim mobile = Enumerable.Range(0, view.RowCount).First(Function(h) CType(view.GetRow(h), tbl_ContactCustomer).col_ContactTypeID = 2)
            view.FocusedRowHandle = mobile
            view.FocusedColumn = CType(Member(f, "gcContactType"), DevExpress.XtraGrid.Columns.GridColumn)
            view.ShowEditor()
            Dim editor = view.ActiveEditor
            ' F4 opens the type list. Its grid and view are read from the editor's _popupGrid and
            ' _popupView fields.
            Invoke(editor, "OnKeyDown", New KeyEventArgs(Keys.F4))
            ' The shown list has the keyboard: Down and Enter reach its grid as the message loop hands them on.
            Dim list = JournalTests.Descendants(CType(Member(editor, "_popupGrid"), Control)).OfType(Of DataGridView).First(Function(g) g.Visible)
            Dim listView = CType(Member(editor, "_popupView"), DevExpress.XtraGrid.Views.Grid.GridView)
            ' Waits until the list has focus and its current row equals the highlighted type.
            ' Otherwise Down would start from a different row and the pick would differ.
            PumpUntil(Function() list.ContainsFocus AndAlso list.CurrentCell IsNot Nothing AndAlso list.CurrentCell.RowIndex = listView.FocusedRowHandle)
            ' Down moves one row below the highlighted type, and Enter picks it. PostEditor writes
            ' the pick into the row, whose type must then be the one referenced "PhoneHome".
            Invoke(list, "OnKeyDown", New KeyEventArgs(Keys.Down))
            Invoke(list, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.True(view.PostEditor())
            Assert.Equal("PhoneHome", CType(view.GetRow(mobile), tbl_ContactCustomer).tbl_ContactType.col_pvRef)
        End Using
    End Sub

    <Fact>
    Public Sub FindBoxShowsTheCustomerPickedByClickOrEnterAndSavesOnlyIt()
        ' Both last names start with "Zqfi", so that text lists both customers. The first has two
        ' animals and the second one.
        Dim first = NewCustomer("Zqpick", "Zqfindone", "Zqdog", "Zqcat")
        Dim second = NewCustomer("Zqpick", "Zqfindtwo", "Zqbird")
        Dim seen As New List(Of String)
        ' Message boxes are answered OK and their texts collected in seen. Stop in Finally ends
        ' the answering even when the test fails.
        Dim answering = SecurityUITests.AnswerBoxes(DialogResult.OK, seen)
        Try
            Using f As New CustomerForm
                f.Show()
                ' The form opens on a new customer. The first key drops the box's list, the text lists both customers.
                Dim bs = CType(Member(f, "bsCustomer"), BindingSource)
                Dim find = CType(Member(f, "SearchableGridLookUpEditCustomerSearch"), DevExpress.XtraEditors.GridLookUpEdit)
                Dim box = CType(Member(find, "Box"), TextBox)
                find.Focus()
                Invoke(find, "OnKeyDown", New KeyEventArgs(Keys.Z))
                box.Text = "Zqfi"
                find.ShowPopup()
                ' With the second customer highlighted, a click on the first.
                Dim popupView = find.Properties.View
                Dim rowOf = Function(id As Integer) Enumerable.Range(0, popupView.RowCount).First(Function(h) CType(popupView.GetRow(h), tbl_Customer).col_ID = id)
                ' The second customer is highlighted first, so the result shows that the click,
                ' not the highlight, decides which customer is picked.
                popupView.FocusedRowHandle = rowOf(second)
                Dim grid = JournalTests.Descendants(CType(Member(find, "_popupGrid"), Control)).OfType(Of DataGridView).First(Function(g) g.Visible)
                ClickCell(grid, 0, rowOf(first))
                ' The popup closing marks the end of the pick, after which the binding source must
                ' be on the first customer.
                PumpUntil(Function() Not find.IsPopupOpen)
                Assert.Equal(first, CType(bs.Current, tbl_Customer).col_ID)
                ' The first customer's second animal focused, then the second customer (one animal) typed and picked with Enter.
                Dim animals = CType(Member(f, "GridViewAnimals"), DevExpress.XtraGrid.Views.Grid.GridView)
                ' Row 1 exists only for the first customer. The next customer has one animal, so
                ' its list must be reloaded rather than kept from this focus.
                animals.FocusedRowHandle = 1
                find.Focus()
                box.Text = "Zqfindt"
                find.ShowPopup()
                ' Enter picks the highlighted row. The check joins the current id with the shown
                ' animal names and expects the second customer with only "Zqbird".
                Invoke(find, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                Dim names = Enumerable.Range(0, animals.RowCount).Select(Function(h) animals.GetRowCellValue(h, "col_Name"))
                Assert.Equal(second & " Zqbird", CType(bs.Current, tbl_Customer).col_ID & " " & String.Join(",", names))
                ' A changed sales comment is saved with no message.
                Dim sales = CType(Member(f, "Col_SaleCommentMemoEdit"), DevExpress.XtraEditors.BaseEdit)
                sales.Focus()
                sales.EditValue = "Zqsales"
                CType(Member(f, "BarButtonItemSave"), DevExpress.XtraBars.BarButtonItem).PerformClick()
            End Using
        Finally
            answering.Stop()
        End Try
        Assert.Empty(seen)
        Using db As New TorriTixDataContext
            Assert.Equal("Zqsales", db.tbl_Customers.Single(Function(c) c.col_ID = second).col_SaleComment)
            ' The default contact field added to show the first customer is not stored for it.
            Assert.Equal(1, db.tbl_ContactCustomers.Count(Function(c) c.col_CustomerID = first))
        End Using
    End Sub

    <Fact>
    Public Sub CustomerUnderEighteenIsNotSaved()
        Dim seen As New List(Of String)
        Dim answering = SecurityUITests.AnswerBoxes(DialogResult.OK, seen)
        Try
            Using f As New CustomerForm
                f.Show()
                Dim created = CType(CType(Member(f, "bsCustomer"), BindingSource).Current, tbl_Customer)
                created.col_FirstName = "Zqyoung"
                created.col_LastName = "Zqage"
                Dim born = CType(Member(f, "Col_BirthDateDateEdit"), DevExpress.XtraEditors.BaseEdit)
                ' With a 2020 birth date the save is refused, so the id stays 0. With the 1980
                ' date it is saved and gets an id, so the equality pairs "year is 2020" with "id
                ' is 0".
                For Each day In {#1/1/2020#, #5/5/1980#}
                    born.Focus()
                    born.EditValue = day
                    CType(Member(f, "BarButtonItemSave"), DevExpress.XtraBars.BarButtonItem).PerformClick()
                    Assert.Equal(day.Year = 2020, created.col_ID = 0)
                Next
                ' The loop ends with a saved customer, so its id is real and can be cleaned up.
                m_Ids.Add(created.col_ID)
                Assert.Equal(#5/5/1980#, created.col_BirthDate.Value)
            End Using
        Finally
            answering.Stop()
        End Try
        ' Exactly one message box is expected, the one from the refused save.
        Assert.Single(seen)
    End Sub

    <Fact>
    Public Sub ChipNumberButtonSearchesTheChip()
        Dim id = NewCustomer("Zqchip", "Zqowner", "Zqchipdog")
        ' The chip number is a fixed three-digit prefix followed by the id padded to twelve
        ' digits. Id 42 gives "752000000000042", so no other customer's animal holds it.
        Dim chip = "752" & id.ToString().PadLeft(12, "0"c)
        Using db As New TorriTixDataContext
            db.ExecuteCommand("UPDATE tbl_Animal SET col_IDChipNo = {0} WHERE col_CustomerID = {1}", chip, id)
        End Using
        Using f As New CustomerForm
            f.Show()
            ' The chip button handler is called with a ButtonEdit holding the chip as sender. It
            ' opens a CustomerSearch form, which Single requires to be the only one open.
            Invoke(f, "riButtonEditChipNo_ButtonClick", New DevExpress.XtraEditors.ButtonEdit With {.EditValue = chip}, Nothing)
            Using search = Application.OpenForms.OfType(Of CustomerSearch).Single()
                Dim view = CType(Member(search, "SearchResultView"), DevExpress.XtraGrid.Views.Grid.GridView)
                PumpUntil(Function() view.RowCount > 0)
                Assert.Equal("Zqchipdog", Assert.Single(Enumerable.Range(0, view.RowCount).Select(Function(h) view.GetRow(h).AnimalName)))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub AddressIsSavedWithContactsAndDeleted()
        ' Save fills in address.ID. The Delete checks look in tbl_Customer and
        ' tbl_ContactCustomer, the tables where the address and its contact are stored.
        Dim repository As New AddressRepository
        Dim address As New AddressView With {.Name = "Zqklinik", .VisitAddress = "Zqvägen 2", .Comment = "remiss"}
        address.Contacts.Add(New ContactView With {.ContactTypeID = 3, .Value = "031-123456", .DefaultValue = True})
        repository.Save(address)
        m_Ids.Add(address.ID)
        Assert.Contains(repository.FindAll(), Function(a) a.ID = address.ID AndAlso a.Name = "Zqklinik")
        Dim contacts = New AddressContactRepository(address).FindAll()
        Assert.Equal("031-123456", Assert.Single(contacts).Value)
        Assert.True(contacts(0).DefaultValue)
        ' A new address has no contact log, so the log repository returns an empty list rather
        ' than failing.
        Assert.Empty(New AddressContactLogRepository(address).FindAll())
        repository.Delete(address)
        Using db As New TorriTixDataContext
            Assert.False(db.tbl_Customers.Any(Function(c) c.col_ID = address.ID))
            Assert.False(db.tbl_ContactCustomers.Any(Function(c) c.col_CustomerID = address.ID))
        End Using
    End Sub

    <Fact>
    Public Sub AddressEditorsFollowTheSearchResult()
        Dim repository As New AddressRepository
        For Each name In {"Zqaddress one", "Zqaddress two"}
            Dim address As New AddressView With {.Name = name, .VisitAddress = "Zqvägen 3"}
            repository.Save(address)
            m_Ids.Add(address.ID)
        Next
        Using f As New AddressForm
            f.Show()
            Dim nameEdit = CType(Member(f, "txtName"), DevExpress.XtraEditors.TextEdit)
            ' The names are searched in reverse order of creation, so the name editor must follow
            ' each change of the search text, not only the first.
            For Each name In {"Zqaddress two", "Zqaddress one"}
                CType(Member(f, "TextEditSearch"), DevExpress.XtraEditors.TextEdit).EditValue = name
                ' Equals is used because EditValue is an Object and may still be Nothing while the
                ' search runs.
                PumpUntil(Function() Equals(nameEdit.EditValue, name))
                Assert.Equal(name, nameEdit.EditValue)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub NewAddressJoinsTheShownListAndSavesTheContactsTypedForIt()
        Dim repository As New AddressRepository
        Dim previous As New AddressView With {.Name = "Zqaddress before"}
        previous.Contacts.Add(New ContactView With {.ContactTypeID = 3, .Value = "031-111111"})
        repository.Save(previous)
        m_Ids.Add(previous.ID)
        Dim created As AddressView
        Using f As New AddressForm
            f.Show()
            Dim view = CType(Member(f, "gvAddress"), DevExpress.XtraGrid.Views.Grid.GridView)
            Dim contacts = CType(Member(f, "gvContactTypes"), DevExpress.XtraGrid.Views.Grid.GridView)
            ' Focusing the saved address must load its one contact before the new row is added.
            view.FocusedRowHandle = Enumerable.Range(0, view.RowCount).First(Function(h) CType(view.GetRow(h), AddressView).ID = previous.ID)
            Assert.Equal(1, contacts.RowCount)
            ' barNew adds an unsaved address with id 0, focuses it, and empties the contacts grid.
            CType(Member(f, "barNew"), DevExpress.XtraBars.BarItem).PerformClick()
            created = CType(view.GetFocusedRow(), AddressView)
            Assert.Equal(0, created.ID)
            Assert.Equal(0, contacts.RowCount)
            CType(Member(f, "txtName"), DevExpress.XtraEditors.TextEdit).EditValue = "Zqaddress new"
            contacts.AddNewRow()
            ' Values are set on the new-item row and committed by UpdateCurrentRow. Save must then
            ' store the contact under the new address and leave the previous address's contact as
            ' it was.
            contacts.SetRowCellValue(DevExpress.XtraGrid.GridControl.NewItemRowHandle, "ContactTypeID", 4)
            contacts.SetRowCellValue(DevExpress.XtraGrid.GridControl.NewItemRowHandle, "Value", "031-222222")
            Assert.True(contacts.UpdateCurrentRow())
            CType(Member(f, "barSave"), DevExpress.XtraBars.BarItem).PerformClick()
        End Using
        ' The address is given its id by barSave, so it is registered for cleanup only after the
        ' form closes.
        m_Ids.Add(created.ID)
        Assert.Equal("031-222222", Assert.Single(New AddressContactRepository(created).FindAll()).Value)
        Assert.Equal("031-111111", Assert.Single(New AddressContactRepository(previous).FindAll()).Value)
    End Sub

    <Fact>
    Public Sub ContactTypeOfAnAddressWithNoContactsOpensOnAClickAndIsSaved()
        Dim address As New AddressView With {.Name = "Zqaddress no contacts"}
        Call New AddressRepository().Save(address)
        m_Ids.Add(address.ID)
        Using f As New AddressForm
            f.Show()
            Dim view = CType(Member(f, "gvAddress"), DevExpress.XtraGrid.Views.Grid.GridView)
            Dim contacts = CType(Member(f, "gvContactTypes"), DevExpress.XtraGrid.Views.Grid.GridView)
            ' An address with no contacts shows only the new-item row, which is index 0 in the
            ' inner DataGridView.
            view.FocusedRowHandle = Enumerable.Range(0, view.RowCount).First(Function(h) CType(view.GetRow(h), AddressView).ID = address.ID)
            ' A left click on the Contact Type cell of the new-item row, the only row: press, release, click.
            Dim grid = JournalTests.Descendants(CType(Member(f, "gridContactTypes"), Control)).OfType(Of DataGridView).Single(Function(g) g.Visible)
            ' The click alone must open a LookUpEdit on the Contact Type cell, without a prior key
            ' press.
            ClickCell(grid, grid.Columns("col_ContactTypeID").Index, 0)
            Assert.IsType(Of DevExpress.XtraEditors.LookUpEdit)(contacts.ActiveEditor)
            contacts.ActiveEditor.EditValue = 2
            contacts.SetRowCellValue(contacts.FocusedRowHandle, "Value", "0709999999")
            Assert.True(contacts.UpdateCurrentRow())
            CType(Member(f, "barSave"), DevExpress.XtraBars.BarItem).PerformClick()
        End Using
        Assert.Equal(2, Assert.Single(New AddressContactRepository(address).FindAll()).ContactTypeID)
    End Sub

    <Fact>
    Public Sub DeletedAddressLeavesTheSearchedList()
        Dim repository As New AddressRepository
        Dim addresses = {"Zqdel a", "Zqdel b", "Zqdel c"}.Select(Function(n) New AddressView With {.Name = n}).ToList()
        For Each address In addresses
            repository.Save(address)
            m_Ids.Add(address.ID)
        Next
        ' The timer clicks Yes on each DevExpress message box every 100 ms, answering the delete
        ' confirmation while PerformClick waits.
        Using f As New AddressForm, answer As New Timer With {.Interval = 100}
            f.Show()
            Dim grid = CType(Member(f, "gridAddress"), DevExpress.XtraGrid.GridControl)
            Dim view = CType(Member(f, "gvAddress"), DevExpress.XtraGrid.Views.Grid.GridView)
            CType(Member(f, "TextEditSearch"), DevExpress.XtraEditors.TextEdit).EditValue = "Zqdel"
            ' The search result is a List(Of AddressView) with the three Zqdel rows. Its reference
            ' is kept so a later replacement of the list can be detected.
            PumpUntil(Function() TypeOf grid.DataSource Is List(Of AddressView) AndAlso view.RowCount = 3)
            Dim searched = grid.DataSource
            ' Row 1 is the middle address, which is deleted.
            view.FocusedRowHandle = 1
            AddHandler answer.Tick, Sub()
                                        For Each box In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "XtraMessageBoxForm").ToList()
                                            JournalTests.Descendants(box).OfType(Of Button).First(Function(b) b.DialogResult = DialogResult.Yes).PerformClick()
                                        Next
                                    End Sub
            answer.Start()
            CType(Member(f, "barDelete"), DevExpress.XtraBars.BarItem).PerformClick()
            ' After the delete the grid gets a new list. The deleted row must be absent from it,
            ' and the focused row must be one of the remaining ones.
            PumpUntil(Function() TypeOf grid.DataSource Is List(Of AddressView) AndAlso grid.DataSource IsNot searched)
            Dim shown = CType(grid.DataSource, List(Of AddressView))
            Assert.DoesNotContain(shown, Function(a) a.ID = addresses(1).ID)
            Assert.Contains(CType(view.GetFocusedRow(), AddressView), shown)
        End Using
    End Sub

    <Fact>
    Public Sub SidePanelShowsCustomerPickedInQuickLookup()
        Dim id = NewCustomer("Zqpanel", "Zqside", "Zqdog")
        Using host As New Form, panel As New CustomerSidePanelUC
            host.Controls.Add(panel)
            ' The panel sits in a plain host form, not the main window, and Reload(False) prepares
            ' it.
            panel.Reload(False)
            Dim lookup = CType(Member(panel, "SearchableGridLookUpEditCustomerSearch"), DevExpress.XtraEditors.GridLookUpEdit)
            Dim row As New TorriTixDataContext.Customer.SearchCustomer With {.col_ID = id, .col_Name = "Zqside, Zqpanel"}
            ' A one-row data source with the customer's id is assigned, then that row is picked.
            ' The panel must show the name stored in the database, which NewCustomer set to "last,
            ' first".
            lookup.Properties.DataSource = New List(Of TorriTixDataContext.Customer.SearchCustomer) From {row}
            lookup.EditValue = row
            Using db As New TorriTixDataContext
                Assert.Equal(db.tbl_Customers.Single(Function(c) c.col_ID = id).col_Customer, CType(Member(panel, "LinkLabelCustomerName"), Control).Text)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The side panel's Refresh loads the shown customer in the background and shows it when the load completes. It
    ''' runs in an application domain of its own, which starts as the program does: the splash is its first window.
    ''' </summary>
    <Fact>
    Public Sub SidePanelRefreshShowsAChangeMadeInTheDatabase()
        Dim id = NewCustomer("Zqrefresh", "Zqside")
        Dim here = GetType(CustomersTests).Assembly.Location
        ' The new domain uses the test assembly's folder and its .config file, so it loads the
        ' same assemblies and connection settings.
        Dim domain = AppDomain.CreateDomain("start", Nothing, New AppDomainSetup With {.ApplicationBase = IO.Path.GetDirectoryName(here), .ConfigurationFile = here & ".config"})
        Try
            ' SetData and GetData carry the id in and the shown text out, because the callback
            ' runs in the other domain. Unload in Finally removes that domain even when the
            ' callback throws.
            domain.SetData("id", id)
            domain.DoCallBack(AddressOf RefreshSidePanelAfterTheSplash)
            Assert.StartsWith("Zqvägen 2", CStr(domain.GetData("shown")))
        Finally
            AppDomain.Unload(domain)
        End Try
    End Sub

    ''' <summary>
    ''' Runs inside the new domain as the program starts: the splash first, then connections,
    ''' settings, sign-in and layouts. Main is then taken from the My.Forms default instances by
    ''' reflection.
    ''' </summary>
    Private Shared Sub RefreshSidePanelAfterTheSplash()
        Dim id = CInt(AppDomain.CurrentDomain.GetData("id"))
        Dim all = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
        DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(GetType(Torritix.Journal.SplashScreen1), False, False)
        Torritix.Journal.ConfigureConnections.SetFullConnection()
        Torritix.AppConfig.Settings.Enterprise.DeserializeSettings(True)
        Torritix.Security.User.SignIn(1, "admin", "Administrator", 1, "Torritix Djurklinik AB", 1, "Smådjur", 1, "Torritix Djurklinik")
        Torritix.Security.User.Layouts = New Torritix.Security.UserLayouts
        Dim forms = GetType(Torritix.Journal.Main).Assembly.GetType("Torritix.Journal.My.MyProject").GetProperty("Forms", all).GetValue(Nothing)
        Using main = CType(forms.GetType().GetProperty("Main", all).GetValue(forms), Torritix.Journal.Main)
            JournalTests.ShowWithoutItsStart(main)
            DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(False)
            Dim dock = CType(Member(main, "DockPanelCustomerSearch"), DevExpress.XtraBars.Docking.DockPanel)
            ' Expand is called by reflection so the dock panel's side panel control exists and can
            ' be reached.
            dock.GetType().GetMethod("Expand", all).Invoke(dock, Nothing)
            Dim panel = CType(dock.ControlContainer.Controls(0), CustomerSidePanelUC)
            panel.LoadCustomer(id)
            Using db As New TorriTixDataContext
                ' The address is changed in the database after LoadCustomer, so only the Refresh
                ' button can bring it into the label.
                db.ExecuteCommand("UPDATE tbl_Customer SET col_Address = {0} WHERE col_ID = {1}", "Zqvägen 2", id)
            End Using
            Dim address = CType(Member(panel, "LabelCustomerAddress"), Control)
            CType(Member(panel, "BarButtonItemRefresh"), DevExpress.XtraBars.BarItem).PerformClick()
            ' The load after Refresh completes in the background, so the test pumps until the
            ' label shows the new address before storing its text for the outer domain.
            PumpUntil(Function() address.Text.StartsWith("Zqvägen"))
            AppDomain.CurrentDomain.SetData("shown", address.Text)
        End Using
    End Sub

    <Fact>
    Public Sub MergeConfirmationNamesNoEmptyOwners()
        Dim first = NewCustomer("Zqfirst", "Zqjoin")
        Dim second = NewCustomer("Zqsecond", "Zqjoin")
        Dim seen As New List(Of String)
        ' Boxes are answered No, which declines the merge, so both customers must still exist. The
        ' single collected text is the confirmation.
        Dim answering = SecurityUITests.AnswerBoxes(DialogResult.No, seen)
        Try
            Using f As New FormCustomerMerge
                f.Show()
                CType(Member(f, "SearchableGridLookUpEditCustomer1"), DevExpress.XtraEditors.BaseEdit).EditValue = first
                CType(Member(f, "SearchableGridLookUpEditCustomer2"), DevExpress.XtraEditors.BaseEdit).EditValue = second
                Dim nextButton = JournalTests.Descendants(f).OfType(Of Button).Single(Function(b) b.Text = "Next >")
                ' The first Next click moves past the two picked customers. The second, after the
                ' kept customer is chosen, brings up the confirmation.
                nextButton.PerformClick()
                Dim keep = CType(Member(f, "RadioGroupCombineTo"), DevExpress.XtraEditors.RadioGroup)
                keep.EditValue = keep.Properties.Items(0).Value
                nextButton.PerformClick()
            End Using
        Finally
            answering.Stop()
        End Try
        ' An owner left empty shows as a doubled space or a space before the question mark.
        Assert.DoesNotMatch("\s\s|\s\?", Assert.Single(seen))
        Using db As New TorriTixDataContext
            Assert.Equal(2, db.tbl_Customers.Count(Function(c) c.col_ID = first OrElse c.col_ID = second))
        End Using
    End Sub

    <Fact>
    Public Sub MergeMovesEveryRowOfTheRemovedCustomer()
        Dim keep = NewCustomer("Zqkeep", "Zqmerge", "Zqa")
        Dim remove = NewCustomer("Zqgone", "Zqmerge", "Zqb", "Zqc")
        Using db As New TorriTixDataContext
            ' One contact log row is added for the customer that is removed, so the merge must
            ' move it too.
            db.ExecuteCommand("INSERT INTO tbl_CustomerContactLog (col_CustomerID, col_RDate, col_ContactTypeID, col_ResponsibleUserID) VALUES ({0}, {1}, 2, 1)", remove, Date.Now)
        End Using
        Using f As New FormCustomerMerge
            ' MergeInto is called directly with the removed customer first. Afterwards keep has 1
            ' + 2 = 3 animals, one contact from each customer, the log row, and col_UserID 1, the
            ' signed-in user.
            Invoke(f, "MergeInto", remove, keep)
        End Using
        Using db As New TorriTixDataContext
            Assert.False(db.tbl_Customers.Any(Function(c) c.col_ID = remove))
            Assert.Equal(3, db.tbl_Animals.Count(Function(a) a.col_CustomerID = keep))
            Assert.Equal(2, db.tbl_ContactCustomers.Count(Function(c) c.col_CustomerID = keep))
            Assert.Equal(1, db.tbl_CustomerContactLogs.Count(Function(l) l.col_CustomerID = keep))
            Assert.Equal(1, db.tbl_Customers.Single(Function(c) c.col_ID = keep).col_UserID)
        End Using
    End Sub

    <Fact>
    Public Sub AnimalMoveWritesTheOwnerChange()
        Dim oldOwner = NewCustomer("Zqold", "Zqmove", "Zqmoved")
        Dim newOwner = NewCustomer("Zqnew", "Zqmove")
        Using f As New FormAnimalChangeOwner
            ' The animal is loaded through the form's own context, so Combine saves changes to an
            ' entity that context tracks.
            Dim ctx = CType(Member(f, "m_Context"), TorriTixDataContext)
            SetMember(f, "m_Animal", ctx.tbl_Animals.Single(Function(a) a.col_CustomerID = oldOwner))
            SetMember(f, "m_NewOwnerId", newOwner)
            ' LoadSelectedAnimals must run before Combine, which works on what it loads.
            Invoke(f, "LoadSelectedAnimals")
            Invoke(f, "Combine")
        End Using
        Using db As New TorriTixDataContext
            ' The query accepts either owner, so a failed move shows up in the owner assertion
            ' rather than as a missing row.
            Dim animal = db.tbl_Animals.Single(Function(a) (a.col_CustomerID = newOwner OrElse a.col_CustomerID = oldOwner) AndAlso a.col_Name = "Zqmoved")
            Assert.Equal(newOwner, animal.col_CustomerID)
            Dim change = db.tbl_AnimalOwnerChanges.Single(Function(c) c.col_AnimalID = animal.col_ID)
            Assert.Equal(oldOwner, change.col_PreviousOwnerID)
            Assert.Equal(newOwner, change.col_NewOwnerID)
            ' The owner change row records the previous and new owner and change type 79.
            Assert.Equal(79, change.col_ChangeTypeEnumID)
        End Using
    End Sub

    <Fact>
    Public Sub AnimalMoveLookupListsTheAnimalsOfATypedOwnerName()
        NewCustomer("Zqper", "Zqtypedowner", "Zqrexo", "Zqbello")
        Using f As New FormAnimalChangeOwner
            f.Show()
            Dim lookup = CType(Member(f, "SearchableGridLookUpEditCurrentOwner"), DevExpress.XtraEditors.GridLookUpEdit)
            Dim box = CType(Member(lookup, "Box"), TextBox)
            ' The text is typed in growing steps, as keystrokes would arrive, before the popup is
            ' opened.
            For Each typed In {"Z", "Zq", "Zqtyped"}
                box.Text = typed
            Next
            lookup.ShowPopup()
            Assert.True(lookup.IsPopupOpen)
            Dim view = lookup.Properties.View
            ' The first word of each AnimalAndOwner entry is the animal name. Sorted, they must be
            ' exactly this owner's two animals.
            Assert.Equal({"Zqbello", "Zqrexo"}, Enumerable.Range(0, view.RowCount).Select(Function(h) CStr(view.GetRowCellValue(h, "AnimalAndOwner")).Split(" "c)(0)).OrderBy(Function(t) t))
            lookup.ClosePopup()
        End Using
    End Sub

    <Fact>
    Public Sub AnimalMergeKeepsOneAnimal()
        Dim owner = NewCustomer("Zqtwo", "Zqanimals", "Zqkeepme", "Zqdropme")
        Using f As New FormAnimalMerge(owner)
            Dim ctx = CType(Member(f, "m_Context"), TorriTixDataContext)
            ' Both animals come from the form's context. Choosing keep in the radio group makes
            ' Zqdropme the one removed, so only Zqkeepme remains for the owner.
            Dim keep = ctx.tbl_Animals.Single(Function(a) a.col_CustomerID = owner AndAlso a.col_Name = "Zqkeepme")
            SetMember(f, "m_Animal1", keep)
            SetMember(f, "m_Animal2", ctx.tbl_Animals.Single(Function(a) a.col_CustomerID = owner AndAlso a.col_Name = "Zqdropme"))
            Invoke(f, "LoadSelectedAnimals")
            CType(Member(f, "RadioGroupCombineTo"), DevExpress.XtraEditors.RadioGroup).EditValue = keep
            Invoke(f, "Combine")
        End Using
        Using db As New TorriTixDataContext
            Assert.Equal("Zqkeepme", db.tbl_Animals.Single(Function(a) a.col_CustomerID = owner).col_Name)
        End Using
    End Sub

    <Fact>
    Public Sub AnimalMergeListsTheAnimalsFoundByOwnerName()
        Dim owner = NewCustomer("Zqlist", "Zqlookup", "Zqpuppy", "Zqkitten")
        Using f As New FormAnimalMerge(owner)
            f.Show()
            ' The form given the owner id fills its binding source with that owner's active
            ' animals. Each entry ends with " - " and the owner's first and last name.
            Dim animals = CType(CType(Member(f, "m_BindingSourceAnimal"), BindingSource).DataSource, IEnumerable).Cast(Of usp_ActiveAnimalAndOwnerByNameResult)()
            Assert.Equal(2, animals.Count())
            Assert.All(animals, Sub(a) Assert.EndsWith(" - Zqlist Zqlookup", a.AnimalAndOwner))
        End Using
    End Sub

    <Fact>
    Public Sub AnonymisationClearsPersonalDataAndKeepsTheRest()
        Dim id = NewCustomer("Zqanon", "Zqperson", "Zqpet")
        Using db As New TorriTixDataContext
            ' A customer number and personal number are set so the test can show that one is kept
            ' and the other cleared.
            db.ExecuteCommand("UPDATE tbl_Customer SET col_CustomerNumber = 9876, col_PersonalNumber = '19800101-1234' WHERE col_ID = {0}", id)
        End Using
        Using f As New CustomerAnonymization
            ' The form's repository is used directly with a one-id list, without the screen's
            ' selection or messages.
            CType(Member(f, "m_AnonymizationRepository"), AnonymizationRepository).Anonymize(New List(Of Integer) From {id})
        End Using
        Using db As New TorriTixDataContext
            Dim c = db.tbl_Customers.Single(Function(x) x.col_ID = id)
            Assert.True(c.col_Anonymized)
            Assert.Null(c.col_FirstName)
            Assert.Null(c.col_Address)
            Assert.Null(c.col_PersonalNumber)
            Assert.NotEqual("Zqperson, Zqanon", c.col_Customer)
            Assert.Empty(c.tbl_ContactCustomers)
            Assert.Equal(9876, c.col_CustomerNumber)
            Assert.Equal("Zqpet", Assert.Single(c.tbl_Animals).col_Name)
        End Using
    End Sub

    <Fact>
    Public Sub AnonymiseAfterClearSelectionAsksForASelection()
        ' The screen's message boxes: OK alone for its "select customers" note, Yes/No for its confirmation (answered No).
        Dim boxes As New List(Of String)
        ' The timer records the button texts of each plain message box and clicks OK or No. After
        ' Clear Selection, Anonymize must show only the OK note and never the Yes/No confirmation.
        Dim answer As New Timer With {.Interval = 50}
        AddHandler answer.Tick, Sub()
                                    For Each box In Application.OpenForms.Cast(Of Form).Where(Function(b) b.GetType().Name = "MessageBoxForm").ToList()
                                        Dim buttons = JournalTests.Descendants(box).OfType(Of Button).ToList()
                                        boxes.Add(String.Join("/", buttons.Select(Function(b) b.Text)))
                                        buttons.First(Function(b) b.Text = "OK" OrElse b.Text = "No").PerformClick()
                                    Next
                                End Sub
        answer.Start()
        Try
            Using f As New CustomerAnonymization
                f.Show()
                CType(Member(f, "btnClearSelection"), DevExpress.XtraBars.BarItem).PerformClick()
                CType(Member(f, "btnAnonymize"), DevExpress.XtraBars.BarItem).PerformClick()
            End Using
        Finally
            answer.Dispose()
        End Try
        Assert.Equal({"OK"}, boxes)
    End Sub

    <Fact>
    Public Sub ConsentSearchFindsSeededAnswer()
        Using f As New CustomerConsentSearchForm
            f.Show()
            ' Search is invoked directly. It relies on a consent answer already present in the
            ' database.
            Invoke(f, "Search")
            Dim grid = CType(Member(f, "GridControlConsents"), DevExpress.XtraGrid.GridControl)
            Assert.NotEmpty(CType(grid.DataSource, IEnumerable).Cast(Of Object))
        End Using
    End Sub

    <Fact>
    Public Sub ContactInfoDialogAddsMissingDefaultContacts()
        Dim id = NewCustomer("Zqinfo", "Zqdialog")
        ' m_CustomerID is set before Show, so the dialog loads that customer's contacts with the
        ' default ones added.
        Using f As New CustomerContactInfoDialogForm With {.m_CustomerID = id}
            f.Show()
            Dim view = CType(Member(f, "GridViewContactInfo"), DevExpress.XtraGrid.Views.Grid.GridView)
            Assert.True(view.RowCount > 0)
            For i = 0 To view.RowCount - 1
                Dim row = CType(view.GetRow(i), tbl_ContactCustomer)
                ' Empty values are filled so OK stores the added default rows. More than the one
                ' starting contact must then be stored.
                If String.IsNullOrEmpty(row.col_ContactValue) Then row.col_ContactValue = "zq" & i & "@example.se"
            Next
            CType(Member(f, "SimpleButtonOK"), DevExpress.XtraEditors.SimpleButton).PerformClick()
        End Using
        Using db As New TorriTixDataContext
            Assert.True(db.tbl_ContactCustomers.Count(Function(c) c.col_CustomerID = id) > 1)
        End Using
    End Sub

    <Fact>
    Public Sub CustomerServiceReadsCustomerWithAnimalsAndFindsDuplicates()
        Dim id = NewCustomer("Zqservice", "Zqlookup", "Zqone", "Zqtwo")
        Using service As New Torritix.Customers.CustomerService
            Dim c = service.GetById(id)
            Assert.Equal("Zqservice", c.FirstName)
            Assert.Equal(2, c.Animals.Count)
            ' The customer has a single contact, the type 2 one, and CustomerMobileOrPhone must
            ' return its value.
            Assert.Equal(c.Contacts.Single.ContactValue, c.CustomerMobileOrPhone)
            ' Matching uses the names and the address. A different last name must not match, and
            ' an unknown id must give Nothing.
            Assert.True(service.DoesCustomerExists("Zqservice", "Zqlookup", "Zqgatan 1", Nothing))
            Assert.False(service.DoesCustomerExists("Zqservice", "Zqother", "Zqgatan 1", Nothing))
            Assert.True(service.CheckContactValueForDuplicates(c.CustomerMobileOrPhone, Torritix.Common.DevTypes.ContactTypeCode.PhoneMobile))
            Assert.Null(service.GetById(-1))
        End Using
    End Sub

    ''' <summary>
    ''' Records the form type given for each key. GetForm throws KeyNotFoundException for a key that
    ''' was never registered. FormRegistry returns this same object, and CommandHandler is never
    ''' set, so it is Nothing.
    ''' </summary>
    Private Class Registry
        Implements Torritix.Interop.IFormRegstry, Torritix.Interop.IApplicationContext
        Public ReadOnly Forms As New Dictionary(Of Torritix.Interop.EnumFormType, Type)
        Public Sub Register(pFormType As Torritix.Interop.EnumFormType, pType As Type) Implements Torritix.Interop.IFormRegstry.Register
            Forms(pFormType) = pType
        End Sub
        Public Function GetForm(pFormType As Torritix.Interop.EnumFormType) As Torritix.Interop.FormRegisterInfo Implements Torritix.Interop.IFormRegstry.GetForm
            Return New Torritix.Interop.FormRegisterInfo With {.FormType = Forms(pFormType)}
        End Function
        Public ReadOnly Property FormRegistry As Torritix.Interop.IFormRegstry Implements Torritix.Interop.IApplicationContext.FormRegistry
            Get
                Return Me
            End Get
        End Property
        Public ReadOnly Property CommandHandler As Torritix.Interop.ICommandHandler Implements Torritix.Interop.IApplicationContext.CommandHandler
    End Class

    <Fact>
    Public Sub ModuleRegistersItsFormsAndFormKeysMeet()
        Dim app As New Registry
        Call New CustomerModule().Register(app)
        Assert.Equal(GetType(CustomerSearch), app.Forms(Torritix.Interop.EnumFormType.ListView))
        Assert.Equal(GetType(AddressForm), app.Forms(Torritix.Interop.EnumFormType.DetailView))
        ' These pairs of enum members have equal values, so either name reaches the same
        ' registered form.
        Assert.Equal(Torritix.Interop.EnumFormType.Customer, Torritix.Interop.EnumFormType.CustomerForm)
        Assert.Equal(Torritix.Interop.EnumFormType.Animal, Torritix.Interop.EnumFormType.AnimalForm)
    End Sub

    <Fact>
    Public Sub ContactInfoDialogSavesOnlyTheFilledContacts()
        Dim id = NewCustomer("Zqinfo", "Zqnone")
        Using db As New TorriTixDataContext
            ' All contacts are removed, so the dialog starts from default rows only.
            db.ExecuteCommand("DELETE FROM tbl_ContactCustomer WHERE col_CustomerID = {0}", id)
        End Using
        Dim seen As New List(Of String)
        Dim answering = SecurityUITests.AnswerBoxes(DialogResult.OK, seen)
        Try
            Using f As New CustomerContactInfoDialogForm With {.m_CustomerID = id}
                f.Show()
                Dim view = CType(Member(f, "GridViewContactInfo"), DevExpress.XtraGrid.Views.Grid.GridView)
                ' Two default rows appear and only the first is filled. OK must save just that
                ' one, with no message box.
                Assert.Equal(2, view.RowCount)
                CType(view.GetRow(0), tbl_ContactCustomer).col_ContactValue = "zqinfo@example.se"
                CType(Member(f, "SimpleButtonOK"), DevExpress.XtraEditors.SimpleButton).PerformClick()
            End Using
        Finally
            answering.Stop()
        End Try
        Assert.Empty(seen)
        Using db As New TorriTixDataContext
            Assert.Equal("zqinfo@example.se", db.tbl_ContactCustomers.Single(Function(c) c.col_CustomerID = id).col_ContactValue)
        End Using
    End Sub

    <Fact>
    Public Sub AnimalMergeKeepsTheOtherAnimalsOfASharedAppointment()
        Dim owner = NewCustomer("Zqshared", "Zqvisit", "Zqkeeper", "Zqgoner", "Zqother")
        Using f As New FormAnimalMerge(owner)
            Dim ctx = CType(Member(f, "m_Context"), TorriTixDataContext)
            Dim keep = ctx.tbl_Animals.Single(Function(a) a.col_CustomerID = owner AndAlso a.col_Name = "Zqkeeper")
            Dim gone = ctx.tbl_Animals.Single(Function(a) a.col_CustomerID = owner AndAlso a.col_Name = "Zqgoner")
            Dim other = ctx.tbl_Animals.Single(Function(a) a.col_CustomerID = owner AndAlso a.col_Name = "Zqother")
            ' An appointment row lists the removed animal and the other animal in XML in
            ' col_AnimalID. After the merge it must list the kept animal in place of the removed
            ' one.
            ctx.ExecuteCommand("INSERT INTO tbl_RosterAppointments (col_Type, col_StartDate, col_EndDate, col_AllDay, col_Status, col_Label, col_AppointmentTypeID, col_CustomerID, col_AnimalID, col_SmsIsSent, col_LastUpdateDate, col_CreatedByID, col_Date, col_Deleted) VALUES (0, {0}, {0}, 0, 0, 0, 0, {1}, {2}, 0, {0}, 1, {0}, 0)",
                               Date.Today, owner, "<Animals><Animal AnimalID=""" & gone.col_ID & """/><Animal AnimalID=""" & other.col_ID & """/></Animals>")
            SetMember(f, "m_Animal1", keep)
            SetMember(f, "m_Animal2", gone)
            Invoke(f, "LoadSelectedAnimals")
            CType(Member(f, "RadioGroupCombineTo"), DevExpress.XtraEditors.RadioGroup).EditValue = keep
            Invoke(f, "Combine")
            Using db As New TorriTixDataContext
                Dim listed = FormAnimalMerge.AnimalXMLDeserializeToList(db.tbl_RosterAppointments.Single(Function(a) a.col_CustomerID = owner).col_AnimalID)
                ' The appointment is deleted before the assertion, so it is cleaned up even when
                ' the check fails; Dispose does not touch this table.
                db.ExecuteCommand("DELETE FROM tbl_RosterAppointments WHERE col_CustomerID = {0}", owner)
                Assert.Equal({keep.col_ID, other.col_ID}, listed)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub DeleteConfirmedOnTheNewContactRowDeletesNothing()
        Dim id = NewCustomer("Zqdelete", "Zqnewrow")
        Dim seen As New List(Of String)
        Dim answering = SecurityUITests.AnswerBoxes(DialogResult.OK, seen)
        Try
            Using f As New CustomerForm
                f.GotoRec(id)
                f.Show()
                Dim view = CType(Member(f, "GridViewContactDetails"), DevExpress.XtraGrid.Views.Grid.GridView)
                Dim grid = JournalTests.Descendants(CType(Member(f, "GridControlContactsCustomer"), Control)).OfType(Of DataGridView).Single(Function(g) g.Visible)
                grid.Focus()
                view.FocusedRowHandle = DevExpress.XtraGrid.GridControl.NewItemRowHandle
                ' Delete on the new-item row raises one message box, answered OK, and nothing else
                ' follows.
                Invoke(grid, "OnKeyUp", New KeyEventArgs(Keys.Delete))
            End Using
        Finally
            answering.Stop()
        End Try
        Assert.Single(seen)
    End Sub

    <Fact>
    Public Sub FirstSearchRanksByScoreAsLaterOnesDo()
        ' "zqrank" is Zqb's first name (score 3) but only inside Zqa's (score 1): by name Zqa would come first.
        Dim partly = NewCustomer("Xzqrank", "Zqa")
        Dim fully = NewCustomer("Zqrank", "Zqb")
        Using f As New CustomerSearch
            f.StartSearch("zqrank", Nothing)
            f.Show()
            Dim view = CType(Member(f, "SearchResultView"), DevExpress.XtraGrid.Views.Grid.GridView)
            PumpUntil(Function() view.RowCount > 0)
            ' Results must be ordered by score, so the customer whose first name matches fully
            ' comes first, even on the first search.
            Assert.Equal({fully, partly}, Enumerable.Range(0, view.RowCount).Select(Function(r) CInt(view.GetRow(r).Customer.ID)))
        End Using
    End Sub

End Class
