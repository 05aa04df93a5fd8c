Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_HospitaliseMedicinePlan, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_HospitaliseMedicinePlan")>
Partial Public Class tbl_HospitaliseMedicinePlan
    Inherits EntityBase

    Private _tbl_MedicineAdmin As EntityRef(Of tbl_MedicineAdmin)
    Private _tbl_Hospitalise As EntityRef(Of tbl_Hospitalise)
    Private _tbl_User As EntityRef(Of tbl_User)
    Private _tbl_User1 As EntityRef(Of tbl_User)
    Private _tbl_MedicinePackage As EntityRef(Of tbl_MedicinePackage)
    Private _tbl_MedicineUnit As EntityRef(Of tbl_MedicineUnit)
    Private _tbl_Medicine As EntityRef(Of tbl_Medicine)
    Private _tbl_HospitaliseMedicineWorklists As EntitySet(Of tbl_HospitaliseMedicineWorklist)

    Public Sub New()
        _tbl_HospitaliseMedicineWorklists = New EntitySet(Of tbl_HospitaliseMedicineWorklist)(Sub(e) e.tbl_HospitaliseMedicinePlan = Me, Sub(e) e.tbl_HospitaliseMedicinePlan = Nothing)
    End Sub

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Column(DbType:="Int")>
    Public Property col_MedicineAdminID As Integer?

    <Column(DbType:="Int")>
    Public Property col_HospitaliseID As Integer?

    <Column(DbType:="Int")>
    Public Property col_WrittenByUserID As Integer?

    <Column(DbType:="Int")>
    Public Property col_ResponsibleUserID As Integer?

    <Column(DbType:="Int")>
    Public Property col_MedicinePackageID As Integer?

    <Column(DbType:="Int")>
    Public Property col_MedicineUnitID As Integer?

    <Column(DbType:="Int")>
    Public Property col_MedicineID As Integer?

    <Association(Name:="tbl_MedicineAdmin_tbl_HospitaliseMedicinePlan", Storage:="_tbl_MedicineAdmin", ThisKey:="col_MedicineAdminID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_MedicineAdmin As tbl_MedicineAdmin
        Get
            Return _tbl_MedicineAdmin.Entity
        End Get
        Set(value As tbl_MedicineAdmin)
            Dim previousValue As tbl_MedicineAdmin = _tbl_MedicineAdmin.Entity
            If previousValue IsNot value OrElse Not _tbl_MedicineAdmin.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_MedicineAdmin.Entity = Nothing
                    previousValue.tbl_HospitaliseMedicinePlans.Remove(Me)
                End If
                _tbl_MedicineAdmin.Entity = value
                If value IsNot Nothing Then
                    value.tbl_HospitaliseMedicinePlans.Add(Me)
                    col_MedicineAdminID = value.col_ID
                Else
                    col_MedicineAdminID = Nothing
                End If
            End If
        End Set
    End Property

    <Association(Name:="tbl_Hospitalise_tbl_HospitaliseMedicinePlan", Storage:="_tbl_Hospitalise", ThisKey:="col_HospitaliseID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Hospitalise As tbl_Hospitalise
        Get
            Return _tbl_Hospitalise.Entity
        End Get
        Set(value As tbl_Hospitalise)
            Dim previousValue As tbl_Hospitalise = _tbl_Hospitalise.Entity
            If previousValue IsNot value OrElse Not _tbl_Hospitalise.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_Hospitalise.Entity = Nothing
                    previousValue.tbl_HospitaliseMedicinePlans.Remove(Me)
                End If
                _tbl_Hospitalise.Entity = value
                If value IsNot Nothing Then
                    value.tbl_HospitaliseMedicinePlans.Add(Me)
                    col_HospitaliseID = value.col_ID
                Else
                    col_HospitaliseID = Nothing
                End If
            End If
        End Set
    End Property

    <Association(Name:="tbl_User_tbl_HospitaliseMedicinePlan", Storage:="_tbl_User", ThisKey:="col_WrittenByUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User As tbl_User
        Get
            Return _tbl_User.Entity
        End Get
        Set(value As tbl_User)
            Dim previousValue As tbl_User = _tbl_User.Entity
            If previousValue IsNot value OrElse Not _tbl_User.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_User.Entity = Nothing
                    previousValue.tbl_HospitaliseMedicinePlans.Remove(Me)
                End If
                _tbl_User.Entity = value
                If value IsNot Nothing Then
                    value.tbl_HospitaliseMedicinePlans.Add(Me)
                    col_WrittenByUserID = value.col_ID
                Else
                    col_WrittenByUserID = Nothing
                End If
            End If
        End Set
    End Property

    <Association(Name:="tbl_User_tbl_HospitaliseMedicinePlan1", Storage:="_tbl_User1", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User1 As tbl_User
        Get
            Return _tbl_User1.Entity
        End Get
        Set(value As tbl_User)
            Dim previousValue As tbl_User = _tbl_User1.Entity
            If previousValue IsNot value OrElse Not _tbl_User1.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_User1.Entity = Nothing
                    previousValue.tbl_HospitaliseMedicinePlans1.Remove(Me)
                End If
                _tbl_User1.Entity = value
                If value IsNot Nothing Then
                    value.tbl_HospitaliseMedicinePlans1.Add(Me)
                    col_ResponsibleUserID = value.col_ID
                Else
                    col_ResponsibleUserID = Nothing
                End If
            End If
        End Set
    End Property

    <Association(Name:="tbl_MedicinePackage_tbl_HospitaliseMedicinePlan", Storage:="_tbl_MedicinePackage", ThisKey:="col_MedicinePackageID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_MedicinePackage As tbl_MedicinePackage
        Get
            Return _tbl_MedicinePackage.Entity
        End Get
        Set(value As tbl_MedicinePackage)
            Dim previousValue As tbl_MedicinePackage = _tbl_MedicinePackage.Entity
            If previousValue IsNot value OrElse Not _tbl_MedicinePackage.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_MedicinePackage.Entity = Nothing
                    previousValue.tbl_HospitaliseMedicinePlans.Remove(Me)
                End If
                _tbl_MedicinePackage.Entity = value
                If value IsNot Nothing Then
                    value.tbl_HospitaliseMedicinePlans.Add(Me)
                    col_MedicinePackageID = value.col_ID
                Else
                    col_MedicinePackageID = Nothing
                End If
            End If
        End Set
    End Property

    <Association(Name:="tbl_MedicineUnit_tbl_HospitaliseMedicinePlan", Storage:="_tbl_MedicineUnit", ThisKey:="col_MedicineUnitID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_MedicineUnit As tbl_MedicineUnit
        Get
            Return _tbl_MedicineUnit.Entity
        End Get
        Set(value As tbl_MedicineUnit)
            Dim previousValue As tbl_MedicineUnit = _tbl_MedicineUnit.Entity
            If previousValue IsNot value OrElse Not _tbl_MedicineUnit.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_MedicineUnit.Entity = Nothing
                    previousValue.tbl_HospitaliseMedicinePlans.Remove(Me)
                End If
                _tbl_MedicineUnit.Entity = value
                If value IsNot Nothing Then
                    value.tbl_HospitaliseMedicinePlans.Add(Me)
                    col_MedicineUnitID = value.col_ID
                Else
                    col_MedicineUnitID = Nothing
                End If
            End If
        End Set
    End Property

    <Association(Name:="tbl_Medicine_tbl_HospitaliseMedicinePlan", Storage:="_tbl_Medicine", ThisKey:="col_MedicineID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Medicine As tbl_Medicine
        Get
            Return _tbl_Medicine.Entity
        End Get
        Set(value As tbl_Medicine)
            Dim previousValue As tbl_Medicine = _tbl_Medicine.Entity
            If previousValue IsNot value OrElse Not _tbl_Medicine.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_Medicine.Entity = Nothing
                    previousValue.tbl_HospitaliseMedicinePlans.Remove(Me)
                End If
                _tbl_Medicine.Entity = value
                If value IsNot Nothing Then
                    value.tbl_HospitaliseMedicinePlans.Add(Me)
                    col_MedicineID = value.col_ID
                Else
                    col_MedicineID = Nothing
                End If
            End If
        End Set
    End Property

    <Association(Name:="tbl_HospitaliseMedicinePlan_tbl_HospitaliseMedicineWorklist", Storage:="_tbl_HospitaliseMedicineWorklists", ThisKey:="col_ID", OtherKey:="col_HospitaliseMedicinePlanID")>
    Public Property tbl_HospitaliseMedicineWorklists As EntitySet(Of tbl_HospitaliseMedicineWorklist)
        Get
            Return _tbl_HospitaliseMedicineWorklists
        End Get
        Set(value As EntitySet(Of tbl_HospitaliseMedicineWorklist))
            _tbl_HospitaliseMedicineWorklists.Assign(value)
        End Set
    End Property
End Class
