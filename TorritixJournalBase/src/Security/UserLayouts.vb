Imports System.Xml.Linq
Imports Torritix.Data

Namespace Torritix.Security

    ''' <summary>
    ''' The signed-in user's screen layouts, kept in tbl_UserSetting (col_UserID, col_Key, col_Value as XML): the size,
    ''' place and state of each screen, the columns of its grids, the main window's docking panels and quick access
    ''' toolbar, and custom layouts saved under a title.
    ''' </summary>
    Public Class UserLayouts
        Implements IUserLayouts

        ''' <summary>
        ''' Keys follow the pattern built by KeyOf: "Layout:" plus the form type's full name, then
        ''' ":" and a control name for a single control. For example, a form of type
        ''' Torritix.Ui.SaleForm gives "Layout:Torritix.Ui.SaleForm", and its grid grid1 gives
        ''' "Layout:Torritix.Ui.SaleForm:grid1".
        ''' </summary>
        Private Const FormKey As String = "Layout:"
        ''' <summary>
        ''' Custom layout rows are only ever inserted, never updated, and ResetAllUserSettings does
        ''' not touch this prefix.
        ''' </summary>
        Private Const CustomLayoutKey As String = "CustomLayout:"
        Private Const DockingKey As String = "Docking:"
        Private Const QuickAccessKey As String = "QuickAccess:"

        ''' <summary>
        ''' Set by ResetUserSettings to the last form it cleared. Nothing in this class reads it or
        ''' clears it.
        ''' </summary>
        Public Property ThisFormHasBeenReset As Form Implements IUserLayouts.ThisFormHasBeenReset

#Region "Screens and their controls"

        ''' <summary>
        ''' Applies the saved layout of a screen (pOwner) or of one of its controls (a Control in pArguments); a
        ''' FormWindowState in pArguments is the state the screen opens in instead of the saved one.
        ''' </summary>
        Public Sub ApplyUserSettings(pOwner As Object, ParamArray pArguments As Object()) Implements IUserLayouts.ApplyUserSettings
            Dim form = TryCast(pOwner, Form)
            ' With UserId 0, nothing is read and the screen keeps its designer layout.
            If form Is Nothing OrElse User.UserId = 0 Then Return
            ' A Control argument takes precedence: only that control's own row is applied, and any
            ' FormWindowState argument is then ignored.
            Dim control = ControlArgument(pArguments)
            If control IsNot Nothing Then
                Dim saved = ReadSetting(KeyOf(form, control))
                If saved IsNot Nothing Then ApplyControlLayout(control, saved)
                Return
            End If
            ' With no saved row for the screen, nothing is applied, not even a FormWindowState
            ' passed in pArguments.
            Dim layout = ReadSetting(KeyOf(form, Nothing))
            If layout Is Nothing Then Return
            ' An MDI child that is maximized or minimized at this point keeps its bounds. Every
            ' other screen gets the saved rectangle.
            If form.MdiParent Is Nothing OrElse form.WindowState = FormWindowState.Normal Then
                ' The .@ axis returns the attribute text or Nothing, and CInt(Nothing) is 0. A
                ' missing Width or Height therefore fails the size check below, while non-numeric
                ' text throws InvalidCastException.
                Dim bounds = New Rectangle(CInt(layout.@Left), CInt(layout.@Top), CInt(layout.@Width), CInt(layout.@Height))
                If bounds.Width > 0 AndAlso bounds.Height > 0 Then
                    ' Manual start position stops Windows Forms from moving the screen to its
                    ' default place when it is first shown.
                    form.StartPosition = FormStartPosition.Manual
                    form.Bounds = bounds
                End If
            End If
            Dim state As FormWindowState
            ' A state passed by the caller wins, even Minimized.
            If pArguments IsNot Nothing AndAlso pArguments.OfType(Of FormWindowState)().Any() Then
                form.WindowState = pArguments.OfType(Of FormWindowState)().First()
            ElseIf [Enum].TryParse(layout.@WindowState, state) AndAlso state <> FormWindowState.Minimized Then
                form.WindowState = state
            End If
            ' These are the grid elements written by SaveUserSettings. Each is matched by name
            ' anywhere in the control tree, the first match wins, and names no longer on the form
            ' are ignored.
            For Each c In layout.Elements("Control")
                Dim child = form.Controls.Find(c.@Name, True).FirstOrDefault()
                If child IsNot Nothing Then ApplyControlLayout(child, c)
            Next
        End Sub

        ''' <summary>Saves the layout of a screen and its grids (pOwner a Form), of one control of it (pArguments(0)), or of a docking manager.</summary>
        Public Sub SaveUserSettings(pOwner As Object, ParamArray pArguments As Object()) Implements IUserLayouts.SaveUserSettings
            If User.UserId = 0 OrElse pOwner Is Nothing Then Return
            ' A docking manager is saved under its own form's type. A manager not placed on a Form
            ' is not saved.
            If TypeOf pOwner Is DevExpress.XtraBars.Docking.DockManager Then
                Dim manager = DirectCast(pOwner, DevExpress.XtraBars.Docking.DockManager)
                Dim owner = TryCast(manager.Form, Form)
                If owner IsNot Nothing Then SaveDockingPreferences(manager, owner)
                Return
            End If
            Dim form = TryCast(pOwner, Form)
            If form Is Nothing Then Return
            Dim control = ControlArgument(pArguments)
            ' A single control goes to its own row, separate from the screen's row, which already
            ' carries all named grids.
            If control IsNot Nothing Then
                WriteSetting(KeyOf(form, control), ControlLayout(control))
                Return
            End If
            ' When maximized or minimized, RestoreBounds holds the normal-state rectangle. A
            ' screen maximized from 100,100,800x600 therefore stores 100,100,800x600, not the full
            ' screen size.
            Dim bounds = If(form.WindowState = FormWindowState.Normal, form.Bounds, form.RestoreBounds)
            Dim layout = <Layout WindowState=<%= form.WindowState.ToString() %> Left=<%= bounds.Left %> Top=<%= bounds.Top %> Width=<%= bounds.Width %> Height=<%= bounds.Height %>/>
            ' Unnamed grids are skipped because ApplyUserSettings can only find controls by name.
            For Each grid In AllControls(form).OfType(Of DevExpress.XtraGrid.GridControl)()
                If Not String.IsNullOrEmpty(grid.Name) Then layout.Add(ControlLayout(grid))
            Next
            WriteSetting(KeyOf(form, Nothing), layout)
        End Sub

        Public Sub ResetUserSettings(pForm As Form) Implements IUserLayouts.ResetUserSettings
            If pForm Is Nothing OrElse User.UserId = 0 Then Return
            Dim key = KeyOf(pForm, Nothing)
            ' The ":" suffix limits the match to this form's control rows. With key "Layout:X",
            ' the rows "Layout:X" and "Layout:X:grid1" go, but "Layout:XY" stays.
            DeleteSettings(Function(s) s.col_Key = key OrElse s.col_Key.StartsWith(key & ":"))
            ThisFormHasBeenReset = pForm
        End Sub

        Public Sub ResetAllUserSettings() Implements IUserLayouts.ResetAllUserSettings
            If User.UserId = 0 Then Return
            ' Only the current user's rows are deleted. Custom layouts, including shared ones
            ' stored under user 0, are kept.
            DeleteSettings(Function(s) s.col_Key.StartsWith(FormKey) OrElse s.col_Key.StartsWith(DockingKey) OrElse s.col_Key.StartsWith(QuickAccessKey))
        End Sub

        ''' <summary>Saves the control's layout under a title; pIsShared makes it every user's. Returns its id.</summary>
        Public Function SaveCustomLayout(pControl As Control, pTitle As String, pDescription As String, pIsShared As Boolean) As Integer Implements IUserLayouts.SaveCustomLayout
            ' FindForm gives Nothing for a control not yet on a form, and the key then has no form
            ' part.
            Dim form = pControl.FindForm()
            Dim value = <CustomLayout Title=<%= If(pTitle, String.Empty) %> Description=<%= If(pDescription, String.Empty) %> Shared=<%= pIsShared %> UserID=<%= User.UserId %>>
                            <%= ControlLayout(pControl) %>
                        </CustomLayout>
            Using db As New TorriTixDataContext()
                ' A shared layout is stored under user 0, so ReadSetting, which filters by the
                ' current user, never returns it. Each call adds a new row, so the same title
                ' saved twice gives two rows.
                Dim setting As New tbl_UserSetting With {
                    .col_UserID = If(pIsShared, 0, User.UserId),
                    .col_Key = Left(CustomLayoutKey & If(form IsNot Nothing, form.GetType().FullName & ":", String.Empty) & pControl.Name, 200),
                    .col_Value = value}
                db.GetTable(Of tbl_UserSetting)().InsertOnSubmit(setting)
                db.SubmitChanges()
                Return setting.col_ID
            End Using
        End Function

#End Region

#Region "Main window"

        Public Sub SaveDockingPreferences(pDockManager As Object, pForm As Form) Implements IUserLayouts.SaveDockingPreferences
            Dim manager = TryCast(pDockManager, DevExpress.XtraBars.Docking.DockManager)
            If manager Is Nothing OrElse pForm Is Nothing OrElse User.UserId = 0 Then Return
            ' Unnamed panels are left out because a saved panel can only be matched by name.
            Dim value = <Docking>
                            <%= From p As DevExpress.XtraBars.Docking.DockPanel In manager.Panels
                                Where Not String.IsNullOrEmpty(p.Name)
                                Select <Panel Name=<%= p.Name %> Visibility=<%= p.Visibility.ToString() %> Width=<%= p.Width %> Height=<%= p.Height %>/> %>
                        </Docking>
            WriteSetting(DockingKey & pForm.GetType().FullName, value)
        End Sub

        ''' <summary>Puts the items the user chose (saved by name) on the quick access toolbar.</summary>
        Public Sub LoadQuickAccessSettings(pToolbar As Object, pForm As Form) Implements IUserLayouts.LoadQuickAccessSettings
            Dim toolbar = TryCast(pToolbar, DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbar)
            ' The first ribbon found in the form's control tree supplies the items, depth first.
            Dim ribbon = If(pForm Is Nothing, Nothing, AllControls(pForm).OfType(Of DevExpress.XtraBars.Ribbon.RibbonControl)().FirstOrDefault())
            If toolbar Is Nothing OrElse ribbon Is Nothing OrElse User.UserId = 0 Then Return
            Dim saved = ReadSetting(QuickAccessKey & pForm.GetType().FullName)
            ' With nothing saved, the toolbar keeps its designer items, because it is only cleared
            ' after a saved list is found.
            If saved Is Nothing Then Return
            ' Two ribbon items with the same non-empty name make ToDictionary throw an
            ' ArgumentException.
            Dim items = ribbon.Items.Cast(Of DevExpress.XtraBars.BarItem)().Where(Function(i) Not String.IsNullOrEmpty(i.Name)).ToDictionary(Function(i) i.Name)
            While toolbar.ItemLinks.Count > 0
                toolbar.ItemLinks.RemoveAt(0)
            End While
            ' Items are added in saved order. Names no longer on the ribbon are dropped silently.
            For Each i In saved.Elements("Item")
                If items.ContainsKey(i.@Name) Then toolbar.ItemLinks.Add(items(i.@Name))
            Next
        End Sub

        Public Sub SaveQuickAccessSettings(pToolbar As Object, pForm As Form) Implements IUserLayouts.SaveQuickAccessSettings
            Dim toolbar = TryCast(pToolbar, DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbar)
            If toolbar Is Nothing OrElse pForm Is Nothing OrElse User.UserId = 0 Then Return
            Dim value = <QuickAccess>
                            <%= From l As DevExpress.XtraBars.BarItemLink In toolbar.ItemLinks
                                Where l IsNot Nothing AndAlso l.Item IsNot Nothing AndAlso Not String.IsNullOrEmpty(l.Item.Name)
                                Select <Item Name=<%= l.Item.Name %>/> %>
                        </QuickAccess>
            WriteSetting(QuickAccessKey & pForm.GetType().FullName, value)
        End Sub

        Public Sub ResetQuickAccessSettings() Implements IUserLayouts.ResetQuickAccessSettings
            If User.UserId = 0 Then Return
            ' Clears the quick access toolbar of every form for this user, since the prefix
            ' matches all form types.
            DeleteSettings(Function(s) s.col_Key.StartsWith(QuickAccessKey))
        End Sub

        ''' <summary>The skin the user chose (tbl_User.col_PreferredSkin), made the program's skin; empty when none.</summary>
        Public Function LoadPreferredSkin() As String Implements IUserLayouts.LoadPreferredSkin
            ' With no user signed in, the current skin is returned and left unchanged.
            If User.UserId = 0 Then Return DevExpress.LookAndFeel.UserLookAndFeel.Default.SkinName
            Dim skin As String
            Using db As New TorriTixDataContext()
                Dim userId = User.UserId
                skin = (From u In db.GetTable(Of tbl_User)() Where u.col_ID = userId Select u.col_PreferredSkin).FirstOrDefault()
            End Using
            ' An empty or missing preference leaves the current skin in place but returns an empty
            ' string.
            If Not String.IsNullOrEmpty(skin) Then DevExpress.LookAndFeel.UserLookAndFeel.Default.SkinName = skin
            Return If(skin, String.Empty)
        End Function

#End Region

#Region "Storage"

        Private Shared Function ControlArgument(pArguments As Object()) As Control
            If pArguments Is Nothing Then Return Nothing
            ' Only the first Control counts. FormWindowState values in the same array are not
            ' Controls, so they are passed over.
            Return pArguments.OfType(Of Control)().FirstOrDefault()
        End Function

        Private Shared Function KeyOf(pForm As Form, pControl As Control) As String
            Dim key = FormKey & pForm.GetType().FullName
            If pControl IsNot Nothing Then key &= ":" & pControl.Name
            ' Keys are cut to 200 characters, so two names that agree in their first 200
            ' characters share one row.
            Return Left(key, 200)
        End Function

        ''' <summary>
        ''' Depth-first, pre-order: each control is yielded before its children, recursing one
        ''' iterator per nesting level.
        ''' </summary>
        Private Shared Iterator Function AllControls(pParent As Control) As IEnumerable(Of Control)
            For Each c As Control In pParent.Controls
                Yield c
                For Each d In AllControls(c)
                    Yield d
                Next
            Next
        End Function

        ''' <summary>A grid's columns (order, width, shown) or any other control's size.</summary>
        Private Shared Function ControlLayout(pControl As Control) As XElement
            ' The Name attribute is the handle ApplyUserSettings uses with Controls.Find.
            Dim layout = <Control Name=<%= pControl.Name %> Width=<%= pControl.Width %> Height=<%= pControl.Height %>/>
            Dim grid = TryCast(pControl, DevExpress.XtraGrid.GridControl)
            Dim view = If(grid Is Nothing, Nothing, TryCast(grid.MainView, DevExpress.XtraGrid.Views.Base.ColumnView))
            If view IsNot Nothing Then
                For Each column As DevExpress.XtraGrid.Columns.GridColumn In view.Columns
                    ' Columns without a FieldName are skipped because ApplyControlLayout matches
                    ' columns only by FieldName.
                    If String.IsNullOrEmpty(column.FieldName) Then Continue For
                    ' A hidden column has VisibleIndex -1 in DevExpress grids, so it sorts first
                    ' when applied.
                    layout.Add(<Column FieldName=<%= column.FieldName %> VisibleIndex=<%= column.VisibleIndex %> Width=<%= column.Width %> Visible=<%= column.Visible %>/>)
                Next
            End If
            Return layout
        End Function

        Private Shared Sub ApplyControlLayout(pControl As Control, pLayout As XElement)
            Dim grid = TryCast(pControl, DevExpress.XtraGrid.GridControl)
            Dim view = If(grid Is Nothing, Nothing, TryCast(grid.MainView, DevExpress.XtraGrid.Views.Base.ColumnView))
            ' Only grids whose main view is a ColumnView get anything applied. Other controls are
            ' left untouched.
            If view Is Nothing Then Return
            ' Applying in ascending saved order lets each assignment shift later columns right
            ' without undoing earlier ones. With saved B=0 and A=1, B is placed at 0 first, then A
            ' at 1.
            For Each saved In pLayout.Elements("Column").OrderBy(Function(c) CInt(c.@VisibleIndex))
                For Each column As DevExpress.XtraGrid.Columns.GridColumn In view.Columns
                    ' Every column of the view with a matching FieldName takes the saved values.
                    If column.FieldName <> saved.@FieldName Then Continue For
                    column.Width = CInt(saved.@Width)
                    column.Visible = CBool(saved.@Visible)
                    If column.Visible Then column.VisibleIndex = CInt(saved.@VisibleIndex)
                Next
            Next
        End Sub

        Private Shared Function ReadSetting(pKey As String) As XElement
            Using db As New TorriTixDataContext()
                Dim userId = User.UserId
                ' If several rows share the key, the newest by col_ID is read. No row gives
                ' Nothing.
                Return (From s In db.GetTable(Of tbl_UserSetting)() Where s.col_UserID = userId AndAlso s.col_Key = pKey Order By s.col_ID Descending Select s.col_Value).FirstOrDefault()
            End Using
        End Function

        Private Shared Sub WriteSetting(pKey As String, pValue As XElement)
            Using db As New TorriTixDataContext()
                Dim userId = User.UserId
                Dim setting = (From s In db.GetTable(Of tbl_UserSetting)() Where s.col_UserID = userId AndAlso s.col_Key = pKey).FirstOrDefault()
                ' Each user and key gets at most one new row per write. An existing row is
                ' overwritten in place.
                If setting Is Nothing Then
                    setting = New tbl_UserSetting With {.col_UserID = userId, .col_Key = pKey}
                    db.GetTable(Of tbl_UserSetting)().InsertOnSubmit(setting)
                End If
                setting.col_Value = pValue
                db.SubmitChanges()
            End Using
        End Sub

        Private Shared Sub DeleteSettings(pWhich As Func(Of tbl_UserSetting, Boolean))
            Using db As New TorriTixDataContext()
                Dim userId = User.UserId
                Dim table = db.GetTable(Of tbl_UserSetting)()
                ' ToList runs the user filter in SQL first, because pWhich is a compiled delegate
                ' that LINQ to SQL cannot translate. The key predicate then runs in memory.
                Dim rows = (From s In table Where s.col_UserID = userId).ToList().Where(pWhich).ToList()
                table.DeleteAllOnSubmit(rows)
                db.SubmitChanges()
            End Using
        End Sub

#End Region

    End Class

End Namespace
