Imports System.Linq.Expressions

''' <summary>
''' Uses the context passed in. The caller owns its lifetime and saving.
''' </summary>
Public Class ClinicRepository

    ''' <summary>
    ''' Data context.
    ''' </summary>
    Private ReadOnly Context As TorriTixDataContext

    ''' <summary>
    ''' Initializes a new instance of the ClinicRepository class.
    ''' </summary>
    ''' <param name="DbContext">Data context.</param>
    Public Sub New(DbContext As TorriTixDataContext)
        Context = DbContext
    End Sub

    ''' <summary>
    ''' Gets the clinic by the identifier.
    ''' </summary>
    ''' <param name="pId">Tbl_Clinic identifier.</param>
    ''' <returns>Tbl_Clinic.</returns>
    Public Function GetClinicById(pId As Integer) As tbl_Clinic
        ' Returns Nothing when no clinic has the id.
        Return (From e In Context.tbl_Clinics
                Where e.col_ID = pId).FirstOrDefault
    End Function

    ''' <summary>
    ''' Gets all the clinics.
    ''' </summary>
    ''' <returns>List of tbl_Clinic.</returns>
    Public Function GetClinicList() As IQueryable(Of tbl_Clinic)
        ' The query is deferred. It runs only when enumerated, so the context must still be open
        ' then.
        Return From c In Context.tbl_Clinics
    End Function

End Class
