Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_HospitaliseMedicinePlan, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_HospitaliseMedicinePlan")>
Partial Public Class tbl_HospitaliseMedicinePlan
    Inherits EntityBase

    ''' <summary>
    ''' There is one deferred reference per nullable key column below. Each is changed through its
    ''' own property so that the matching col_…ID column follows it.
    ''' </summary>
    Private _tbl_MedicineAdmin As EntityRef(Of tbl_MedicineAdmin)
    Private _tbl_Hospitalise As EntityRef(Of tbl_Hospitalise)
    ''' <summary>
    ''' Stores the user behind col_WrittenByUserID. Its reverse collection on tbl_User is
    ''' tbl_HospitaliseMedicinePlans.
    ''' </summary>
    Private _tbl_User As EntityRef(Of tbl_User)
    ''' <summary>
    ''' Stores a second tbl_User, the one behind col_ResponsibleUserID. Its reverse collection is
    ''' tbl_HospitaliseMedicinePlans1, so the two user links never share a collection.
    ''' </summary>
    Private _tbl_User1 As EntityRef(Of tbl_User)
    Private _tbl_MedicinePackage As EntityRef(Of tbl_MedicinePackage)
    Private _tbl_MedicineUnit As EntityRef(Of tbl_MedicineUnit)
    Private _tbl_Medicine As EntityRef(Of tbl_Medicine)
    ''' <summary>
    ''' Worklist rows whose col_HospitaliseMedicinePlanID equals this col_ID. It is the only child
    ''' set this plan owns.
    ''' </summary>
    Private _tbl_HospitaliseMedicineWorklists As EntitySet(Of tbl_HospitaliseMedicineWorklist)

    ''' <summary>
    ''' Only the child set needs building here. The EntityRef fields are structures and are usable
    ''' without construction.
    ''' </summary>
    Public Sub New()
        ' The add callback points each worklist row's tbl_HospitaliseMedicinePlan at this plan,
        ' and the remove callback sets it to Nothing.
        _tbl_HospitaliseMedicineWorklists = New EntitySet(Of tbl_HospitaliseMedicineWorklist)(Sub(e) e.tbl_HospitaliseMedicinePlan = Me, Sub(e) e.tbl_HospitaliseMedicinePlan = Nothing)
    End Sub

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Identity key, written back by AutoSync.OnInsert. Worklist rows join on it through
    ''' col_HospitaliseMedicinePlanID.
    ''' </summary>
    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' All seven foreign-key columns are nullable, so a plan can exist with any of its parents
    ''' unset. Clearing a parent writes Nothing to the matching column.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_MedicineAdminID As Integer?

    <Column(DbType:="Int")>
    Public Property col_HospitaliseID As Integer?

    ''' <summary>
    ''' The user key for the writer side, linked through the association named
    ''' tbl_User_tbl_HospitaliseMedicinePlan.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_WrittenByUserID As Integer?

    ''' <summary>
    ''' The user key for the responsible side, linked through the association named
    ''' tbl_User_tbl_HospitaliseMedicinePlan1.
    ''' </summary>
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
            ' Each setter below follows the same pattern. AssignParent gets this row, the storage
            ' field, the new parent, the parent's collection of plans, and a lambda that copies
            ' the parent's col_ID into the key column. For example, a medicine-admin row with
            ' col_ID 12 gives col_MedicineAdminID 12.
            EntityAssociation.AssignParent(Me, _tbl_MedicineAdmin, value, Function(p) p.tbl_HospitaliseMedicinePlans, Sub(p) If p IsNot Nothing Then col_MedicineAdminID = p.col_ID Else col_MedicineAdminID = Nothing)
        End Set
    End Property

    <Association(Name:="tbl_Hospitalise_tbl_HospitaliseMedicinePlan", Storage:="_tbl_Hospitalise", ThisKey:="col_HospitaliseID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Hospitalise As tbl_Hospitalise
        Get
            Return _tbl_Hospitalise.Entity
        End Get
        Set(value As tbl_Hospitalise)
            EntityAssociation.AssignParent(Me, _tbl_Hospitalise, value, Function(p) p.tbl_HospitaliseMedicinePlans, Sub(p) If p IsNot Nothing Then col_HospitaliseID = p.col_ID Else col_HospitaliseID = Nothing)
        End Set
    End Property

    ''' <summary>
    ''' Distinguished from the other user association only by its name, storage field and ThisKey
    ''' column col_WrittenByUserID.
    ''' </summary>
    <Association(Name:="tbl_User_tbl_HospitaliseMedicinePlan", Storage:="_tbl_User", ThisKey:="col_WrittenByUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User As tbl_User
        Get
            Return _tbl_User.Entity
        End Get
        Set(value As tbl_User)
            ' The writer is registered in the user's tbl_HospitaliseMedicinePlans and keyed into
            ' col_WrittenByUserID.
            EntityAssociation.AssignParent(Me, _tbl_User, value, Function(p) p.tbl_HospitaliseMedicinePlans, Sub(p) If p IsNot Nothing Then col_WrittenByUserID = p.col_ID Else col_WrittenByUserID = Nothing)
        End Set
    End Property

    ''' <summary>
    ''' Uses storage _tbl_User1 and ThisKey col_ResponsibleUserID, so setting tbl_User1 never
    ''' touches col_WrittenByUserID.
    ''' </summary>
    <Association(Name:="tbl_User_tbl_HospitaliseMedicinePlan1", Storage:="_tbl_User1", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User1 As tbl_User
        Get
            Return _tbl_User1.Entity
        End Get
        Set(value As tbl_User)
            ' Adds the plan to the user's tbl_HospitaliseMedicinePlans1, not to
            ' tbl_HospitaliseMedicinePlans. One user can therefore hold the same plan in both
            ' collections when they are both writer and responsible user.
            EntityAssociation.AssignParent(Me, _tbl_User1, value, Function(p) p.tbl_HospitaliseMedicinePlans1, Sub(p) If p IsNot Nothing Then col_ResponsibleUserID = p.col_ID Else col_ResponsibleUserID = Nothing)
        End Set
    End Property

    <Association(Name:="tbl_MedicinePackage_tbl_HospitaliseMedicinePlan", Storage:="_tbl_MedicinePackage", ThisKey:="col_MedicinePackageID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_MedicinePackage As tbl_MedicinePackage
        Get
            Return _tbl_MedicinePackage.Entity
        End Get
        Set(value As tbl_MedicinePackage)
            ' The same pattern applies. The package's col_ID goes into col_MedicinePackageID, or
            ' Nothing when the package is cleared.
            EntityAssociation.AssignParent(Me, _tbl_MedicinePackage, value, Function(p) p.tbl_HospitaliseMedicinePlans, Sub(p) If p IsNot Nothing Then col_MedicinePackageID = p.col_ID Else col_MedicinePackageID = Nothing)
        End Set
    End Property

    <Association(Name:="tbl_MedicineUnit_tbl_HospitaliseMedicinePlan", Storage:="_tbl_MedicineUnit", ThisKey:="col_MedicineUnitID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_MedicineUnit As tbl_MedicineUnit
        Get
            Return _tbl_MedicineUnit.Entity
        End Get
        Set(value As tbl_MedicineUnit)
            ' The unit's col_ID goes into col_MedicineUnitID, or Nothing when the unit is cleared.
            ' The unit-side collection is tbl_HospitaliseMedicinePlans.
            EntityAssociation.AssignParent(Me, _tbl_MedicineUnit, value, Function(p) p.tbl_HospitaliseMedicinePlans, Sub(p) If p IsNot Nothing Then col_MedicineUnitID = p.col_ID Else col_MedicineUnitID = Nothing)
        End Set
    End Property

    <Association(Name:="tbl_Medicine_tbl_HospitaliseMedicinePlan", Storage:="_tbl_Medicine", ThisKey:="col_MedicineID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Medicine As tbl_Medicine
        Get
            Return _tbl_Medicine.Entity
        End Get
        Set(value As tbl_Medicine)
            EntityAssociation.AssignParent(Me, _tbl_Medicine, value, Function(p) p.tbl_HospitaliseMedicinePlans, Sub(p) If p IsNot Nothing Then col_MedicineID = p.col_ID Else col_MedicineID = Nothing)
        End Set
    End Property

    ''' <summary>
    ''' This row is the parent side, so unlike the references above, the association carries no
    ''' IsForeignKey.
    ''' </summary>
    <Association(Name:="tbl_HospitaliseMedicinePlan_tbl_HospitaliseMedicineWorklist", Storage:="_tbl_HospitaliseMedicineWorklists", ThisKey:="col_ID", OtherKey:="col_HospitaliseMedicinePlanID")>
    Public Property tbl_HospitaliseMedicineWorklists As EntitySet(Of tbl_HospitaliseMedicineWorklist)
        Get
            Return _tbl_HospitaliseMedicineWorklists
        End Get
        Set(value As EntitySet(Of tbl_HospitaliseMedicineWorklist))
            ' Assign copies the contents of value into the set made in New, so its callbacks keep
            ' working.
            _tbl_HospitaliseMedicineWorklists.Assign(value)
        End Set
    End Property
End Class
