Imports System.Data.Linq
Imports System.Data.Linq.Mapping

Partial Public Class tbl_Department

    ''' <summary>
    ''' Post-consultation rows whose col_DepartmentID equals this col_ID. The add and remove
    ''' callbacks set or clear each row's tbl_Department, so a row's reference and this set stay in
    ''' agreement.
    ''' </summary>
    Private _tbl_VeterinarianPostConsultations As EntitySet(Of tbl_VeterinarianPostConsultation) = New EntitySet(Of tbl_VeterinarianPostConsultation)(Sub(e) e.tbl_Department = Me, Sub(e) e.tbl_Department = Nothing)
    <Association(Name:="tbl_Department_tbl_VeterinarianPostConsultation", Storage:="_tbl_VeterinarianPostConsultations", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_VeterinarianPostConsultations As EntitySet(Of tbl_VeterinarianPostConsultation)
        Get
            ' Rebuilds the set with the same callbacks if the field is Nothing, so neither the
            ' getter nor the setter works on a missing set.
            If _tbl_VeterinarianPostConsultations Is Nothing Then _tbl_VeterinarianPostConsultations = New EntitySet(Of tbl_VeterinarianPostConsultation)(Sub(e) e.tbl_Department = Me, Sub(e) e.tbl_Department = Nothing)
            Return _tbl_VeterinarianPostConsultations
        End Get
        Set(value As EntitySet(Of tbl_VeterinarianPostConsultation))
            ' Assign replaces the contents of the existing set with those of value instead of
            ' swapping in the set object passed.
            Me.tbl_VeterinarianPostConsultations.Assign(value)
        End Set
    End Property
End Class
