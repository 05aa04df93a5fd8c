Imports TorriTix.Data

''' <summary>The program's own settings store (My.Settings) as the connection fan-out sees it.</summary>
Public NotInheritable Class SettingsEditor
    ''' <summary>
    ''' The constructor is private and the class cannot be inherited, so it only carries the shared
    ''' Edit method.
    ''' </summary>
    Private Sub New()
    End Sub
    ''' <summary>
    ''' Writes the value into the named My.Settings entry. A name that is not a defined setting
    ''' makes the indexer throw. This method does not call My.Settings.Save.
    ''' </summary>
    Public Shared Sub Edit(pName As String, pValue As String)
        My.Settings(pName) = pValue
    End Sub
End Class

''' <summary>A side panel's list of records, filled while someone is signed in; a double click opens one.</summary>
Public MustInherit Class SidePanelList
    Inherits UserControl

    ''' <summary>
    ''' Columns are generated from the properties of the objects that Query returns, and the
    ''' double-click handler reads the id from the first cell, so each Query puts Id first.
    ''' </summary>
    Protected ReadOnly Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False,
                                                      .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}

    Protected Sub New()
        Controls.Add(Grid)
        ' A row index of -1 is the column header, so a double click there is ignored. The first
        ' cell goes through CInt, so it must hold the integer record id.
        AddHandler Grid.CellDoubleClick, Sub(s, e)
                                             If e.RowIndex >= 0 Then OpenRecord(CInt(Grid.Rows(e.RowIndex).Cells(0).Value))
                                         End Sub
    End Sub

    ''' <summary>
    ''' PopulateList turns the result into a list with ToList while the context is still open, so
    ''' the returned query may stay deferred.
    ''' </summary>
    Protected MustOverride Function Query(pDc As TorriTixDataContext) As IEnumerable(Of Object)
    ''' <summary>
    ''' This receives the id taken from the first cell of the row that was double-clicked.
    ''' </summary>
    Protected MustOverride Sub OpenRecord(pId As Integer)

    Public Sub PopulateList()
        ' With no user signed in (UserId 0), the grid keeps whatever it showed before. Only
        ' ClearList empties it.
        If Torritix.Security.User.UserId = 0 Then Return
        Using dc As New TorriTixDataContext
            ' ToList runs the query before Using disposes dc. A deferred sequence bound here would
            ' be enumerated after the context was gone.
            Grid.DataSource = Query(dc).ToList()
        End Using
    End Sub

    Public Sub ClearList()
        Grid.DataSource = Nothing
    End Sub
End Class

''' <summary>The newest open bills written in the signed-in user's department.</summary>
Public Class BillList
    Inherits SidePanelList
    Protected Overrides Function Query(pDc As TorriTixDataContext) As IEnumerable(Of Object)
        Dim department = Torritix.Security.User.DepartmentId
        ' This keeps open bills (status 0) written in the user's department, newest id first, at
        ' most 100. The customer name comes through the tbl_Customer association.
        Return pDc.tbl_Bills.Where(Function(b) b.col_BillStatusEnumID = 0 AndAlso b.col_ReceiptWrittenFromDepartmentID = department).OrderByDescending(Function(b) b.col_ID).Take(100).
            Select(Function(b) CObj(New With {.Id = b.col_ID, .Customer = b.tbl_Customer.col_Customer}))
    End Function
    Protected Overrides Sub OpenRecord(pId As Integer)
        My.Forms.Main.OpenBill(pId)
    End Sub
End Class

''' <summary>The newest patient records; opening one raises PatientRecordSelected.</summary>
Public Class PatientsRecordsList
    Inherits SidePanelList
    Public Event PatientRecordSelected()
    Protected Overrides Function Query(pDc As TorriTixDataContext) As IEnumerable(Of Object)
        ' Unlike BillList, this has no user or department filter: it takes the 100 highest journal
        ' ids, each with its animal's name.
        Return pDc.tbl_Journals.OrderByDescending(Function(j) j.col_ID).Take(100).
            Select(Function(j) CObj(New With {.Id = j.col_ID, .Animal = j.tbl_Animal.col_Name}))
    End Function
    Protected Overrides Sub OpenRecord(pId As Integer)
        ' GotoRec has returned before PatientRecordSelected is raised, so handlers run after the
        ' record has been asked for.
        My.Forms.Main.MainHandler.GotoRec(GetType(Torritix.PatientRecord.MedicalRecord), pId)
        RaiseEvent PatientRecordSelected()
    End Sub
End Class

''' <summary>The signed-in user's upcoming appointments as tasks: those from today that name his roster employee.</summary>
Public Class TorriTixTaskUC
    Inherits SidePanelList
    Protected Overrides Function Query(pDc As TorriTixDataContext) As IEnumerable(Of Object)
        Dim today = Date.Today
        ' The user's roster employee id is looked up once per population and then compared with
        ' every appointment.
        Dim employeeId = New RosterAppointmentRepository().GetEmployeeIdByUserId(Torritix.Security.User.UserId)
        ' The filter on start dates from today's midnight and the ordering run in the database.
        ' AsEnumerable then moves to memory so DeserializeResourceIds can decode col_EmployeeID.
        ' Take(100) applies after that filter, so every upcoming appointment is read in order to
        ' find up to 100 that match.
        Return pDc.GetTable(Of tbl_RosterAppointment)().Where(Function(a) a.col_StartDate >= today).OrderBy(Function(a) a.col_StartDate).AsEnumerable().
            Where(Function(a) RosterAppointmentRepository.DeserializeResourceIds(a.col_EmployeeID).Contains(employeeId)).Take(100).
            Select(Function(a) CObj(New With {.Id = a.col_ID, .Start = a.col_StartDate}))
    End Function
    Protected Overrides Sub OpenRecord(pId As Integer)
        My.Forms.Main.MainHandler.GotoRec(GetType(Torritix.Roster.Appointments), pId)
    End Sub
End Class
