' Adds lookup helpers to the LINQ to SQL data context: hospitalisation default interval rows,
' optionally filtered by interval enum and sorted by ID, and single journal medicines found by
' their own ID or by prescription ID.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System.Data.Linq

Partial Public Class TorriTixDataContext
    Inherits DataContext

    Dim m_JournalControllerInstance As JournalController

    Public WithEvents MedicalRecords As m_MedicalRecords

    Public Function GetHospitaliseDefaultIntervalTime(Optional p_IntervalEnumID As Integer = 0) As IEnumerable(Of tbl_HospitaliseDefaultIntervalTime)

        ' Because the variable is typed as IEnumerable, the filter and sort below run in memory
        ' over every fetched row.
        Dim q As IEnumerable(Of tbl_HospitaliseDefaultIntervalTime) = tbl_HospitaliseDefaultIntervalTimes

        ' Zero, the default, means no filter, so every row is returned.
        If p_IntervalEnumID <> 0 Then
            q = q.Where(Function(w) w.col_IntervalEnumID = p_IntervalEnumID)
        End If

        Return q.OrderBy(Function(w) w.col_ID)

    End Function



    Public ReadOnly Property JournalControllerInstance As JournalController
        Get
            Return m_JournalControllerInstance
        End Get
    End Property


    Public Function GetJournalMedicineByID(pID As Integer) As tbl_JournalMedicine

        ' Returns Nothing when no row matches and throws if more than one does.
        Return tbl_JournalMedicines.SingleOrDefault(Function(w) w.col_ID = pID)

    End Function
    Public Function GetJournalMedicineByPrescriptionID(pID As Integer) As tbl_JournalMedicine

        ' Throws when two medicines share the prescription ID.
        Return tbl_JournalMedicines.SingleOrDefault(Function(w) w.col_PrescriptionID = pID)

    End Function


End Class
