''' <summary>
''' Reads departments through the data context passed to the constructor, selecting them by ID or by
''' their clinic's tbl_Consern value, and maps a department ID to its clinic ID.
''' </summary>
Public Class DepartmentRepository
    Private ReadOnly Context As TorriTixDataContext
    Public Sub New(DbContext As TorriTixDataContext)
        Context = DbContext
    End Sub
    Public Function GetDepartmentById(pId As Integer) As tbl_Department
        Return Context.tbl_Departments.FirstOrDefault(Function(e) e.col_ID = pId)
    End Function

    ''' <summary>
    ''' Returns a deferred query that runs against the context each time it is enumerated.
    ''' </summary>
    Public Function GetDepartmentsByClinic(pClinic) As IQueryable(Of tbl_Department)
        Return From d In Context.tbl_Departments
               Where d.tbl_Clinic.tbl_Consern.Equals(pClinic)
               Select d
    End Function
    Public Function GetDepartmentIdsInClinic(pClinic) As Integer()
        Return (From d In Context.tbl_Departments
                Where d.tbl_Clinic.tbl_Consern.Equals(pClinic)
                Select d.col_ID).ToArray
    End Function
    ''' <summary>
    ''' First throws if no department has this ID, unlike GetDepartmentById, which returns Nothing.
    ''' </summary>
    Public Function GetClinicIDByDepartmentID(pDepID As Integer) As Integer
        Return (From d In Context.tbl_Departments
                Where d.col_ID = pDepID).First.col_ClinicID
    End Function
End Class
